/*
 * Holds one folder's path, entry ID, store ID and integer type as plain settable properties,
 * marked serializable so instances can go through .NET serialization.
 */
using System;

namespace Elledex.Core.ElledexPhone {
    [Serializable()]
    public class OLFolderConfig {
        public OLFolderConfig() {
        }
        private string _FolderPath;
        public string FolderPath {
            get {
                return _FolderPath;
            }
            set {
                _FolderPath = value;
            }
        }
        private string _EntryID;
        public string EntryID {
            get {
                return _EntryID;
            }
            set {
                _EntryID = value;
            }
        }
        private string _StoreID;
        public string StoreID {
            get {
                return _StoreID;
            }
            set {
                _StoreID = value;
            }
        }
        private int _FolderType;
        public int FolderType {
            get {
                return _FolderType;
            }
            set {
                _FolderType = value;
            }
        }
        /// <summary>
        /// Returns only the path, so the object shows as its folder path when turned into text, and
        /// as null if FolderPath was never set.
        /// </summary>
        public override string ToString() {
            return FolderPath;
        }
    }
}
