/*
 * Stores named grid layouts, each a name plus a layout XML string, as lists that are saved to and
 * loaded from files, one file per kind of item and optionally per user. The static loaders
 * sanitize a file name and put it under the public views folder if that folder exists, or under a
 * local "Views" folder if not. They deserialize the list, fall back to embedded defaults for the
 * shared contact and task files, and record the path so Save writes back to the same file. After
 * loading, check methods add missing built-in views and save at once. UpdateTaskViewStandard
 * replays the standard task layout on a hidden grid to insert a Deadline column once.
 */
using Elledex.Transfer;
using System.IO;
using PGK.Extensions;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using System.Windows.Forms;
using System.Linq;
using Elledex.Core.Items;
using Elledex.Contracts;
using System;
using System.Collections.Generic;


// ReSharper disable once UseStringInterpolation
namespace Elledex.Core.Configuration
{
    [Serializable]
    public partial class Views
    {
        /// <summary>
        /// Name looked up by GetContactExporterView; CheckContactExporterView adds or removes a
        /// view with this name in the user contact views.
        /// </summary>
        public const String STR_KontakteSyncLokal = "Kontakte-Sync-Lokal";
        /// <summary>
        /// LoadViews compares the file name against these names to pick embedded defaults, and the
        /// check methods compare the end of ViewPath against them.
        /// </summary>
        private const String STR_ContactViewsXml = "ContactViews.xml";
        private const String STR_AppointmentViewsXml = "AppointmentViews.xml";
        private const String STR_TaskViewsXml = "TaskViews.xml";

        /// <summary>
        /// Names are not kept unique, and every lookup takes the first match.
        /// </summary>
        private List<View> _ViewList;
        /// <summary>
        /// Set by LoadViews; a Views built with the constructor needs this set before Save is
        /// called.
        /// </summary>
        private string _ViewPath;



        [Serializable]
        public partial class View
        {
            /// <summary>
            /// Name is the key for all lookups and is compared exactly, except in GetStandardView.
            /// </summary>
            private string _Name;
            /// <summary>
            /// Layout as produced by GridViewExtensions.SaveLayoutToXmlString and replayed by
            /// RestoreLayoutFromXmlString.
            /// </summary>
            private string _XML;

            public View()
            {
            }

            public string Name
            {
                get { return _Name; }
                set { _Name = value; }
            }

            public string XML
            {
                get { return _XML; }
                set { _XML = value; }
            }
        }



        public Views()
        {
            // Starts with an empty list so Add works on a new instance; the setter lets a
            // deserialized list replace it.
            ViewList = new List<View>();

            

        }


        public System.Collections.Generic.List<Elledex.Core.Configuration.Views.View> ViewList
        {
            get { return _ViewList; }
            set { _ViewList = value; }
        }

        public string ViewPath
        {
            get { return _ViewPath; }
            set { _ViewPath = value; }
        }


        public void Save()
        {
            this.SaveToFile(this.ViewPath);
        }

        /// <summary>
        /// A null argument is skipped but still returned, and the list stores the given reference
        /// itself.
        /// </summary>
        public View Add(View view)
        {
            // ReSharper disable once UseObjectOrCollectionInitializer
            var newView = view;

            if (newView.IsNotNull())
            {
                ViewList.Add(view);
            }

            return newView;
        }

        // ReSharper disable once IdentifierTypo
        public View Add(string name, string xml)
        {
            // Appends even if the name already exists, so callers check for the name first.
            var view = new View
            {
                Name = name, XML = xml
            };

            ViewList.Add(view);

            return view;
        }

        private static Views LoadViews(string fileName)
        {
            // The user-specific names embed Common.Benutzer, so the name is passed through
            // RemoveInvalidFileNameChars before being combined into a path.
            fileName = Documents.RemoveInvalidFileNameChars(fileName);

            var path = Path.Combine(GetRootViewPath(), fileName);
            var views = default(Views);

            // A null result means no object could be read from the path, for example because the
            // file does not exist yet.
            SerializationExtension.LoadFromFile(ref views, path);

            // Only the shared contact and task files have embedded defaults; appointment files and
            // all user files fall back to an empty Views.
            if (views.IsNull() &&
                fileName == STR_ContactViewsXml)
            {
                SerializationExtension.LoadFromString(ref views, My.Resources.Resources.ContactViews);
            }
            else if (views.IsNull() &&
                fileName == STR_TaskViewsXml)
            {
                SerializationExtension.LoadFromString(ref views, My.Resources.Resources.TaskViews);
            }
            else
            {
                if (views.IsNull()) views = new Views();
            }

            // Set even when defaults were used, so the first Save creates the file at this path.
            views.ViewPath = path;

            // Both checks run on every loaded set but act only on a path suffix; ".../ContactViews
            // - abc.xml" does not end with "ContactViews.xml", so user files are not affected.
            views.CheckMailMergeView();
            views.CheckSeminarMailMergeView();

            return views;
        }

