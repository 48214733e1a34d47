/*
 * Routes global hot-key notifications into the recorder form. ID "1" restores the window and
 * brings it forward, IDs "2" to "5" pass Right, Left, F10 and F11 to
 * ElledexRecorder.CheckPressedKey, and errors go to Common.ShowError. Loading the form runs
 * Initialize before focusing it.
 */
namespace Elledex.Forms;

using DevExpress.XtraBars.Ribbon;
using Elledex.Core;
using System;
using System.Windows.Forms;

public partial class ElledexRecorderForm : RibbonForm
{
    private void ReceiveHotKey(string hotKeyID, string text)
    {
        try
        {
            // IDs are compared as strings, and an unmatched ID does nothing.
            if (hotKeyID == "1")
            {
                if (WindowState == FormWindowState.Minimized)
                    WindowState = FormWindowState.Normal;

                // Setting TopMost on and then off raises the window above others without leaving
                // it pinned on top.
                TopMost = true;
                TopMost = false;
                Show();
                Activate();
            }
            else if (hotKeyID == "2")
                ElledexRecorder.CheckPressedKey(Keys.Right);
            else if (hotKeyID == "3")
                ElledexRecorder.CheckPressedKey(Keys.Left);
            else if (hotKeyID == "4")
                ElledexRecorder.CheckPressedKey(Keys.F10);
            else if (hotKeyID == "5")
                ElledexRecorder.CheckPressedKey(Keys.F11);
        }
        catch (Exception ex)
        {
            Common.ShowError(ex, true, "");
        }
    }

    private void ElledexRecorderForm_GotFocus(object sender, EventArgs e)
    {
    }

    private void ElledexRecorderForm_KeyDown(object sender, KeyEventArgs e)
    {
    }

    private void ElledexRecorderForm_Load(object sender, EventArgs e)
    {
        Initialize();
        Focus();
    }
}
