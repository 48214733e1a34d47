/*
 * Extension methods that load a DevExpress dashboard from an encrypted XML file, reshape its data
 * sources, and refresh a viewer's items or data sources. Load is the main path: it disposes the
 * previous dashboard, picks a file with touch-mode and default fallbacks, parses it, and adds user
 * parameters from the static Common state. It then replaces the object data sources "dsContacts"
 * and "dsTasks" with XPO data sources bound to XPOContact or XPOActivity. Finally it makes sure
 * those items carry an Oid measure and, outside designer mode, narrows each server-mode XPO source
 * to the fields its items actually use.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using System.Collections.Generic;
using PGK.Extensions;
using Microsoft.VisualBasic.CompilerServices;
using System.IO;
using Elledex.Core;
using DevExpress.LookAndFeel;
using DevExpress.XtraEditors;
using DevExpress.DashboardCommon;
using Elledex.Core.Items;

namespace Elledex.Forms
{
    public static class DashboardExtensions
    {
        #region Constants

        public const string STR_DashboardXMLFileName = "Dashboard.xml";

        #endregion

        #region Private Methods
        /// <summary>
        /// Returns the dashboard unchanged when no source has this component name or the source is
        /// not a DashboardObjectDataSource. Otherwise the steps run in a fixed order: add the new
        /// XPO source, rebind the items, rename dimensions, then remove and dispose the old source,
        /// so no item is left pointing at a disposed source.
        /// </summary>
        private static Dashboard ConvertElledexObjectDataSourceToXpoDataSource(this Dashboard obj, string name)
        {
            IDashboardDataSource dataSourceByComponentName = DashboardExtensions.GetDataSourceByComponentName(obj, name);
            if (dataSourceByComponentName.IsNull() || !dataSourceByComponentName.IsOfType<DashboardObjectDataSource>())
            {
                return obj;
            }
            var xpoDataSource = new DashboardXpoDataSource(name);

            // Any other name, "dsTasks" included, gets XPOActivity as its entity type.
            if (name.EquivalentTo("dsContacts"))
                xpoDataSource.SetEntityType(typeof(XPOContact));
            else
                xpoDataSource.SetEntityType(typeof(XPOActivity));
            // The new source takes the old source's Name and calculated fields, so expressions and
            // captions keep working; the component name comes from the constructor argument.
            xpoDataSource.Name = dataSourceByComponentName.Name;
            xpoDataSource.DataProcessingMode = DataProcessingMode.Client;
            xpoDataSource.CalculatedFields.AddRange(dataSourceByComponentName.CalculatedFields.ToArray());

            obj.DataSources.Add(xpoDataSource);
            // The items are materialized with ToArray before their DataSource is changed, because
            // the query matches on that same property.
            DashboardExtensions.SetDataSource(obj.GetDataDashboardItemsByDataSource(dataSourceByComponentName).ToArray(), xpoDataSource);
            obj.GetDataDashboardItemsByDataSource(xpoDataSource).ForEach(delegate (DataDashboardItem x)
            {
                var dimensionsByDataDashboardItem = x.GetDimensions();
                Action<Dimension> action = delegate (Dimension d)
                {
                    var dimension = d;
                    // FindMember yields null when the bound data member is not a member of the
                    // entity. The dimension then keeps its current Name, as it also does when
                    // DisplayName itself is null.
                    var xpmemberInfo = xpoDataSource.EntityType.FindMember(d.DataMember);
                    string displayName;
                    if ((xpmemberInfo != null))
                    {
                        displayName = xpmemberInfo.DisplayName;
                    }
                    else
                    {
                        displayName = null;
                    }
                    dimension.Name = (displayName ?? d.Name);
                };
                dimensionsByDataDashboardItem.ForEach(action);
            });
            // Removal happens only after every item has been moved to the XPO source.
            obj.DataSources.Remove(dataSourceByComponentName);
            dataSourceByComponentName.Dispose();
            return obj;
        }
        #endregion
        #region Public Methods

        /// <summary>Fügt einen Parameter zum Dashboard hinzu oder aktualisiert ihn.</summary>
        public static Dashboard AddOrUpdateParameter(this Dashboard obj, string name, string value, string description, bool visible = true)
        {
            // Operators.CompareString with textCompare false makes a binary, case-sensitive
            // comparison, so "username" would not match "UserName".
            DashboardParameter dashboardParameter = obj.Parameters.FirstOrDefault((DashboardParameter x) => Operators.CompareString(x.Name, name, false) == 0);
            // New parameters are always string-typed. For an existing one only Value and Visible
            // change; its description and type stay as they were.
            if (dashboardParameter.IsNull())
            {
                obj.Parameters.Add(new DashboardParameter(name, typeof(string), value, description, visible, null));
            }
            else
            {
                dashboardParameter.Value = value;
                dashboardParameter.Visible = visible;
            }
            return obj;
        }

        /// <summary>Gibt alle <see cref="DataDashboardItem">Data</see>-DashboardItems des Dashboards zurück.</summary>
        /// <param name="obj"></param>
        public static IEnumerable<DataDashboardItem> GetDataDashboardItems(this Dashboard obj)
        {
            // Lazily filters the items by IsOfTypeOrInherits and casts them, so subclasses of
            // DataDashboardItem are included.
            return from x in obj.Items
                   where x.IsOfTypeOrInherits<DataDashboardItem>()
                   select ObjectExtensions.CastTo<DataDashboardItem>(x);
        }

        /// <summary>Gibt alle DataDashboardItems zu einer bestimmten DataSource zurück.</summary>
        /// <param name="obj"></param>
        /// <param name="ds"></param>
        public static IEnumerable<DataDashboardItem> GetDataDashboardItemsByDataSource(this Dashboard obj, IDashboardDataSource ds)
        {
            // Matches by reference, not by name: only items whose DataSource is this exact
            // instance are returned.
            return from x in obj.GetDataDashboardItems()
                   where ReferenceEquals(x.DataSource, ds)
                   select x;
        }

        /// <summary>Gibt alle DataDashboardItems zurück, die eine Xpo-DataSource verwenden, die einen der
        /// folgenden Entity-Types haben: XPOContact, XPOActivity.</summary>
        /// <param name="obj"></param>
        public static IEnumerable<DataDashboardItem> GetDataDashboardItemsByElledexXpoDatasources(this Dashboard obj)
        {
            // Keeps XPO sources whose entity class full name equals XPOContact's or XPOActivity's,
            // then flattens their bound items into one sequence.
            return DashboardExtensions.GetDataSources<DashboardXpoDataSource>(obj)
                .Select((DashboardXpoDataSource x) => ObjectExtensions.CastTo<DashboardXpoDataSource>(x))
                .Where((DashboardXpoDataSource x) => ObjectExtensions.EqualsAny<string>(x.EntityType.ClassType.FullName, typeof(XPOContact).FullName, typeof(XPOActivity).FullName))
                .SelectMany((DashboardXpoDataSource x) => DashboardExtensions.GetDataDashboardItemsByDataSource(obj, x));
        }

        /// <summary>
        /// Matches the entity's full name against T exactly, so sources for a subclass of T are not
        /// included.
        /// </summary>
        public static IEnumerable<DataDashboardItem> GetDataDashboardItemsByElledexXpoDatasources<T>(this Dashboard obj) where T : DevExpress.Xpo.XPBaseObject
        {
            return DashboardExtensions.GetDataSources<DashboardXpoDataSource>(obj)
                .Where((DashboardXpoDataSource x) => x.EntityType.ClassType.FullName.Equals(typeof(T).FullName))
                .SelectMany((DashboardXpoDataSource x) => DashboardExtensions.GetDataDashboardItemsByDataSource(obj, x));
        }
        public static IEnumerable<DashboardXpoDataSource> GetXpoDataSourcesByType<T>(this Dashboard obj) where T : DevExpress.Xpo.XPBaseObject
        {
            return from x in DashboardExtensions.GetDataSources<DashboardXpoDataSource>(obj)
                   where x.EntityType.ClassType.FullName.Equals(typeof(T).FullName)
                   select x;
        }
        /// <summary>
        /// Returns the first source whose ComponentName matches case-sensitively, or null when
        /// there is none.
        /// </summary>
        public static IDashboardDataSource GetDataSourceByComponentName(this Dashboard obj, string name)
        {
            return obj.DataSources.FirstOrDefault((IDashboardDataSource x) => Operators.CompareString(x.ComponentName, name, false) == 0);
        }
        public static IEnumerable<T> GetDataSources<T>(this Dashboard obj) where T : IDashboardDataSource
        {
            return from x in obj.DataSources
                   where x.IsOfType<T>()
                   select x.CastTo<T>();
        }
        /// <summary>
        /// The caller's variable is disposed and set to null before the new dashboard is built. If
        /// an exception escapes before the new one is assigned, the outer catch swallows it and
        /// null is returned.
        /// </summary>
        public static Dashboard Load(ref Dashboard obj, string dashboardFileName, bool isDesignerMode = false)
        {
            try
            {
                Dashboard oldDashboard = obj;
                if (oldDashboard != null)
                {
                    oldDashboard.Dispose();
                }
                obj = null;
                Common.GCCollect(0);
                Dashboard dashboard = new Dashboard();
                // An empty or whitespace name becomes "Dashboard.xml"; files are looked up under
                // the Views folder of the local working path.
                string fileName = Path.Combine(Common.LocalWorkingPath, "Views", dashboardFileName.IfEmptyOrWhiteSpace("Dashboard.xml"));
                // Example: "Sales.xml" in touch mode tries Views/TouchSales.xml, then
                // Views/Sales.xml, then Views/Dashboard.xml. If none exist, it uses
                // TouchDashboard.xml from the application directory.
                if (WindowsFormsSettings.TouchUIMode == TouchUIMode.True)
                {
                    string touchFileName = Path.Combine(Common.LocalWorkingPath, "Views", "Touch" + dashboardFileName.IfEmptyOrWhiteSpace("Dashboard.xml"));
                    if (File.Exists(touchFileName))
                    {
                        fileName = touchFileName;
                    }
                }
                if (!File.Exists(fileName))
                {
                    dashboardFileName = "Dashboard.xml";
                    fileName = Path.Combine(Common.LocalWorkingPath, "Views", dashboardFileName);
                    if (!File.Exists(fileName))
                    {
                        dashboardFileName = string.Empty;
                        if (WindowsFormsSettings.TouchUIMode == TouchUIMode.True)
                        {
                            fileName = Path.Combine(My.MyProject.Application.Info.DirectoryPath, "TouchDashboard.xml");
                        }
                        else
                        {
                            fileName = Path.Combine(My.MyProject.Application.Info.DirectoryPath, "Dashboard.xml");
                        }
                    }
                }
                try
                {
                    // The file is decrypted, passed through ReplaceDashboardDataSourcesDll, and
                    // parsed. A failure here is recorded with Save and loading continues with the
                    // still-empty dashboard.
                    dashboard.LoadFromXDocument(XDocument.Parse(Elledex.DashboardDataSources.DataSources.ReplaceDashboardDataSourcesDll(Common.ReadCryptedFile(fileName))));
                }
                catch (Exception exception)
                {
                    exception.Save("");
                }
                obj = dashboard;
                obj.SetUserParameters();
                // Each conversion returns the dashboard, so both can be chained; a name that is
                // absent or already converted is left untouched.
                obj.ConvertElledexObjectDataSourceToXpoDataSource("dsContacts").ConvertElledexObjectDataSourceToXpoDataSource("dsTasks");
                (from x in obj.GetDataDashboardItemsByElledexXpoDatasources()
                 where !x.GetMeasures().Any((Measure m) => m.DataMember.EquivalentTo("OID"))
                 select x).ForEach(delegate (DataDashboardItem x)
                 {
                     x.HiddenMeasures.Add(new Measure("Oid"));
                 });
                // In designer mode every XPO source's property list is cleared. Otherwise each
                // source is narrowed, although sources converted above are in client mode and come
                // back unchanged.
                if (isDesignerMode)
                {
                    DashboardExtensions.GetDataSources<DashboardXpoDataSource>(obj).ForEach(delegate (DashboardXpoDataSource x)
                    {
                        x.Properties.Clear();
                    });
                }
                else
                {
                    // The sources are snapshotted with ToArray before each one is modified.
                    foreach (DashboardXpoDataSource current in DashboardExtensions.GetDataSources<DashboardXpoDataSource>(obj).ToArray<DashboardXpoDataSource>())
                    {
                        current.SetPropertiesForDataProcessingModeClient(obj);
                    }
                }
            }
            catch (Exception)
            {
            }
            return obj;
        }
        /// <summary>
        /// Assigns the source to every item immediately and returns the same sequence, so the
        /// caller can keep chaining.
        /// </summary>
        public static IEnumerable<DataDashboardItem> SetDataSource(this IEnumerable<DataDashboardItem> obj, IDashboardDataSource ds)
        {
            obj.ForEach(delegate (DataDashboardItem x)
            {
                x.DataSource = ds;
            });
            return obj;
        }
        /// <summary>
        /// Despite its name, this acts only on sources in Server mode; every other mode returns at
        /// once without changes.
        /// </summary>
        public static DashboardXpoDataSource SetPropertiesForDataProcessingModeClient(this DashboardXpoDataSource obj, Dashboard dashboard)
        {
            if (obj.DataProcessingMode != DataProcessingMode.Server)
            {
                return obj;
            }
            // Field names referenced in calculated-field expressions are collected, dropping
            // parameter references and other calculated fields. Example:
            // "[Price]*[Qty]+[Parameters.Rate]" and "[Total]-[Tax]" for calculated fields Total
            // and Net give Price, Qty, Tax.
            string[] calculatedFieldNames = obj.CalculatedFields.Select((CalculatedField x) => x.Name).Distinct<string>().ToArray<string>();
            // Matches each bracketed token with no closing bracket inside; the brackets are then
            // stripped from the whole match.
            Regex regEx = new Regex("\\[(?'val'[^\\]]+)\\]");
            string[] dsMeasruesDimensions = (from x in obj.CalculatedFields.SelectMany((CalculatedField x) => regEx.Matches(x.Expression).Cast<object>()
                                                 .Select((object ma) => (Match)ma)
                                                 .Select((Match ma) => StringExtensions.IfEmpty(ma.Value, "").Replace("[", "").Replace("]", "")))
                                             where !x.StartsWith("Parameters.")
                                             select x).Distinct<string>().Except(calculatedFieldNames).ToArray<string>();
            // Clearing first means the list holds only what is computed here, with no leftovers
            // from the file or an earlier call.
            obj.Properties.Clear();
            DevExpress.Xpo.XPObjectSourcePropertiesCollection properties = obj.Properties;
            // The list joins the data members of the bound items, the fields from the expressions,
            // and "Oid". After Distinct and removing calculated-field names, each entry is used as
            // both Name and PropertyString.
            properties.AddRange((from x in dashboard.GetDataDashboardItemsByDataSource(obj).SelectMany((DataDashboardItem x) => x.GetDataMembers()).Concat(dsMeasruesDimensions).Concat(new string[]
                    {
                        "Oid"
                    }).Distinct<string>().Except(calculatedFieldNames)
                                 select new DevExpress.Xpo.XPObjectSourceProperty
                                 {
                                     Name = x,
                                     PropertyString = x
                                 }).ToArray<DevExpress.Xpo.XPObjectSourceProperty>());
            return obj;
        }

        /// <summary>
        /// Uses the same field computation as the data-source version, but applies it to a
        /// collection's DisplayableProperties joined with ConcatWith. It runs whatever the
        /// processing mode or type of the given source.
        /// </summary>
        public static DevExpress.Xpo.XPCollection<T> SetProperties<T>(this DevExpress.Xpo.XPCollection<T> obj, IDashboardDataSource ds, Dashboard dashboard) where T : XPOBaseItem
        {
            string[] calculatedFieldNames = ds.CalculatedFields.Select((CalculatedField x) => x.Name).Distinct<string>().ToArray<string>();
            Regex regEx = new Regex("\\[(?'val'[^\\]]+)\\]");
            string[] dataDashboardItemMeasruesDimensions = (from x in ds.CalculatedFields.SelectMany((CalculatedField x) => regEx.Matches(x.Expression).Cast<object>()
                                                                .Select((object ma) => (Match)ma)
                                                                .Select((Match ma) => StringExtensions.IfEmpty(ma.Value, "").Replace("[", "").Replace("]", "")))
                                                            where !x.StartsWith("Parameters.")
                                                            select x).Distinct<string>().Except(calculatedFieldNames).ToArray<string>();
            // Calculated-field names are removed last, so a calculated field used directly by an
            // item does not become a displayable property.
            obj.DisplayableProperties = dashboard.GetDataDashboardItemsByDataSource(ds).SelectMany((DataDashboardItem x) => x.GetDataMembers()).Concat(dataDashboardItemMeasruesDimensions).Concat(new string[]
                {
                    "Oid"
                }).Distinct<string>().Except(calculatedFieldNames).ConcatWith(",", "");
            return obj;
        }

        /// <summary>
        /// All seven parameters are visible only when the current user has AdminModus; their values
        /// come from Common.Benutzer and Common.BenutzerAbs.
        /// </summary>
        public static Dashboard SetUserParameters(this Dashboard obj)
        {
            bool adminAccess = Common.MDB.GetUserFromName(Common.Benutzer).AdminModus;
            obj.AddOrUpdateParameter("UserName", Common.Benutzer, "Aktueller Benutzer", adminAccess).AddOrUpdateParameter("UserEMail", Common.BenutzerAbs.EMail, "E-Mail des aktuellen Benutzers", adminAccess).AddOrUpdateParameter("UserPLZCity", Common.BenutzerAbs.PLZCity, "Postleitzahl / Ort des aktuellen Benutzers", adminAccess).AddOrUpdateParameter("UserDepartment", Common.BenutzerAbs.Department, "Abteilung des aktuellen Benutzers", adminAccess).AddOrUpdateParameter("UserCompany", Common.BenutzerAbs.CompanyName, "Firma des aktuellen Benutzers", adminAccess).AddOrUpdateParameter("UserComment", Common.BenutzerAbs.Comment, "Kommentar zum aktuellen Benutzer", adminAccess).AddOrUpdateParameter("UserPosition", Common.BenutzerAbs.Position, "Position des aktuellen Benutzers", adminAccess);
            return obj;
        }

        public static async void ReloadDataForDataDashboardItemsWithDashboardXpoDataSource(this DevExpress.DashboardWin.DashboardViewer obj)
        {
            // When the viewer has no dashboard, the null-conditional passes null and the overload
            // below returns without reloading anything.
            obj.ReloadDataAsync(obj.Dashboard?.GetDataDashboardItemsByElledexXpoDatasources());
        }

        public static void ReloadDataForDataDashboardItemsWithDashboardXpoDataSource<T>(this DevExpress.DashboardWin.DashboardViewer obj) where T : DevExpress.Xpo.XPBaseObject
        {
            // Reloads only items whose XPO source entity is exactly T; a null dashboard also leads
            // to no reload.
            obj.ReloadDataAsync(obj.Dashboard?.GetDataDashboardItemsByElledexXpoDatasources<T>());
        }
        public static void ReloadDataForDataDashboardItemsWithDashboardObjectDataSource(this DevExpress.DashboardWin.DashboardViewer obj)
        {
            // Collects every item bound to any object data source; the viewer is only called when
            // at least one item was found.
            DataDashboardItem[] dataDashboardItemsWithDataSource = DashboardExtensions.GetDataSources<DashboardObjectDataSource>(obj.Dashboard).SelectMany((DashboardObjectDataSource x) => obj.Dashboard.GetDataDashboardItemsByDataSource(x)).ToArray<DataDashboardItem>();
            if (dataDashboardItemsWithDataSource.Any<DataDashboardItem>())
            {
                obj.ReloadDataAsync(dataDashboardItemsWithDataSource);
            }
        }
        public static void ReloadDataAsync(this DevExpress.DashboardWin.DashboardViewer obj, IEnumerable<DataDashboardItem> dashboardItems)
        {
            if (dashboardItems == null)
            {
                return;
            }
            // Null input is ignored. The cast picks the name-based overload, which reloads each
            // item by its ComponentName.
            DashboardExtensions.ReloadDataAsync(obj, (IEnumerable<string>)dashboardItems.Select((DataDashboardItem x) => x.ComponentName).ToArray<string>());
        }
        public static void ReloadDataAsync(this DevExpress.DashboardWin.DashboardViewer obj, IEnumerable<string> dashboardItemNames)
        {
            // Each name goes to the viewer's own per-item ReloadDataAsync; duplicate names lead to
            // repeated reloads.
            foreach (string current in dashboardItemNames)
            {
                obj.ReloadDataAsync(current);
            }
        }

        public static void ReloadDataSourcesWithDashboardXpoDataSource<T>(this DevExpress.DashboardWin.DashboardViewer obj) where T : DevExpress.Xpo.XPBaseObject
        {
            // The XPO source sequence is passed as IEnumerable<IDashboardDataSource> through
            // interface covariance.
            obj.ReloadDataSources(obj.Dashboard.GetXpoDataSourcesByType<T>());
        }
        public static void ReloadDataSourcesWithDashboardObjectDataSource(this DevExpress.DashboardWin.DashboardViewer obj)
        {
            obj.ReloadDataSources(obj.Dashboard.GetDataSources<DashboardObjectDataSource>());
        }
        public static void ReloadDataSources(this DevExpress.DashboardWin.DashboardViewer obj, IEnumerable<IDashboardDataSource> sources)
        {
            // The sources are copied into an array before any reload, so the sequence is
            // enumerated only once.
            IDashboardDataSource[] array = sources.ToArray<IDashboardDataSource>();
            for (int i = 0; i < array.Length; i++)
            {
                IDashboardDataSource dds = array[i];
                obj.ReloadDataSource(dds);
            }
        }
        #endregion
    }
}
