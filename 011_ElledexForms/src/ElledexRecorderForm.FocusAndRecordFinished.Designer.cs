using System;
using System.IO.Ports;
using System.Windows.Forms;
using AxWMPLib;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.Utils.Menu;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraLayout;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class ElledexRecorderForm : DevExpress.XtraBars.Ribbon.RibbonForm
    {
        private void AxWindowsMediaPlayer1_KeyDownEvent(object sender, AxWMPLib._WMPOCXEvents_KeyDownEvent e)
        {
            this.Focus();
        }

        private void AxWindowsMediaPlayer1_GotFocus(object sender, EventArgs e)
        {
            AxWindowsMediaPlayer1.Focus();
        }

        private void ElledexRecorderForm_Shown(object sender, EventArgs e)
        {
            AxWindowsMediaPlayer1.Focus();
            this.CheckOfflineModus();
        }

        private void BarButtonItemActivateSonyFS85USB_ItemClick(object sender, ItemClickEventArgs e)
        {
            settings.SonyFS85USBActive = BarButtonItemActivateSonyFS85USB.Down;
        }

        public delegate void RecordFinishedEventHandler(object sender, RecordFinishedEventArgs e);
        public class RecordFinishedEventArgs : EventArgs
        {
            public string FilePath { get; set; }
            public bool NewRecordFile { get; set; }
        }
    }
}
