using System.Windows.Forms;

namespace Elledex.Forms
{
    /// <summary>The cast the screens call on a control's parent (PGK's Cast on objects, for controls).</summary>
    internal static class ControlCastExtension
    {
        /// <summary>The control as T; throws where it isn't one.</summary>
        public static T Cast<T>(this Control control) => (T)(object)control;
    }
}
