/*
 * Saves, restores and resets a DockManager's layout through an XML file whose path comes from
 * GetLayoutPath. Restoring first snapshots the current layout into memory, so that a failed load
 * from the file can roll back to it. While the file loads, the child controls of docked panels are
 * detached. Afterwards they are re-parented to whatever control their Tag holds. Resetting deletes
 * the layout file and copies the template path's file in its place when that file exists.
 */
using PGK.Extensions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars.Docking;
using Elledex.Forms;
using Elledex.Core;
using System.IO;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms {
    public static partial class FormSettingsExtensions {
        [Log]
        public static void SaveLayoutToXml(this DockManager dockManager) {
            dockManager.SaveLayoutToXml(GetLayoutPath(dockManager, false));
        }
        
        [Log]
        public static void RestoreLayoutFromXml(this DockManager dockManager) {
            using (var stream = new MemoryStream()) {
                IEnumerable<Control> panelControls = Enumerable.Empty<Control>();
                try {
                    dockManager.BeginUpdate();
                    // Snapshot of the current layout, rewound next so the catch block can replay
                    // it from the start.
                    dockManager.SaveLayoutToStream(stream);
                    stream.Position = 0;
                    FileInfo file = new FileInfo(GetLayoutPath(dockManager, false));
                    // Files of 1400 bytes or fewer are skipped, leaving the current layout
                    // untouched.
                    if (file.Exists && file.Length > 1400) {
                        // The list is taken once so the same controls are re-attached in finally;
                        // only controls of panels that have a parent are listed.
                        panelControls = dockManager.Panels.Select(x => x as Control).Where(x => x.Parent != null).SelectMany(x => x.Controls.OfType<Control>()).ToList();
                        // Each control's Tag must hold its intended parent, because finally
                        // restores Parent from Tag.
                        panelControls.ForEach(x => x.Parent = null);
                        dockManager.RestoreLayoutFromXml(file.FullName);
                    }
                } catch (Exception) {
                    // Any failure reverts to the in-memory snapshot.
                    dockManager.RestoreLayoutFromStream(stream);
                } finally {
                    panelControls.ForEach(x => x.Parent = x.Tag as Control);
                    dockManager.EndUpdate();
                }
            }
        }

        [Log]
        public static void DeleteLayoutFile(this DockManager dockManager) {
            var path = GetLayoutPath(dockManager, false);
            var templatePath = GetLayoutPath(dockManager, true);
            // Deletion errors are swallowed, so the template copy is still attempted.
            DeleteFile(path);
            if (File.Exists(templatePath)) {
              File.Copy(templatePath, path);
            }
        }

        [Log]
        private static void DeleteFile(string path) {
            try {
                // An empty path does nothing; exceptions go to Save and are not rethrown.
                if (path.IsEmpty()) return;
                FileInfo file = new FileInfo(path);
                if (file.Exists)
                    file.Delete();
            } catch (Exception ex) {
                ex.Save();
            }
        }
    }
}
