/*
 * Settings classes for starting an external process, with an export folder added in a derived
 * type, an auto-update interval enum, and user-page refresh options. The only logic is in
 * RefreshAsk, which turns a true value into the Ask refresh option.
 */
using Elledex.Enums;
using Newtonsoft.Json;

namespace Elledex.Core.Configuration
{
    public partial class Config
    {

        public partial class ProcessStartConfig
        {
            public string FilePath
            {
                get { return _FilePath; }
                set { _FilePath = value; }
            }

            public string Arguments
            {
                get { return _Arguments; }
                set { _Arguments = value; }
            }

            public string Caption
            {
                get { return _Caption; }
                set { _Caption = value; }
            }
        }

        /// <summary>
        /// Inherits FilePath, Arguments and Caption, so an export launch carries the same launch
        /// settings plus a target folder.
        /// </summary>
        public class ProcessStartExportConfig : ProcessStartConfig
        {
            private string _ExportFolderPath;
            public string ExportFolderPath
            {
                get { return _ExportFolderPath; }
                set { _ExportFolderPath = value; }
            }
        }
        public enum AutoUpdateIntervall
        {
            /// <summary>
            /// Only the first member is pinned to 0; the next two follow as 1 and 2.
            /// </summary>
            Täglich = 0,
            Wöchentlich,
            Monatlich
        }

        public class UserPageOptions
        {
            public enum RefreshOptions
            {
                None,
                Ask,
                Always
            }

            public UserPageOptions()
            {
                // A new instance starts at Always, the state that RefreshAsk checks for.
                RefreshOption = RefreshOptions.Always;
            }

            private RefreshOptions _RefreshOption;
            public RefreshOptions RefreshOption
            {
                get { return _RefreshOption; }
                set { _RefreshOption = value; }
            }

            private bool _refreshAsk;
            public bool RefreshAsk
            {
                get { return _refreshAsk; }
                set
                {
                    _refreshAsk = value;
                    // Setting true while RefreshOption is Always switches it to Ask and clears the
                    // flag, so the getter then reads false. Under None or Ask, true is kept.
                    if (_refreshAsk && RefreshOption == RefreshOptions.Always)
                    {
                        RefreshOption = RefreshOptions.Ask;
                        _refreshAsk = false;
                    }
                }
            }
        }
    }

}
