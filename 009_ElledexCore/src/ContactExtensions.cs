/*
 * Looks up addresses through the OpenStreetMap Nominatim search service and turns the matched
 * place into coordinates or a region name. GetNominatimSearchResult does the shared work: it fills
 * in a missing country, builds the query URL, applies the user's registry proxy, reads the XML
 * answer into a NominatimSearchResults data set and picks the first fitting place.
 * GetCoordinatesAddress and GetBundesland call it and read different columns of that place row.
 * Calls share the static LastRequestNomatim timestamp, which spaces requests at least one second
 * apart.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Globalization;
using System.Net;
using System.Text.RegularExpressions;
using System.Threading;

namespace Elledex.Core
{
    public static partial class ContactExtensions
    {

        /// <summary>
        /// Returns the first result row whose postcode or city and street fit the input, or null
        /// when nothing fits or the request fails.
        /// </summary>
        private static NominatimSearchResults.placeRow GetNominatimSearchResult(string country, string plz, string city, string street)
        {
            // Blocks the calling thread in 50 ms steps until more than 1000 ms have passed since
            // the previous request.
            while (!LastRequestNomatim.IsEmpty() && (DateAndTime.Now - LastRequestNomatim).TotalMilliseconds <= 1000.0)
                Thread.Sleep(50);
            // A country of fewer than four characters is taken as a country code and replaced by
            // the name GetCountryFromCountryCode gives for it.
            if (!country.IsEmptyOrWhiteSpace() && country.Length < 4)
                country = GetCountryFromCountryCode(country);
            else if (country.IsEmptyOrWhiteSpace() && plz != null && plz.Contains("-"))
            {
                // Takes the word characters before the first hyphen as the code, so for "D-12345"
                // the code is "D".
                var match = Regex.Match(plz, "(?'countryCode'\\w+)-");
                if (match.Success)
                    country = GetCountryFromCountryCode(match.Groups["countryCode"].Value);
            }
            // Only when no country came from the input does the configured telephone country
            // prefix decide it.
            if (country.IsEmptyOrWhiteSpace() && Common.OIConfig.Telefon.VorwahlLand.IsNotEmptyOrWhiteSpace())
                country = GetCountryFromCountryPrefix(Common.OIConfig.Telefon.VorwahlLand);
            // übernehme Deutschland als Standardwert
            if (country.IsEmptyOrWhiteSpace())
                country = "Deutschland";
            try
            {
                {
                    string searchURL = "http://nominatim.openstreetmap.org/search?format=xml&addressdetails=1";
                    // The street goes into the query only when both street and city are longer
                    // than two characters.
                    if (street.IsNotEmptyOrWhiteSpace() && street.Length > 2 && city != null && city.Length > 2)
                        searchURL += "&street={0}".FormatWith(street);
                    if (city.IsNotEmptyOrWhiteSpace() && city.Length > 2)
                        searchURL = !(street.IsNotEmptyOrWhiteSpace() && street.Length > 2 && city != null && city.Length > 2) ? searchURL + "&city={0}".FormatWith(city) : searchURL + "&city={0}".FormatWith(city);
                    if (country.IsNotEmptyOrWhiteSpace())
                        searchURL += "&country={0}".FormatWith(country);
                    // A postcode of "?" is left out of the query; GetCoordinatesAddress later
                    // marks such lookups in the display text.
                    if (plz.IsNotEmptyOrWhiteSpace() && Operators.CompareString(plz, "?", false) != 0)
                        searchURL += "&postalcode={0}".FormatWith(plz);
                    var webRequest = (HttpWebRequest)WebRequest.Create(searchURL);
                    webRequest.Method = "GET";
                    webRequest.ContentType = "application/x-www-form-urlencoded";
                    webRequest.UserAgent = "Outlook Elledex";
                    string proxyServer = "";
                    try
                    {
                        // Reads the Windows Internet Settings proxy; if ProxyEnable is 0 the proxy
                        // string is cleared again.
                        proxyServer = Conversions.ToString(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\\Software\\Microsoft\\Windows\\CurrentVersion\\Internet Settings", "ProxyServer", (object)string.Empty));
                        if (Conversions.ToInteger(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\\Software\\Microsoft\\Windows\\CurrentVersion\\Internet Settings", "ProxyEnable", (object)0)) == 0)
                            proxyServer = "";
                    }
                    catch (Exception ex)
                    {
                        // Any registry or conversion error is dropped, so the request then goes
                        // out without a proxy.
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }
                    if (proxyServer != null && !string.IsNullOrWhiteSpace(proxyServer))
                    {
                        var webProxy = new WebProxy(proxyServer);
                        webProxy.Credentials = CredentialCache.DefaultNetworkCredentials;
                        webRequest.Proxy = webProxy;
                    }
                    // The timestamp is set before sending, so a request that fails still counts
                    // for the one-second spacing.
                    LastRequestNomatim = DateAndTime.Now;
                    using (var response = webRequest.GetResponse())
                    using (var responseStream = response.GetResponseStream())
                    using (var searchResults = new NominatimSearchResults())
                    {
                        // Loads the XML response into the typed data set; each place element
                        // becomes one row in searchResults.place.
                        searchResults.ReadXml(responseStream);
                        foreach (var place in searchResults.place)
                        {
                            try
                            {
                                var selectedRecord = place;
                                try
                                {
                                    // Reading a typed DataRow column that holds DBNull throws, so
                                    // this line only tests whether city is set and jumps to the
                                    // fallbacks when it is not.
                                    selectedRecord.city = selectedRecord.city;
                                }
                                catch (Exception cityMissing)
                                {
                                    ProjectData.SetProjectError(cityMissing);
                                    try
                                    {
                                        try
                                        {
                                            // The fallback chain fills city from town, then
                                            // village, then state, each step tried only if the one
                                            // before threw.
                                            selectedRecord.city = selectedRecord.town;
                                        }
                                        catch (Exception townMissing)
                                        {
                                            ProjectData.SetProjectError(townMissing);
                                            selectedRecord.city = selectedRecord.village;
                                            ProjectData.ClearProjectError();
                                        }
                                    }
                                    catch (Exception villageMissing)
                                    {
                                        ProjectData.SetProjectError(villageMissing);
                                        selectedRecord.city = selectedRecord.state;
                                        ProjectData.ClearProjectError();
                                    }
                                    ProjectData.ClearProjectError();
                                }
                                // A place is accepted if the digits of the input postcode equal
                                // its postcode, for "D-10115" that is "10115", or if the city
                                // names match case-insensitively and the street is empty or starts
                                // with the place's road.
                                if (Operators.CompareString(Regex.Match(plz ?? string.Empty, "[\\d]+").Value, selectedRecord.postcode, false) == 0 || Operators.CompareString(city.ToLower(), selectedRecord.city.ToLower(), false) == 0 && (street.IsEmptyOrWhiteSpace() || street.ToLower().Trim().StartsWith(selectedRecord.road.ToLower())))
                                    return place;
                            }
                            catch (Exception ex)
                            {
                                ProjectData.SetProjectError(ex);
                                // A row that throws here, for example because a needed column is
                                // null, is skipped and the loop moves on.
                                ProjectData.ClearProjectError();
                            }
                        }
                    }
                }
                // Reached when no row passed the test.
                return (NominatimSearchResults.placeRow)null;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Failures of the request or of parsing are recorded through Save and end in a
                // null result.
                ex.Save();
                ProjectData.ClearProjectError();
            }
            return (NominatimSearchResults.placeRow)null;
        }

        /// <summary>The coordinates of an address's country, postal code, city and street.</summary>
        public static Coordinates GetCoordinatesAddress(Elledex.Core.Items.Properties.ContactAddress address) =>
            GetCoordinatesAddress(address.AddressCountry, address.AddressPostalCode, address.AddressCity, address.AddressStreet);

        /// <summary>
        /// Returns null when no place is found, when its coordinates cannot be read, or on any
        /// error.
        /// </summary>
        public static Coordinates GetCoordinatesAddress(string country, string plz, string city, string street)
        {
            try
            {
                var nominatimSentence = GetNominatimSearchResult(country, plz, city, street);
                if (nominatimSentence == null)
                    return (Coordinates)null;
                double latitude = 0.0;
                double longitude = 0.0;
                // The values are parsed with the invariant culture, so the dot is read as decimal
                // separator under any culture, e.g. "52.52" = 52.52.
                double.TryParse(nominatimSentence.lat, NumberStyles.Float, CultureInfo.InvariantCulture, out latitude);
                double.TryParse(nominatimSentence.lon, NumberStyles.Float, CultureInfo.InvariantCulture, out longitude);
                // A failed parse leaves both values at 0, so a point at exactly 0,0 is taken as no
                // usable result.
                if (latitude == 0.0 && longitude == 0.0)
                    return (Coordinates)null;
                string _plz = nominatimSentence.postcode;
                // When the caller passed "?" as postcode, the display text shows the found one as
                // "?->10115".
                if (Operators.CompareString(plz, "?", false) == 0)
                    _plz = "?->{0}".FormatWith(nominatimSentence.postcode);
                // Builds the display text as road, a line break, then postcode and city separated
                // by a space, for example "Hauptstraße\r\n10115 Berlin"; a null road becomes an
                // empty string.
                string str = "{0}{1}{2} {3}".FormatWith((nominatimSentence.IsroadNull() ? "" : nominatimSentence.road).Trim(), "\r\n", _plz.IfNull("").Trim(), nominatimSentence.city.IfNull("").Trim())?.Trim();
                var coordinates = new Coordinates();
                // GeoPoint takes latitude first, then longitude.
                coordinates.GeoData = new DevExpress.XtraMap.GeoPoint(latitude, longitude);
                coordinates.DisplayText = str;
                return coordinates;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ex.Save();
                ProjectData.ClearProjectError();
            }
            return (Coordinates)null;
        }

        /// <summary>
        /// Always searches with the country fixed to "Deutschland", whatever the configured
        /// defaults are.
        /// </summary>
        public static string GetBundesland(string plz, string city, string street)
        {
            try
            {
                var nominatimSentence = GetNominatimSearchResult("Deutschland", plz, city, street);
                // No place found gives null, while a found place without any region column gives
                // an empty string.
                if (nominatimSentence == null)
                    return (string)null;
                // Falls back from state to county to city and returns the first column that is not
                // null.
                if (!nominatimSentence.IsstateNull())
                    return nominatimSentence.state;
                if (!nominatimSentence.IscountyNull())
                    return nominatimSentence.county;
                if (!nominatimSentence.IscityNull())
                    return nominatimSentence.city;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Errors are logged only through SaveIfDebugmodus and then lead to the empty
                // string below.
                ex.SaveIfDebugmodus();
                ProjectData.ClearProjectError();
            }
            return string.Empty;
        }
    }
}
