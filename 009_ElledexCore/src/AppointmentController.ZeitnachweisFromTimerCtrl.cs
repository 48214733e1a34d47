/*
 * Writes a time-record row back to the Outlook appointment it belongs to and can store a task ID
 * on an Outlook item. SetZNFromTimerCtrl opens the item by the row's EntryID through Redemption
 * and copies the matching columns into user properties of a fitting type. It then sets start, end
 * and optionally the subject, and saves. It also copies the same values into another row for that
 * EntryID in Common.TblAppointments, if one exists. TryUpdateOITaskID writes a single text
 * property and saves.
 */
using Elledex.Enums;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Redemption;
using System;
using System.Data;
using System.Linq;
namespace Elledex.Core
{
	public partial class AppointmentController
	{
		/// <summary>
		/// An empty subjectAppointment leaves the item's subject unchanged. Errors are reported per
		/// column, per index update and for the whole save, so one failing column does not stop the
		/// others.
		/// </summary>
		public static void SetZNFromTimerCtrl(dsTermin.TerminRow zn, string subjectAppointment = "")
		{
			System.Data.DataTable changes = zn.Table.GetChanges();
			// Returns early only when the row's table has no pending changes at all and no subject
			// was given. Changes in other rows of the table also let the write go ahead.
			if (!(changes != null && changes.Rows.Count != 0) && subjectAppointment.IsEmptyOrWhiteSpace())
			{
				return;
			}
			RDOMail rDOItem = null;
			try
			{
				try
				{
					rDOItem = Elledex.Core.OutlookHelper.OutlookController.GetRDOItem(zn.EntryID);
					if (rDOItem.IsNull())
					{
						ControlExtension.ShowMsgBox("Der Termin konnte nicht gespeichert werden!");
					}
					else
					{
						foreach (System.Data.DataColumn column in zn.Table.Columns)
						{
							string columnName = column.ColumnName;
							// Only columns whose names contain Termin, Spesen or Vorgang are
							// written. The derived minute-count columns are skipped.
							if (!columnName.ContainsAny("Termin", "Spesen", "Vorgang") || columnName.ContainsAny("DurationMinutes", "TerminDifferenzMinutes", "TerminFahrzeitMinutes"))
							{
								continue;
							}
							if ((columnName == "FirstName") || (columnName == "LastName") || (columnName == "FullName") || (columnName == "CompanyName"))
							{
								columnName = "Adr" + columnName;
							}
							RDOUserProperty userProperty = ((IRDOUserProperties)rDOItem.UserProperties).Find(columnName);
							try
							{
								// An existing property of currency type is deleted and its raw
								// field cleared as Int64. Because userProperty is then null, the
								// next block creates it again with a type taken from the column.
								if (userProperty != null && userProperty.Type == rdoUserPropertyType.olCurrency)
								{
									userProperty.Delete();
									userProperty = null;
									RDOExtension.SetFieldValue(rDOItem, columnName, null, TagTypes.TypeInt64);
								}
								if (userProperty.IsNull())
								{
									// Names containing Rabatt become percent properties whatever
									// the column type.
									if (columnName.Contains("Rabatt"))
									{
										userProperty = ((IRDOUserProperties)rDOItem.UserProperties).Add(columnName, rdoUserPropertyType.olPercent, false);
									}
									else
									{
										string name = column.DataType.Name;
										// A column type not listed here gets no property, so the
										// write below is skipped for that column.
										switch (name)
										{
										case "String":
											userProperty = ((IRDOUserProperties)rDOItem.UserProperties).Add(columnName, rdoUserPropertyType.olText, false);
											break;
										case "TimeSpan":
											userProperty = ((IRDOUserProperties)rDOItem.UserProperties).Add(columnName, rdoUserPropertyType.olDuration, false);
											break;
										case "Double":
											userProperty = ((IRDOUserProperties)rDOItem.UserProperties).Add(columnName, rdoUserPropertyType.olNumber, false);
											break;
										case "Int32":
											userProperty = ((IRDOUserProperties)rDOItem.UserProperties).Add(columnName, rdoUserPropertyType.olInteger, false);
											break;
										case "Boolean":
											userProperty = ((IRDOUserProperties)rDOItem.UserProperties).Add(columnName, rdoUserPropertyType.olYesNo, false);
											break;
										case "Decimal":
											userProperty = ((IRDOUserProperties)rDOItem.UserProperties).Add(columnName, rdoUserPropertyType.olNumber, false);
											break;
										}
									}
								}
								if (userProperty.IsNotNull())
								{
									// DBNull becomes null. A TimeSpan becomes whole minutes, so a
									// duration of 1:30:20 is stored as 90. A decimal is stored as
									// a double parsed from its text form.
									object obj = zn[column];
									if (obj is DBNull)
									{
										obj = null;
									}
									else if (column.DataType == typeof(TimeSpan))
									{
										if (obj != null)
										{
											TimeSpan duration = (TimeSpan)obj;
											// A fractional minute count such as 90.5 is rounded to
											// whole minutes.
											obj = (int)Math.Round(duration.TotalMinutes);
										}
									}
									else if (column.DataType == typeof(decimal))
									{
										obj = double.Parse(obj.ToString());
									}
									userProperty.Value = obj;
								}
							}
							catch (Exception value)
							{
								value.Show(columnName);
							}
							finally
							{
								// Each property's COM reference is released in finally, even when
								// the write failed.
								OutlookExtension.ReleaseCom(ref userProperty);
							}
						}
						// Start and End are set by late binding from the row's Start and _End
						// values after the properties are written, and everything is saved once.
						NewLateBinding.LateSet(rDOItem, null, "Start", new object[] { zn.Start }, null, null);
						NewLateBinding.LateSet(rDOItem, null, "End", new object[] { zn._End }, null, null);
						if (subjectAppointment.IsNotEmptyOrWhiteSpace())
						{
							rDOItem.Subject = subjectAppointment;
						}
						rDOItem.Save();
						try
						{
							if (!Common.OIConfigUser.DisableAutoRefreshAppointments)
							{
								// Finds the first other row in the shared appointment table with
								// the same EntryID that is not marked for deletion. That row gets
								// the values just saved, unless auto refresh is turned off.
								dsTermin.TerminRow terminRow = System.Data.TypedTableBaseExtensions.Where(Common.TblAppointments, (dsTermin.TerminRow T) => T.Field<bool>("IsMarkedForDeletion") == false && T != zn && T.Field<string>("EntryID") == zn.EntryID).FirstOrDefault();
								if (terminRow.IsNotNull())
								{
									terminRow.TerminIntern = zn.TerminIntern;
									terminRow.TerminDifferenz = zn.TerminDifferenz;
									terminRow.TerminDifferenzMinutes = zn.TerminDifferenzMinutes;
									terminRow.TerminAbrechnungsStatus = zn.TerminAbrechnungsStatus;
									terminRow.TerminType = zn.TerminType;
									terminRow.TerminText = zn.TerminText;
									terminRow.TerminTaetigkeit = zn.TerminTaetigkeit;
									terminRow.VorgangBetreff = zn.VorgangBetreff;
									terminRow.TerminRabatt = zn.TerminRabatt;
									if (subjectAppointment.IsNotEmptyOrWhiteSpace())
									{
										terminRow.Subject = subjectAppointment;
									}
									// Cost rates are copied only when set, so an empty value never
									// overwrites one already in the cached row.
									if (!zn.IsTerminKostensatzNull() && !Information.IsDBNull(zn.TerminKostensatz))
									{
										terminRow.TerminKostensatz = zn.TerminKostensatz;
									}
									if (!zn.IsTerminKostensatzInternNull() && !Information.IsDBNull(zn.TerminKostensatzIntern))
									{
										terminRow.TerminKostensatzIntern = zn.TerminKostensatzIntern;
									}
									terminRow.Start = zn.Start;
									terminRow._End = zn._End;
									terminRow.Duration = zn.Duration;
									terminRow.DurationMinutes = zn.DurationMinutes;
									terminRow.TerminCreateReport = zn.TerminCreateReport;
								}
							}
						}
						catch (Exception ex)
						{
							ex.Show("Der Termin-Index konnte nicht ordnungsgemäß aktualisert werden!{0}{0}Bitte aktualiseren Sie Ihre Termine durch neueinlesen in der Terminübersicht.".FormatWith("\r\n"));
						}
					}
				}
				catch (Exception ex)
				{
					ex.Show("Der Termin konnte nicht ordnungsgemäß aktualisert werden!{0}{0}Bitte kontrollieren Sie den Termin.".FormatWith("\r\n"));
				}
			}
			finally
			{
				// The item reference is released on every path, including the early returns inside
				// the try.
				OutlookExtension.ReleaseCom(ref rDOItem);
			}
		}
		public static void TryUpdateOITaskID(string eid, string newOITaskId)
		{
			RDOMail rDOItem = null;
			try
			{
				rDOItem = Elledex.Core.OutlookHelper.OutlookController.GetRDOItem(eid);
				// Nothing is written when the item is not found or cannot be changed.
				if (rDOItem.IsNotNull() && rDOItem.CanModify())
				{
					RDOUserProperties userProperties = rDOItem.UserProperties;
					ElledexIDs.ElledexID iD = ElledexIDs.ElledexID.OITaskID;
					((IRDOUserProperties)userProperties).Add(iD.ToString(), rdoUserPropertyType.olText, false).Value = newOITaskId;
					rDOItem.Save();
				}
			}
			catch (Exception value)
			{
				// Failures go to Save with an empty text rather than to Show as in the method
				// above.
				value.Save(string.Empty);
				if (rDOItem != null)
				{
					OutlookExtension.ReleaseCom(ref rDOItem);
				}
			}
		}
	}
}
