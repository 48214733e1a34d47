using System;
using System.IO;
using Microsoft.VisualBasic.FileIO;

namespace Elledex.Core;

public static partial class FileExtensions
{

    /// <summary>
    /// This will move the file and wait until the file is completely moved. It doesn't show a dialog
    /// and your main thread will hang until the move is completed. 
    /// This also sets the file to be an editable file. 
    /// </summary>
    public static FileInfo Move(this System.IO.FileInfo obj, string destFileName)
    {
        return Move(obj, destFileName, false);
    }


    /// <summary>
    /// This will move the file and wait until the file is completely moved. 
    /// This also sets the file to be an editable file. 
    /// If source and destination are on the same local drive, the file is copied, the size is compared
    /// and the source is deleted. 
    /// Otherwise the file is moved, with the system dialog when showDialogForLargeFiles is set. 
    /// </summary>
    public static FileInfo Move(this System.IO.FileInfo obj, string destFileName, bool showDialogForLargeFiles)
    {
        // A failure to clear read-only is ignored; a failed move below then surfaces through the
        // catch blocks.
        try
        {
            obj.IsReadOnly = false;
        }
        catch (Exception)
        {
        }

        FileInfo retVal; // If the file only needs to be copied then this object will refer to the copy so we can check the size or whatever

        // Same local drive: the file is copied and size-checked, then the source is deleted, so
        // the caller gets the copy back, not obj.
        if (IsSourceAndDestinationDriveLocalAndEqual(obj, destFileName))
        {
            FileInfo newFileCopy = CopyToAndCompareSize(obj, destFileName, showDialogForLargeFiles);
            // Runs only after the copy call returns, so the source is deleted only when the copy
            // step succeeded.
            DeleteIgnoreException(obj);
            retVal = newFileCopy;
        }
        else if (showDialogForLargeFiles)
        {
            try
            {
                FileSystem.MoveFile(obj.FullName, destFileName, UIOption.AllDialogs);
            }
            catch (Exception ex)
            {
                // Logs the destination path along with the failure, then rethrows to the caller.
                ex.Save("DocPath: {0}".FormatWith(destFileName));
                throw ex;
            }

            retVal = new System.IO.FileInfo(destFileName);
        }
        else
        {
            try
            {
                obj.MoveTo(destFileName);
            }
            catch (Exception ex)
            {
                ex.Save("DocPath: {0}".FormatWith(destFileName));
                throw ex;
            }

            // After MoveTo, obj points at the new path; Refresh reloads its cached attributes from
            // there.
            obj.Refresh();
            retVal = obj;
        }

        return retVal;
    }

    public static bool IsExtensionAny(this FileInfo obj, params string[] extensions)
    {
        bool retVal;

        // A file without an extension, or a null extension list, is never a match.
        if (obj.Extension.IsEmpty() | extensions.IsNull())
            retVal = false;
        else
            retVal = StringExtensions.EqualsAny(obj.Extension, StringComparison.CurrentCultureIgnoreCase, extensions.ToArray(x => x));

        return retVal;
    }

    public static bool IsExtensionAny(this string filePath, params string[] extensions)

    {
        // Builds a FileInfo from the path so both overloads apply the same rules.
        return new FileInfo(filePath).IsExtensionAny(extensions);
    }
}
