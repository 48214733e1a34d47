// Stand-in for DevExpress.Utils (DevExpress's shared WinForms helpers): the file-system entries that
// the template lists show, the behaviour manager, option-change events and the command source kinds.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;

namespace DevExpress.Utils.Helpers
{
    public enum IconSizeType { Small, Medium, Large, ExtraLarge }

    /// <summary>A file or folder shown in a list: its path, name and group.</summary>
    public class FileSystemEntry
    {
        public FileSystemEntry(string path) { Path = path; }
        public string Path { get; }
        public string Name => System.IO.Path.GetFileName(Path.TrimEnd('\\', '/'));
        public string DisplayName { get; set; }
        public string Group { get; set; } = "";
        public Image Image { get; set; }
        public override string ToString() => DisplayName ?? Name;
    }

    public class DirectoryEntry : FileSystemEntry { public DirectoryEntry(string path) : base(path) { } }
    public class FileEntry : FileSystemEntry { public FileEntry(string path) : base(path) { } }

    /// <summary>Entries of folders: AddFolders adds each folder's subfolders and files.</summary>
    public class FileSystemEntryCollection : List<FileSystemEntry>
    {
        public bool ShowExtensions { get; set; }
        public void AddFolders(DirectoryInfo folder) => AddRange(FileSystemHelper.GetFileSystemEntries(folder.FullName, IconSizeType.Small, Size.Empty));
        public void AddFolders(string folder) => AddFolders(new DirectoryInfo(folder));
    }

    public class FileSystemHelper
    {
        /// <summary>The folder's subfolders, then its files; none when the folder is missing.</summary>
        public static FileSystemEntryCollection GetFileSystemEntries(string path, IconSizeType iconSize, Size itemSize)
        {
            var result = new FileSystemEntryCollection();
            if (!Directory.Exists(path)) return result;
            foreach (var d in Directory.GetDirectories(path)) result.Add(new DirectoryEntry(d));
            foreach (var f in Directory.GetFiles(path)) result.Add(new FileEntry(f));
            return result;
        }
    }
}

namespace DevExpress.Utils.Behaviors
{
    /// <summary>Attaches behaviours to controls; none are attached here.</summary>
    public class BehaviorManager : Component
    {
        public BehaviorManager() { }
        public BehaviorManager(IContainer container) { container?.Add(this); }
    }
}

namespace DevExpress.Utils.Controls
{
    public enum SnapMode { None, OwnerControl, All }

    /// <summary>An option that changed: its name and its old and new values.</summary>
    public class BaseOptionChangedEventArgs : EventArgs
    {
        public BaseOptionChangedEventArgs() { }
        public BaseOptionChangedEventArgs(string name, object oldValue, object newValue) { Name = name; OldValue = oldValue; NewValue = newValue; }
        public string Name { get; } = "";
        public object OldValue { get; }
        public object NewValue { get; }
    }

    public delegate void BaseOptionChangedEventHandler(object sender, BaseOptionChangedEventArgs e);
}

namespace DevExpress.Utils.Commands
{
    public enum CommandSourceType { Unknown, Menu, Keyboard, Mouse }
}
