/*
 * Compares contact addresses field by field and opens OpenStreetMap pages through Process.Start. A
 * page is either a car route from the user's own address to a contact's coordinates, or a map
 * centred on one point. OpenRouteContact first checks the destination coordinates. It then builds
 * a start address from the user's street and combined postal-code/city text and resolves it with
 * GetCoordinatesAddress. If no start point results, it shows a message and opens a map of the
 * destination instead. Exceptions are swallowed; only OpenRouteContact's outer handler passes them
 * to Save.
 */
using System;
using System.Diagnostics;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Core
{
    [Microsoft.VisualBasic.CompilerServices.StandardModule]
    public static partial class ContactExtensions
    {
        [Log]
        public static bool IsSameGeopoint(Elledex.Core.Items.Properties.ContactAddress address, Elledex.Core.Items.Properties.ContactAddress address2)
        {
            try
            {
                // Binary, case-sensitive comparison of country, city, postal code and street; any
                // other fields are ignored. An exception, such as a null argument, falls through
                // to false.
                if (Operators.CompareString(address.AddressCountry, address2.AddressCountry, false) == 0 && Operators.CompareString(address.AddressCity, address2.AddressCity, false) == 0 && Operators.CompareString(address.AddressPostalCode, address2.AddressPostalCode, false) == 0 && Operators.CompareString(address.AddressStreet, address2.AddressStreet, false) == 0)
                {
                    return true;
                }
            }
            catch (System.Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            return false;

        }

        [Log]
        public static void OpenRouteContact(Coordinates addressCoordinates, Elledex.Core.Items.MasterData.User user)
        {
            try
            {
                // A point at exactly (0,0) is treated as unresolved, so such a contact counts as
                // having no address.
                if (addressCoordinates.IsNotNull() && addressCoordinates.GeoData.IsNotNull() && !(addressCoordinates.GeoData.Longitude == 0d & addressCoordinates.GeoData.Latitude == 0d))
                {
                    Coordinates startAddressCoord = default(Coordinates);

                    try
                    {
                        var userAddress = new Elledex.Core.Items.Properties.ContactAddress { AddressStreet = user.Street };
                        var postalCode = "";
                        var city = user.PLZCity;

                        // For "12345 Neustadt", plz is "12345" and ort is "Neustadt". Without a
                        // match, the whole text stays as the city and the postal code stays empty.
                        var m = System.Text.RegularExpressions.Regex.Match(city, @"(?'plz'\d{4,5})\s+(?'ort'\w.+)");

                        if (m.Success)
                        {
                            postalCode = m.Groups["plz"].Value;
                            city = m.Groups["ort"].Value;
                        }

                        userAddress.AddressCity = city;
                        userAddress.AddressPostalCode = postalCode;

                        startAddressCoord = GetCoordinatesAddress(userAddress);
                    }
                    catch (System.Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        ProjectData.ClearProjectError();
                    }

                    // If the lookup failed or threw, startAddressCoord keeps its default, so only
                    // the destination map opens.
                    if (startAddressCoord.IsNotNull() && startAddressCoord.GeoData.IsNotNull() && !(startAddressCoord.GeoData.Longitude == 0d & startAddressCoord.GeoData.Latitude == 0d))
                    {
                        OpenRoute(startAddressCoord.GeoData, addressCoordinates.GeoData);
                    }
                    else
                    {
                        ControlExtension.ShowMsgBox("Bitte hinterlegen Sie Ihre Adresse in den Stammdaten um die Route berechnen zu können.");
                        OpenMap(addressCoordinates.GeoData);
                    }
                }
                else
                {
                    ControlExtension.ShowMsgBox("Der Kontakt hat entweder keine Adresse oder diese konnte nicht aufgelöst werden.");
                }
            }
            catch (System.Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Only this outer handler records the exception; the inner ones discard it.
                ex.Save("");
                ProjectData.ClearProjectError();
            }
        }

        [Log]
        public static void OpenRoute(DevExpress.XtraMap.GeoPoint start, DevExpress.XtraMap.GeoPoint destination)
        {
            // ToString follows the current culture, so commas are replaced to give dot decimals,
            // e.g. "48,137" becomes "48.137". The route is start latitude,longitude then
            // destination latitude,longitude, separated by a semicolon.
            Process.Start("http://www.openstreetmap.org/directions?engine=graphhopper_car&route={0},{1};{2},{3}".FormatWith(start.Latitude.ToString().Replace(",", "."), start.Longitude.ToString().Replace(",", "."), destination.Latitude.ToString().Replace(",", "."), destination.Longitude.ToString().Replace(",", ".")));
        }

        [Log]
        public static void OpenMap(DevExpress.XtraMap.GeoPoint point)
        {
            // Uses the same dot-decimal conversion, with a fixed zoom of 14 and layer M.
            Process.Start("http://www.openstreetmap.org/?lat={0}&lon={1}&zoom=14&layers=M".FormatWith(point.Latitude.ToString().Replace(",", "."), point.Longitude.ToString().Replace(",", ".")));
        }
    }
}