        public static Views LoadContactViews()
        {
            return LoadViews(STR_ContactViewsXml);
        }

        public static Views LoadContactViewsUser()
        {
            // For user abc this loads "ContactViews - abc.xml".
            var views = LoadViews(string.Format("ContactViews - {0}.xml", Common.Benutzer));

            // The exporter view is kept only in the per-user contact views.
            views.CheckContactExporterView();

            return views;
        }


        public static Views LoadTaskViews()
        {
            return LoadViews(STR_TaskViewsXml);
        }

        public static Views LoadTaskViewsUser()
        {
            return LoadViews(string.Format("TaskViews - {0}.xml", Common.Benutzer));
        }

        public static Views LoadAppointmentViews()
        {
            return LoadViews(STR_AppointmentViewsXml);
        }

        public static Views LoadAppointmentViewsUser()
        {
            return LoadViews(string.Format("AppointmentViews - {0}.xml", Common.Benutzer));
        }


        private static string GetRootViewPath()
        {
            string viewPath;

            // Public Path auf jeden Fall bevorzugen
            // und bei Änderungen der Views kann der Administrator die Views auch öffentlich bereitstellen, 
            // wenn die Benutzerübergreifenden Pfade dafür eingerichtet sind
            if (!Directory.Exists(Common.PublicViewsPath))
            {
                
                // Folder existence is tested on each load, so creating the public folder later
                // moves all loads and saves there.
                viewPath = Path.Combine(Common.LocalWorkingPath, "Views");
            }
            else
            {
                viewPath = Common.PublicViewsPath;
            }

            return viewPath;
        }

        private void CheckSeminarMailMergeView()
        {
            // Any exception is swallowed, and the loaded list stays as it is.
            try
            {
                // Spezielle Behandlung bei Seminaren mit speziellen Views
                if (Common.ModulSeminar)
                {
                    // wenn die Seriendruckansicht nicht vorhanden ist, dann hinzufügen
                    if (ViewPath.EndsWith(STR_TaskViewsXml, StringComparison.CurrentCultureIgnoreCase) &&
                        !ViewList.Any(x => x.Name == My.Resources.Resources.SeminarSeriendruck))
                    {
                        // The view comes from the embedded task defaults, so its layout comes from
                        // the resource and not from a file.
                        var seminarViews = default(Views);
                        SerializationExtension.LoadFromString(ref seminarViews, My.Resources.Resources.TaskViews);
                        var view = seminarViews.ViewList.FirstOrDefault(x => x.Name == My.Resources.Resources.SeminarSeriendruck);

                        if (view.IsNotNull())
                        {
                            Add(view);
                            // Saved at once so the file gains the view and the check finds it next
                            // time.
                            Save();
                        }
                    }                    
                }
            }
            catch (Exception)
            {
            }
        }


