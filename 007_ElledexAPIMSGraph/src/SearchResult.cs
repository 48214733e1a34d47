/*
 * Holds one search hit and derives its file name, folder, extension and size from it. Name and
 * Ordner split the OI path, or the URL when the OI path is blank, at the last slash or backslash.
 * When Common.ReturnHttpsLinks is set and a URL exists, the URL is split at its last slash
 * instead. Size is stored in bytes and read back in megabytes.
 */
using Elledex.Common.Extensions;
using Microsoft.Graph;
using System;

namespace Elledex.API.MSGraph
{
    public class SearchResult
    {
        public string id;
        public string LastModifiedBy;

        public string Url;
        public string Oipath;
        public DateTime CreatedDateTime;
        public DateTime LastModifiedDateTime;

        private string _extension;
        private double _size;

        public string Name
        {
            get
            {
                if (StringExtensions.IfEmptyOrWhiteSpace(Oipath, Url).IsNotEmptyOrWhiteSpace())
                {
                    if (Common.ReturnHttpsLinks && Url.IsNotEmptyOrWhiteSpace())
                    {
                        return Url.Substring(Url.LastIndexOf("/") + 1);
                    }
                    else
                    {
                        // Whichever separator comes last wins. Example: "Docs\Sub/file.txt" has
                        // "/" at index 8 and "\" at 4, so i is 9 and the name is "file.txt".
                        int i = StringExtensions.IfEmptyOrWhiteSpace(Oipath, Url).LastIndexOf("/") + 1;
                        if (StringExtensions.IfEmptyOrWhiteSpace(Oipath, Url).LastIndexOf("\\") + 1 > i)
                        {
                            i = StringExtensions.IfEmptyOrWhiteSpace(Oipath, Url).LastIndexOf("\\") + 1;
                        }
                        return StringExtensions.IfEmptyOrWhiteSpace(Oipath, Url).Substring(i);
                    }
                }
                else
                {
                    return null;
                }
            }
        }

        public string Ordner
        {
            get
            {
                if (Name.IsNotEmptyOrWhiteSpace())
                {
                    if (Common.ReturnHttpsLinks && Url.IsNotEmptyOrWhiteSpace())
                    {
                        // The folder is the same source string minus the trailing name, so it
                        // keeps its final separator, for example "Docs\Sub/".
                        return Url.Substring(0, Url.Length - Name.Length);
                    }
                    else
                    {
                        return StringExtensions.IfEmptyOrWhiteSpace(Oipath, Url).Substring(0, StringExtensions.IfEmptyOrWhiteSpace(Oipath, Url).Length - Name.Length);
                    }
                }
                else
                {
                    return null;
                }
            }
        }

        public string Extension
        {
            get
            {
                if (Name.IsNotEmptyOrWhiteSpace())
                {
                    // With no dot, LastIndexOf returns -1, so an empty extension is returned.
                    int dot = Name.LastIndexOf(".");
                    return dot < 0 ? string.Empty : Name.Substring(dot + 1);
                }
                else
                {
                    return null;
                }
            }
        }

        public bool isFolderOrEmptyFile
        {
            get
            {
                // Read through Size, any positive byte count is at least 0.1, so only a zero or
                // negative stored size counts as a folder or empty file.
                if (Size > 0)
                {
                    return false;
                }
                return true;
            }
        }

        public double Size
        {
            get
            {
                if (_size > 0)
                {
                    double blocksize = 1024;
                    double sizereal = 0;
                    try
                    {
                        // Example: 5,000,000 bytes / 1024 / 1024 ≈ 4.77, which rounds to 4.8.
                        // 20,000 bytes gives 0.0, which is raised to 0.1 below.
                        sizereal = Math.Round(_size / blocksize / blocksize, 1);
                    }
                    catch (Exception) { }
                    if (sizereal < 0.1) { sizereal = 0.1; }
                    return sizereal;
                }
                else
                {
                    // Zero or negative values are returned unconverted.
                    return _size;
                }
            }
            set
            {
                _size = value;
            }
        }
    }
}
