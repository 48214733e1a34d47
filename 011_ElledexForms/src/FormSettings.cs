/*
 * Holds a form's screen position, client-area size and window state in a plain object; each
 * property reads and writes its private field directly, with no validation.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Elledex.Contracts;
using Thinktecture;

namespace Elledex.Forms
{
    /// <summary>
    /// Marking the class serializable lets runtime formatters store and restore the three private
    /// fields.
    /// </summary>
    [Serializable]
    public class FormSettings
    {
        private Point _Location;
        private Size _ClientSize;
        private FormWindowState _WindowsState;

        public FormSettings() : base()
        {

        }

        public Point Location
        {
            get { return _Location; }
            set { _Location = value; }
        }

        public Size ClientSize
        {
            get { return _ClientSize; }
            set { _ClientSize = value; }
        }

        public FormWindowState WindowsState
        {
            get { return _WindowsState; }
            set { _WindowsState = value; }
        }
    }
}
