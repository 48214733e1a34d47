/*
 * Restores and persists the recorder form's settings and manages its global hot keys. Loading
 * reads the settings object into the ribbon items, the media player volume and the hot key
 * registrations, and LoadFormSettings runs afterwards even if that fails. Saving calls
 * SaveFormSettings, copies the player volume back, then writes the settings. The GlobalHotKey
 * setter moves the ReceiveHotKey subscription from the old hot key object to the new one.
 * SetCurrentHotKeySelection reads settings, so settings must be loaded first.
 */
using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.XtraBars.Ribbon;
using Elledex.Core;

namespace Elledex.Forms
{
    public partial class ElledexRecorderForm : RibbonForm
    {
        private void LadeFormSettings()
        {
            try
            {
                // Any exception here is swallowed and skips the remaining assignments; for
                // example, a null GlobalHotKey fails in SetCurrentHotKeySelection, so the Sony
                // button's Down state is never set.
                try
                {
                    settings = ElledexRecorderSettings.LoadSettings();

                    BarEditItemHotKey.EditValue = settings.HotKey;
                    BarEditItemModKey.EditValue = settings.ModKey;

                    SetSkipTime();
                    BarCheckItemJumpToStartAfterRecord.Checked = settings.JumpToStartAfterRecording;
                    AxWindowsMediaPlayer1.settings.volume = settings.Volume;

                    SetCurrentHotKeySelection(settings.SonyFS85USBActive);
                    BarButtonItemActivateSonyFS85USB.Down = settings.SonyFS85USBActive;
                }
                catch (Exception)
                {
                }
            }
            finally
            {
                this.LoadFormSettings();
            }
        }

        private void SpeichereFormSettings()
        {
            try
            {
                // If SaveFormSettings throws, the volume is not copied, but settings.Save below
                // still runs because it sits outside the try.
                this.SaveFormSettings();
                settings.Volume = AxWindowsMediaPlayer1.settings.volume;
            }
            catch (Exception)
            {
            }

            settings.Save();
        }

        /// <summary>
        /// Example with a working area from 0 to 1920 wide: X 1800 and width 300 gives X 1620. The
        /// left and top checks run last and compare the original point, not the already moved one.
        /// </summary>
        public static Point GetNewPosition(Point oldPoint, Size formSize)
        {
            Rectangle workingArea;
            Point newPoint;

            workingArea = Screen.GetWorkingArea(oldPoint);
            newPoint = oldPoint;

            if (oldPoint.X + formSize.Width > workingArea.Right)
            {
                newPoint = new Point(workingArea.Right - formSize.Width, newPoint.Y);
            }

            if (oldPoint.Y + formSize.Height > workingArea.Bottom)
            {
                newPoint = new Point(newPoint.X, workingArea.Bottom - formSize.Height);
            }

            if (oldPoint.X < workingArea.Left)
            {
                newPoint = new Point(workingArea.X, newPoint.Y);
            }

            if (oldPoint.Y < workingArea.Top)
            {
                newPoint = new Point(newPoint.X, workingArea.Y);
            }

            return newPoint;
        }

        private HotKeys GlobalHotKey
        {
            get
            {
                return _GlobalHotKey;
            }

            // The Synchronized attribute locks on the form instance, so concurrent assignments
            // cannot interleave the unsubscribe and the subscribe.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // A fresh delegate can unsubscribe the old one because delegates with the same
                // target and method compare equal.
                var handler = new HotKeys.HotKeyPressedEventHandler(ReceiveHotKey);
                var oldValue = _GlobalHotKey;
                if (oldValue != null)
                {
                    oldValue.HotKeyPressed -= handler;
                }

                _GlobalHotKey = value;
                var newValue = _GlobalHotKey;
                if (newValue != null)
                {
                    newValue.HotKeyPressed += handler;
                }
            }
        }

        /// <summary>
        /// Id 1 is removed and then registered again from the settings. When sonyfs85USB is true,
        /// ids 2 to 5 are neither removed nor added, so any earlier registrations stay in place.
        /// </summary>
        private void SetCurrentHotKeySelection(bool sonyfs85USB = false)
        {
            GlobalHotKey.RemoveHotKey("1");
            GlobalHotKey.AddHotKey(settings.HotKey, settings.ModKey, "1");

            if (!sonyfs85USB)
            {
                GlobalHotKey.RemoveHotKey("2");
                GlobalHotKey.RemoveHotKey("3");
                GlobalHotKey.RemoveHotKey("4");
                GlobalHotKey.RemoveHotKey("5");

                GlobalHotKey.AddHotKey(Keys.Right, HotKeys.ModKey.STRG, "2");
                GlobalHotKey.AddHotKey(Keys.Left, HotKeys.ModKey.STRG, "3");
                GlobalHotKey.AddHotKey(Keys.F10, HotKeys.ModKey.KEINE, "4");
                GlobalHotKey.AddHotKey(Keys.F11, HotKeys.ModKey.KEINE, "5");
            }
        }
    }
}
