using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace Elledex.Core
{
    /// <summary>Asks the user for one line of text (a file name, a view's name, mail addresses).</summary>
    public static class Inputbox
    {
        /// <summary>
        /// Visual Basic's input box with the default text filled in; "" when cancelled. Its text is
        /// one line, which every caller asks for (multiLine false).
        /// </summary>
        public static string Prompt(string text, string title, string defaultValue, IWin32Window owner, bool multiLine = false) =>
            Interaction.InputBox(text, title, defaultValue);
    }
}
