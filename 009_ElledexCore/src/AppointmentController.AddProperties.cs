/*
 * Fills the Outlook user properties of the controller's appointment item from the shared
 * `activity`, the given contact, an optional data row, or tags found in the subject. First it
 * makes sure the appointment has an ID. Next it copies the activity fields and reads any activity
 * key and discount already stored on the item. Then come the contact fields, and after that either
 * the import-tag parsing or the data-row and default values. Last, the activity key, its cost
 * rates and the discount are settled. It works on the class fields `olAppointmentItem`, `activity`
 * and `appointmentID`, and only the import branch calls `Save`.
 */
using System;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using System.Text.RegularExpressions;
using Elledex.Core.Items;
using Microsoft.Office.Interop.Outlook;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;
using PostSharp.Patterns.Diagnostics;
using Thinktecture.DataObjectModel;
using ContactItem = Elledex.Core.Items.ContactItem;
using Exception = System.Exception;
using UserProperty = Microsoft.Office.Interop.Outlook.UserProperty;

namespace Elledex.Core {
	public partial class AppointmentController {
		/// <summary>
		/// `zn` carries values from an existing appointment row and, when given outside import,
		/// wins over values already on the item or taken from the contact. `import` switches to
		/// parsing tags out of the subject. Any exception not caught by an inner handler ends the
		/// method at the outer catch, which shows a message. Properties added before that point
		/// stay on the item.
		/// </summary>
		private void AddProperties(ContactItem contact, dsTermin.TerminRow zn = null, bool import = false) {
			// Both locals pass through several stages, each of which may fill them. The final
			// values are written once, at the end of the method.
			string tkey = null;
			double rabatt = 0;

			try {
				// An existing ID is reused, so calling this method again on the same appointment
				// keeps its identifier stable.
				appointmentID = Conversions.ToString(olAppointmentItem.UserProperties.Find(ElledexIDs.ElledexID.OIAppointmentID.ToString(), Missing.Value)?.Value);
				if (appointmentID.IsEmpty()) {
					// A fresh ID is generated and stored only when the item has none yet;
					// `appointmentID` then holds it for the rest of the controller.
					appointmentID = ElledexIDs.GetOIAppointmentID();

					olAppointmentItem.UserProperties.Add(ElledexIDs.ElledexID.OIAppointmentID.ToString(),
					                                     OlUserPropertyType.olText, false, Missing.Value).Value = appointmentID;
				}

				if (activity.IsNotNull()) {
					// These two values are only read so that activity data never overwrites a
					// responsible person or subject already stored on the item.
					string vorgangZustaendig = Conversions.ToString(olAppointmentItem.UserProperties.Find("VorgangZustaendig", Missing.Value)?.Value),
					       vorgangBetreff    = Conversions.ToString(olAppointmentItem.UserProperties.Find("VorgangBetreff", Missing.Value)?.Value);

					if (vorgangZustaendig.IsEmpty()) {
						olAppointmentItem.UserProperties.Add("VorgangZustaendig",
						                                     OlUserPropertyType.olText, false, Missing.Value).Value = activity.VorgangZustaendig;
					}

					if (vorgangBetreff.IsEmpty()) {
						// On import a subject such as "#TA# Meeting" loses its four-character
						// prefix and is trimmed to "Meeting".
						if ((import) && (activity.Subject.StartsWith("#TA#"))) {
							olAppointmentItem.UserProperties.Add("VorgangBetreff",
							                                     OlUserPropertyType.olText, false, Missing.Value).Value = activity.Subject.Substring(4).Trim();
						}
						else {
							olAppointmentItem.UserProperties.Add("VorgangBetreff",
							                                     OlUserPropertyType.olText, false, Missing.Value).Value = activity.Subject;
						}
					}

					// Unlike the two fields above, the task ID is written on every call, whatever
					// the item already holds.
					olAppointmentItem.UserProperties.Add(ElledexIDs.ElledexID.OITaskID.ToString(),
					                                     OlUserPropertyType.olText, false, Missing.Value).Value = activity.OITaskID;

					// Copies Index1 through Index6, six properties in all, from the activity's
					// index values under the same names.
					for (int i = 1; i <= 6; i++) {
						olAppointmentItem.UserProperties.Add("Index" + i.ToString(),
						                                     OlUserPropertyType.olText, false, Missing.Value).Value = activity.Index.GetValue("Index" + i.ToString());
					}
				}

				// 22.09.2022 : Tätigkeit / Rabatt
				try {
					// Any activity key stored by an earlier run is read first; later stages only
					// fill `tkey` when this comes back empty.
					var userProp = olAppointmentItem.UserProperties.Find("TerminTaetigkeit", Missing.Value);
					tkey = Conversions.ToString(userProp?.Value);
					object obj = userProp;

					// The looked-up property is released through the COM helper by reference, and
					// the result is assigned back to `userProp`.
					OutlookExtension.ReleaseComObject(ref obj);
					userProp = (UserProperty)obj;
				}
				catch (Exception ex) {
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
				}

				try {
					var userProp = olAppointmentItem.UserProperties.Find("TerminRabatt", Missing.Value);
					// If the lookup or the conversion throws, `rabatt` keeps its starting value of
					// 0.
					rabatt = Conversions.ToDouble(userProp?.Value);
					object obj = userProp;

					OutlookExtension.ReleaseComObject(ref obj);
					userProp = (UserProperty)obj;
				}
				catch (Exception ex) {
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
				}

				// Verarbeitung des Kunden
				if (contact.IsNotNull()) {
					olAppointmentItem.UserProperties.Add(ElledexIDs.ElledexID.OIContactID.ToString(),
					                                     OlUserPropertyType.olText, false, Missing.Value).Value = contact.OIContactID;
					olAppointmentItem.UserProperties.Add(ElledexIDs.ElledexID.OICompanyID.ToString(),
					                                     OlUserPropertyType.olText, false, Missing.Value).Value = contact.OICompanyID;

					olAppointmentItem.UserProperties.Add("AdrCompanyName",
					                                     OlUserPropertyType.olText, false, Missing.Value).Value     = contact.CompanyName;
					olAppointmentItem.UserProperties.Add("AdrDepartment",
					                                     OlUserPropertyType.olText, false, Missing.Value).Value      = contact.Department;
					olAppointmentItem.UserProperties.Add("AdrOfficeLocation",
					                                     OlUserPropertyType.olText, false, Missing.Value).Value  = contact.OfficeLocation;
					olAppointmentItem.UserProperties.Add("AdrFullName",
					                                     OlUserPropertyType.olText, false, Missing.Value).Value       = contact.FullName;
					olAppointmentItem.UserProperties.Add("AdrLastName",
					                                     OlUserPropertyType.olText, false, Missing.Value).Value       = contact.LastName;
					olAppointmentItem.UserProperties.Add("AdrFirstName",
					                                     OlUserPropertyType.olText, false, Missing.Value).Value      = contact.FirstName;

					// The city is written only when a mailing address exists; the other address
					// fields are written unconditionally.
					if (contact.MailingAddress.IsNotNull()) {
						olAppointmentItem.UserProperties.Add("AdrMailingAddressCity",
						                                     OlUserPropertyType.olText, false, Missing.Value).Value = contact.MailingAddress.AddressCity;
					}

					// Terminfelder des Kunden
					olAppointmentItem.UserProperties.Add("TerminFahrzeit",
					                                     OlUserPropertyType.olDuration, false, Missing.Value).Value      = contact.AppointmentInfo.TerminFahrzeit.TotalMinutes;
					// The travel time is stored in minutes, because `TerminFahrzeit` is converted
					// with `TotalMinutes` for the duration property.
					olAppointmentItem.UserProperties.Add("TerminKm",
					                                     OlUserPropertyType.olNumber, false, Missing.Value).Value         = contact.AppointmentInfo.TerminKm;
					// Each cost value is turned into text and parsed back with `double.Parse`.
					// Text that does not parse throws and ends the method at the outer catch.
					olAppointmentItem.UserProperties.Add("TerminKostenh",
					                                     OlUserPropertyType.olNumber, false, Missing.Value).Value      = double.Parse(Conversions.ToString(contact.AppointmentInfo.TerminKostenh));
					olAppointmentItem.UserProperties.Add("TerminKostenKm",
					                                     OlUserPropertyType.olNumber, false, Missing.Value).Value    = double.Parse(Conversions.ToString(contact.AppointmentInfo.TerminKostenKm));
					olAppointmentItem.UserProperties.Add("TerminCreateReport",
					                                     OlUserPropertyType.olYesNo, false, Missing.Value).Value = contact.AppointmentInfo.TerminCreateReport;

					// 22.09.2022 - Tätigkeit / Rabatt
					if (tkey.IsEmpty()) {
						tkey = contact.AppointmentInfo.TerminTaetigkeit;
						// The activity subject takes precedence over the contact's default
						// activity; the assignment just above is replaced whenever that lookup
						// returns a non-empty value. The lookup is only made when an activity is
						// set.
						if (activity.IsNotNull()) {
							tkey = Common.GetTätigkeitFromActivitySubject(activity.Subject)
								.DefaultIfNullOrEmpty(contact.AppointmentInfo.TerminTaetigkeit);
						}
					}

					// A discount already stored on the item is kept; the contact's rate is used
					// only when it is empty.
					if (rabatt.IsEmpty()) {
						rabatt = contact.AppointmentInfo.TerminRabatt;
					}

					// Adressfelder
					for (int i = 1; i <= 8; i++) {
						// Source names AdrField1 through AdrField8 are mapped to AdrFeld1 through
						// AdrFeld8, and empty values are skipped.
						var val = contact.AdrFields.GetValue($"AdrField{i}") as string;

						if (val.IsNotEmpty()) {
							olAppointmentItem.UserProperties.Add($"AdrFeld{i}",
							                                     OlUserPropertyType.olText, false, Missing.Value).Value = val;
						}
					}
				}

				if (import) {
					// Nothing is parsed or saved unless the subject matches the tag pattern;
					// untagged subjects stay as they are.
					if (olAppointmentItem != null) {
						// `Name` is the text up to its last non-space character before the tags.
						// `Rest` runs from optional whitespace and "#OI" to the last '#'. For
						// "Kunde Meier #OI# int 1,5 storno#", `Rest` is " #OI# int 1,5 storno#".
						const string pattern      = @"(?'Name'.*[^\s])(?'Rest'\s*#OI.*#)";
						// In the example, `patternInt` matches "int 1,5 storno", stopping at the
						// '#'. `patternDurat` matches "1,5", and `patternStat` matches "storno".
						const string patternInt   = @"((i|I)nt|(E|e)xt)[^-#]*";
						const string patternDurat = @"\d+(\.|\,)*\d*";
						//                                                       'freigeben', 'storno', 'offen', 'abgerechnet', 'bezahlt'
						const string patternStat  = @"((f|F)reig[^-#]*|(s|S)torn[^-#]*|(o|O)ffen|(a|A)bgerechnet|(b|B)ezahlt)";

						var match = new Regex(pattern).Match(olAppointmentItem.Subject);
						// All three sub-matches search only inside `Rest`, so words in the plain
						// name cannot set status, intern or duration.
						var intmt = Regex.Match(match.Groups["Rest"].Value, patternInt);

						var durat = Regex.Match(match.Groups["Rest"].Value, patternDurat);
						var statu = Regex.Match(match.Groups["Rest"].Value, patternStat);

						if ((match.Success) && (!string.IsNullOrWhiteSpace(match.Value))) {
							// The tag block is cut out first so that only the plain name remains
							// for the later steps; the status, intern and duration matches were
							// taken from the tag block above, before this change.
							olAppointmentItem.Subject = olAppointmentItem.Subject.Replace(match.Groups["Rest"].Value, "");

							// "Freigeben" is the default status. It is replaced below only when
							// one of the recognised status words appears in the tags.
							olAppointmentItem.UserProperties.Add("TerminAbrechnungsStatus",
							                                     OlUserPropertyType.olText, false, Missing.Value).Value = "Freigeben";

							if ((statu.Success) && (!string.IsNullOrWhiteSpace(statu.Value))) {
								// The checks run on lowercase text in a fixed order, and the first
								// keyword found decides the status.
								if (statu.Value.ToLower().Contains("freig")) {
									olAppointmentItem.UserProperties.Add("TerminAbrechnungsStatus",
									                                     OlUserPropertyType.olText, false, Missing.Value).Value = "Freigeben";
								}
								else if (statu.Value.ToLower().Contains("storn")) {
									olAppointmentItem.UserProperties.Add("TerminAbrechnungsStatus",
									                                     OlUserPropertyType.olText, false, Missing.Value).Value = "Storno";
								}
								else if (statu.Value.ToLower().Contains("offen")) {
									olAppointmentItem.UserProperties.Add("TerminAbrechnungsStatus",
									                                     OlUserPropertyType.olText, false, Missing.Value).Value = "Offen";
								}
								else if (statu.Value.ToLower().Contains("abgerechnet")) {
									olAppointmentItem.UserProperties.Add("TerminAbrechnungsStatus",
									                                     OlUserPropertyType.olText, false, Missing.Value).Value = "Abgerechnet";
								}
								else if (statu.Value.ToLower().Contains("bezahlt")) {
									olAppointmentItem.UserProperties.Add("TerminAbrechnungsStatus",
									                                     OlUserPropertyType.olText, false, Missing.Value).Value = "Bezahlt";
								}
							}

							// Intern defaults to false and becomes true only when the matched text
							// contains "int"; a match on "ext" leaves it false.
							olAppointmentItem.UserProperties.Add("TerminIntern",
							                                     OlUserPropertyType.olYesNo, false, Missing.Value).Value = false;

							if ((intmt.Success) && (!string.IsNullOrWhiteSpace(intmt.Value)) && (intmt.Value.ToLower().Contains("int"))) {
								olAppointmentItem.UserProperties.Add("TerminIntern",
								                                     OlUserPropertyType.olYesNo, false, Missing.Value).Value = true;
							}

							try {
								if ((durat.Success) && (!string.IsNullOrWhiteSpace(durat.Value))) {
									// Dots are turned into commas before conversion. With a comma
									// as the decimal separator, "1,5" gives 1.5 × 60 = 90 minutes.
									// Overflow is checked, and any failure just skips the
									// difference.
									int dif  = checked((int)Math.Round(Conversions.ToDouble(durat.Value.Replace(".", ",")) * 60));

									olAppointmentItem.UserProperties.Add("TerminDifferenz",
									                                     OlUserPropertyType.olDuration, false, Missing.Value).Value = dif;
								}
							}
							catch (Exception ex) {
								ProjectData.SetProjectError(ex);
								ProjectData.ClearProjectError();
							}

							// Tagged imports are always marked as `TerminAbrechnung`, and the body
							// moves into `TerminText`.
							olAppointmentItem.UserProperties.Add("TerminType",
							                                     OlUserPropertyType.olText, false, Missing.Value).Value = "TerminAbrechnung";
							olAppointmentItem.UserProperties.Add("TerminText",
							                                     OlUserPropertyType.olText, false, Missing.Value).Value = olAppointmentItem.Body;
							// The body is cleared only when the stored text compares equal to it,
							// so its content is not lost if the copy differs.
							if (Operators.ConditionalCompareObjectEqual(olAppointmentItem.UserProperties["TerminText"].Value, olAppointmentItem.Body, false)) {
								olAppointmentItem.Body = "";
							}

							if (string.IsNullOrWhiteSpace(olAppointmentItem.Categories)) {
								// The import category is added to any existing categories with a
								// semicolon, or set alone when there are none.
								olAppointmentItem.Categories = Common.OIConfig.Termin.TerminImportKategorie;
							}
							else {
								olAppointmentItem.Categories = $"{olAppointmentItem.Categories};{Common.OIConfig.Termin.TerminImportKategorie}";
							}

							// 08.06.24 - Neuer Betreff = alter Betreff ohne Markierungen (#TA#...#OI#.....#)
							olAppointmentItem.Subject = olAppointmentItem.Subject.Replace(match.Groups["Rest"].Value, "")
							                                             .Trim();

							// 08.06.2024 - Betreff in Vorgang festhalten
							if (!string.IsNullOrWhiteSpace(olAppointmentItem.Subject))
								olAppointmentItem.UserProperties.Add("VorgangBetreff",
								                                     OlUserPropertyType.olText, false, Missing.Value).Value = olAppointmentItem.Subject;

							// Saving happens only here, after a successful tag match. The other
							// paths leave saving to the caller.
							olAppointmentItem.Save();
						}
					}
				}
				else {
					// With no data row, a new appointment starts as "Offen" (open), not intern,
					// with a difference of 0.
					if (zn.IsNull()) {
						olAppointmentItem.UserProperties.Add("TerminAbrechnungsStatus",
						                                     OlUserPropertyType.olText, false, Missing.Value).Value = "Offen";
						olAppointmentItem.UserProperties.Add("TerminIntern",
						                                     OlUserPropertyType.olYesNo, false, Missing.Value).Value = false;
						olAppointmentItem.UserProperties.Add("TerminDifferenz",
						                                     OlUserPropertyType.olDuration, false, Missing.Value).Value = 0;

						var user = GetUser();

						// The check is on `ShortSign`, but the value written is the user's `Name`.
						if (user.ShortSign.IsNotNull()) {
							olAppointmentItem.UserProperties.Add("VorgangZustaendig",
							                                     OlUserPropertyType.olText, false, Missing.Value).Value = user.Name;
						}
					}
					else {
						olAppointmentItem.UserProperties.Add("TerminAbrechnungsStatus",
						                                     OlUserPropertyType.olText, false, Missing.Value).Value       = zn.TerminAbrechnungsStatus;
						olAppointmentItem.UserProperties.Add("TerminIntern",
						                                     OlUserPropertyType.olYesNo, false, Missing.Value).Value       = zn.TerminIntern;
						olAppointmentItem.UserProperties.Add("TerminType",
						                                     OlUserPropertyType.olText, false, Missing.Value).Value           = zn.TerminType;
						olAppointmentItem.UserProperties.Add("TerminText",
						                                     OlUserPropertyType.olText, false, Missing.Value).Value           = zn.TerminText;
						olAppointmentItem.UserProperties.Add("TerminDifferenz",
						                                     OlUserPropertyType.olDuration, false, Missing.Value).Value     = zn.TerminDifferenzMinutes;
						olAppointmentItem.UserProperties.Add("VorgangZustaendig",
						                                     OlUserPropertyType.olText, false, Missing.Value).Value      = zn.VorgangZustaendig;
						olAppointmentItem.UserProperties.Add("VorgangBetreff",
						                                     OlUserPropertyType.olText, false, Missing.Value).Value       = zn.VorgangBetreff;
						olAppointmentItem.UserProperties.Add("TerminCreateReport",
						                                     OlUserPropertyType.olYesNo, false, Missing.Value).Value     = zn.TerminCreateReport;

						// The row's activity key and discount replace anything read from the item
						// or taken from the contact earlier.
						tkey   = zn.TerminTaetigkeit;
						rabatt = zn.TerminRabatt;
					}
				}

				// 22.09.2022 - Tätigkeit / Rabatt
				if (tkey.IsEmpty()) {
					// When every earlier source is empty, the standard activity key from the
					// configuration is used.
					tkey = Common.OIConfig.ElledexTime.KSStandard;
				}

				// If the configured standard is also empty, neither the activity nor any cost
				// rates are written.
				if (tkey.IsNotEmpty()) {
					olAppointmentItem.UserProperties.Add("TerminTaetigkeit",
					                                     OlUserPropertyType.olText, false, Missing.Value).Value = tkey;

					try {
						// Cost rates are copied only when a work entry of that name is found.
						// Lookup or parse errors are swallowed so that the discount is still
						// written.
						var work = Common.MDB.GetWorkFromName(tkey);

						if (work.IsNotNull()) {
							olAppointmentItem.UserProperties.Add("TerminKostensatz",
							                                     OlUserPropertyType.olNumber, false, Missing.Value).Value       = double.Parse(Conversions.ToString(work.Cost));
							olAppointmentItem.UserProperties.Add("TerminKostensatzIntern",
							                                     OlUserPropertyType.olNumber, false, Missing.Value).Value = double.Parse(Conversions.ToString(work.CostIntern));
						}
					}
					catch (Exception ex) {
						ProjectData.SetProjectError(ex);
						ProjectData.ClearProjectError();
					}
				}

				// With no data row a zero discount falls back to the contact's rate when a
				// contact is given.
				if ((rabatt.IsEmpty()) && (zn.IsNull()) && (contact.IsNotNull())) {
					rabatt = contact.AppointmentInfo.TerminRabatt;
				}

				// The discount is written on every path that reaches this point, including a value
				// of 0.
				olAppointmentItem.UserProperties.Add("TerminRabatt",
				                                     OlUserPropertyType.olPercent, false, Missing.Value).Value = rabatt;
			}
			catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				// The message is shown to the user, and the partly updated appointment stays as it
				// is for them to check.
				ex.Show($"Der Termin konnte nicht ordnungsgemäß aktualisiert / angelegt werden!{"\r\n"}{"\r\n"}Bitte kontrollieren Sie den aktualisierten / angelegten Termin.");
				ProjectData.ClearProjectError();
			}
		}
	}
}
