/*
 * Flattens a directory tree into one collection: each entry gets its parent path as Group, and
 * each directory's listing is processed recursively and then appended to the same collection.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using DevExpress.Utils.Helpers;
using Elledex.Core;
using Microsoft.VisualBasic.CompilerServices;
using PGK.Extensions;

namespace Elledex.Forms;

[StandardModule]
internal sealed class ExtensionsInfoDocForm
{
    public static void CreateChildren(FileSystemEntryCollection obj, string parentPath)
    {
        // Snapshot, because obj grows inside the loop; appended entries are not revisited here,
        // since the recursion already handled their subtrees.
        IEnumerable<FileSystemEntry> enumerable = obj.ToArray();
        foreach (FileSystemEntry item in enumerable)
        {
            item.Group = parentPath;
            if (!item.IsOfType<DirectoryEntry>())
            {
                continue;
            }
            FileSystemEntryCollection fileSystemEntries;
            try
            {
                fileSystemEntries = MyFileSystemHelper.GetFileSystemEntries(item.Path, IconSizeType.Medium, Size.Empty);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // The same listing is requested once more; if this call throws too, the exception
                // leaves the method.
                fileSystemEntries = MyFileSystemHelper.GetFileSystemEntries(item.Path, IconSizeType.Medium, Size.Empty);
                ProjectData.ClearProjectError();
            }
            // Recursing first means fileSystemEntries already holds every deeper descendant, each
            // grouped by its own parent's path, before all are copied up.
            CreateChildren(fileSystemEntries, item.Path);
            fileSystemEntries.ForEach(delegate (FileSystemEntry x)
            {
                if (x.Group.IsEmpty())
                {
                    x.Group = parentPath;
                }
                obj.Add(x);
            });
        }
    }
}

/// <summary>The file system helper the info documents list their folders with.</summary>
internal class MyFileSystemHelper : FileSystemHelper
{
}
