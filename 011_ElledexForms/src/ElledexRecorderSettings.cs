/*
 * Holds the recorder preferences (skip interval, global hotkey and modifier, volume and two
 * switches) and keeps them in one file in the form-settings folder. LoadSettings reads that file,
 * falling back to a default-constructed instance when the file is missing or reading throws. Save
 * writes the current instance back to the same path.
 */
using Elledex.Core;
using System;
using Microsoft.VisualBasic;
using System.IO;
using Microsoft.VisualBasic.CompilerServices;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms
{
    [Serializable()]
    public class ElledexRecorderSettings
    {
        /// <summary>
        /// Offered skip choices as text, using a comma as the decimal separator ("7,5" means 7.5);
        /// being static, it belongs to no saved instance.
        /// </summary>
        [NonSerialized()]
        public static readonly string[] SkipTimes = new string[] {
            "1",
            "2,5",
            "5",
            "7,5",
            "10",
            "15",
            "30",
            "60",
            "120"
        };
        double _SkipTime;
        System.Windows.Forms.Keys _HotKey;
        HotKeys.ModKey _ModKey;
        int _Volume;
        bool _SonyFS85USBActive;
        bool _JumpToStartAfterRecording;

        /// <summary>
        /// Built once on first use of the class from the settings folder and a resource file name,
        /// so LoadSettings and Save always share the same location.
        /// </summary>
        [NonSerialized()]
        private static readonly string filePath = Path.Combine(FormSettingsExtensions.GetFormSettingsFolderPath(false), My.Resources.Resources.ElledexRecorderSettingsXml);

        /// <summary>
        /// These defaults are also what LoadSettings returns whenever no usable file exists.
        /// </summary>
        public ElledexRecorderSettings()
        {
            SkipTime = 5.0d;
            HotKey = System.Windows.Forms.Keys.Q;
            ModKey = HotKeys.ModKey.WIN;
            Volume = 20;
            SonyFS85USBActive = false;
            JumpToStartAfterRecording = true;
        }

        public double SkipTime
        {
            get
            {
                return _SkipTime;
            }

            set
            {
                _SkipTime = value;
            }
        }

        public System.Windows.Forms.Keys HotKey
        {
            get
            {
                return _HotKey;
            }

            set
            {
                _HotKey = value;
            }
        }

        public HotKeys.ModKey ModKey
        {
            get
            {
                return _ModKey;
            }

            set
            {
                _ModKey = value;
            }
        }

        public int Volume
        {
            get
            {
                return _Volume;
            }

            set
            {
                _Volume = value;
            }
        }

        public bool SonyFS85USBActive
        {
            get
            {
                return _SonyFS85USBActive;
            }

            set
            {
                _SonyFS85USBActive = value;
            }
        }

        public bool JumpToStartAfterRecording
        {
            get
            {
                return _JumpToStartAfterRecording;
            }

            set
            {
                _JumpToStartAfterRecording = value;
            }
        }

        public static ElledexRecorderSettings LoadSettings()
        {
            {
                ElledexRecorderSettings r;
                try
                {
                    // A missing file is not an error; callers simply get the defaults.
                    if (File.Exists(filePath))
                        r = Serialization<ElledexRecorderSettings>.LoadFromFile(filePath);
                    else
                        r = new ElledexRecorderSettings();
                }
                catch (Exception ex)
                {
                    // Any read or deserialization failure is recorded and cleared in the Visual
                    // Basic error state, then replaced by defaults, so callers never see it; the
                    // bad file stays on disk until the next Save overwrites it.
                    ProjectData.SetProjectError(ex);
                    r = new ElledexRecorderSettings();
                    ProjectData.ClearProjectError();
                }

                return r;
            }

        }

        public void Save()
        {
            {
                try
                {
                    Serialization<ElledexRecorderSettings>.SaveToFile(filePath, this);
                }
                catch (Exception ex)
                {
                    // A failed write is swallowed as well, so callers cannot tell whether the
                    // settings were stored.
                    ProjectData.SetProjectError(ex);
                    // Fehler beim Speichern
                    ProjectData.ClearProjectError();
                }
            }
        }
    }
}
