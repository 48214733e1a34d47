using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace Elledex.Forms
{
    /// <summary>
    /// The recorder's hot keys: each id stands for a key with a modifier; a key press that fits one
    /// raises HotKeyPressed with its id. Keys are caught from the application's message loop while
    /// its windows have the focus.
    /// </summary>
    public class HotKeys : IMessageFilter, IDisposable
    {
        public enum ModKey { KEINE = 0, ALT = 1, STRG = 2, SHIFT = 4, WIN = 8 }

        public delegate void HotKeyPressedEventHandler(string hotKeyID, string text);

        public event HotKeyPressedEventHandler HotKeyPressed;

        private const int WM_KEYDOWN = 0x100;
        private const int WM_SYSKEYDOWN = 0x104;
        private readonly Dictionary<string, Tuple<Keys, ModKey>> keys = new Dictionary<string, Tuple<Keys, ModKey>>();
        private readonly Form owner;

        public HotKeys(Form owner)
        {
            this.owner = owner;
            Application.AddMessageFilter(this);
        }

        public void AddHotKey(Keys key, ModKey modKey, string hotKeyID) => keys[hotKeyID] = Tuple.Create(key, modKey);

        public void RemoveHotKey(string hotKeyID) => keys.Remove(hotKeyID);

        /// <summary>The modifier's value for its name, KEINE for an unknown name.</summary>
        public static int GetModKeyID(string name) => Enum.TryParse(name, true, out ModKey m) ? (int)m : (int)ModKey.KEINE;

        /// <summary>The key's value for its name, Keys.None for an unknown name.</summary>
        public static int GetHotkeyID(string name) => Enum.TryParse(name, true, out Keys k) ? (int)k : (int)Keys.None;

        /// <summary>The modifiers held now.</summary>
        private static ModKey CurrentModKey()
        {
            var m = ModKey.KEINE;
            if ((Control.ModifierKeys & Keys.Alt) != 0) m |= ModKey.ALT;
            if ((Control.ModifierKeys & Keys.Control) != 0) m |= ModKey.STRG;
            if ((Control.ModifierKeys & Keys.Shift) != 0) m |= ModKey.SHIFT;
            return m;
        }

        /// <summary>Raises HotKeyPressed for the id whose key and modifier fit, and returns whether one did.</summary>
        public bool OnKey(Keys key, ModKey modKey)
        {
            foreach (var pair in keys)
            {
                if (pair.Value.Item1 == key && pair.Value.Item2 == modKey)
                {
                    HotKeyPressed?.Invoke(pair.Key, modKey == ModKey.KEINE ? key.ToString() : modKey + "+" + key);
                    return true;
                }
            }
            return false;
        }

        public bool PreFilterMessage(ref Message m)
        {
            if (m.Msg != WM_KEYDOWN && m.Msg != WM_SYSKEYDOWN || owner.IsDisposed)
                return false;
            return OnKey((Keys)(m.WParam.ToInt64() & 0xFFFF), CurrentModKey());
        }

        public void Dispose() => Application.RemoveMessageFilter(this);
    }
}