        /// <summary>
        /// Stellt sicher, dass die Seriendrucksicht für die Kontakte im Standard vorhanden ist.
        /// </summary>
        private void CheckMailMergeView()
        {
            try
            {
                // This comparison is case-sensitive, unlike the seminar check, which ignores case.
                if (ViewPath.EndsWith(STR_ContactViewsXml))
                {
                    // wenn die Seriendruckansicht nicht vorhanden ist, dann hinzufügen
                    if (!ViewList.Any(x => x.Name == "Seriendruck"))
                    {

                        // The layout comes from an embedded resource, not from the default file.
                        Add("Seriendruck", My.Resources.Resources.Views_ViewSeriendruck);

                        Save();
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        private void CheckContactExporterView()
        {
            try
            {
                // wenn die Ansicht zur Synchroniwsation nicht vorhanden ist, dann eine Standardansicht laden
                if (!ViewList.Any(x => x.Name == STR_KontakteSyncLokal))
                {
                    // nur die Ansicht laden und hinzufügen es  die Datenanchfalldkamer nicht aktiv ist oder der Benutzer ist ein Admin
                    if (!Common.OIConfig.DisableDataExport || Common.MDB.GetUserFromName(Common.Benutzer).AdminModus)
                    {
                        var seminarViews = default(Views);

                        // The embedded "Standard" contact layout is the template; if it is
                        // missing, a blank View is renamed and carries no XML.
                        SerializationExtension.LoadFromString(ref seminarViews, My.Resources.Resources.ContactViews);

                        var view = seminarViews.ViewList.FirstOrDefault(x => x.Name == "Standard");

                        if (view.IsNull())
                        {
                            view = new View();
                        }

                        // Only the freshly deserialized copy is renamed, not this list's own
                        // Standard view.
                        view.Name = STR_KontakteSyncLokal;

                        Add(view);
                        Save();
                    }
                }
                // ansonsten entfernen wenn die Datenanfall inaktiv und der Benutzer kein Admin ist
                else
                {
                    // Removal needs the view present, export disabled and a non-admin user, so
                    // together with the add branch the view matches the current permission on each
                    // user load.
                    if (GetContactExporterView().IsNotNull() &&
                        Common.OIConfig.DisableDataExport &&
                        !Common.MDB.GetUserFromName(Common.Benutzer).AdminModus)
                    {
                        ViewList.Remove(GetContactExporterView());
                        Save();
                    }
                }
            }
            catch (Exception ex)
            {
                // Unlike the other two checks, this one passes the exception to ex.Save.
                ex.Save();
            }
        }

        public View GetContactExporterView()
        {
            // The string == operator gives an exact, case-sensitive match.
            var view = (from v in ViewList where v.Name == STR_KontakteSyncLokal select v)
                    .FirstOrDefault();

            return view;
        }

        public View GetStandardView()
        {
            // Compares with EquivalentTo instead of ==, and returns the first match or null.
            var view = (from v in ViewList where v.Name.EquivalentTo("Standard") select v)
                       .FirstOrDefault();

            return view;
        }

        /// <summary>
        /// Die Standardansicht der Aufgaben wurde 2015-11-09 erweitert. Deshalb musste die Standardansicht aktualisiert werden. 
        /// Fehlt in der Standardansicht die Spalte Deadline und ist die Layoutversion noch nicht 1, wird die Spalte
        /// hinter dem Fälligkeitsdatum eingefügt und die Ansicht gespeichert.
        /// Organisationsbenutzerdefinierte Ansichten müssen nachträglich korrigiert werden.
        /// </summary>
        public static void UpdateTaskViewStandard()
        {
            // A failure is passed to ex.Save, and the file is left unchanged because views.Save
            // runs last.
            try
            {
                // Only the shared task file is migrated, not the per-user task views.
                var views = LoadTaskViews();
                var view = views.GetStandardView();
                Form f;

                // A hidden form hosts the grid so the layout can be restored and saved; it is
                // disposed at the end of the block.
                using (f = new Form())
                {
                    var grid = new GridControl();
                    f.Controls.Add(grid);

                    grid.ForceInitialize();
                    // An empty list of XPOActivity lets the grid create columns for its fields
                    // without loading any rows.
                    grid.DataSource = new List<XPOActivity>();
                    var gridView = (GridView)grid.MainView;
                    // With AddNewColumns off, columns missing from the saved layout are dropped on
                    // restore, so a layout without Deadline leaves no Deadline column for the
                    // check below.
                    gridView.OptionsLayout.Columns.AddNewColumns = false;

                    var opd = UserPropertiesExtension.GetUserPropertiesTable();

                    // Columns for user properties are added so that layout entries referring to
                    // them can be restored; a null table is skipped.
                    opd?.ToList().ForEach(x => gridView.Columns.AddField(x.Name));

                    GridViewExtensions.RestoreLayoutFromXmlString(gridView, view.XML);

                    var col = gridView.Columns.ColumnByFieldName("Deadline");
                    
                   

                    // Setting LayoutVersion to "1" afterwards marks the update as done, so later
                    // calls change nothing.
                    if (gridView.OptionsLayout.LayoutVersion != "1"
                        && col.IsNull())
                    {
                        col = gridView.Columns.AddField("Deadline");

                        var dueDateColumn = gridView.Columns.ColumnByFieldName("DueDate");
                        // phase holds DueDate's visible index, or null when there is no DueDate
                        // column.
                        var phase = dueDateColumn?.VisibleIndex;

                        // A hidden DueDate has index -1, so Deadline goes to position 4; with
                        // DueDate at 3, Deadline goes to 4, right after it.
                        if (phase < 0)
                            col.VisibleIndex = 4;
                        else
                            col.VisibleIndex = (int)phase + 1;

                        gridView.OptionsLayout.LayoutVersion = "1";

                        // Writing into the list's own View object is what lets views.Save persist
                        // the change.
                        view.XML = GridViewExtensions.SaveLayoutToXmlString(gridView);

                        views.Save();
                    }


                } // using Form
            }
            catch (Exception ex)
            {
                ex.Save();
            }


        }
    }
}
