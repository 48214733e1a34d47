/*
 * Turns key presses from an input device into hotkey button events, which subscribers receive
 * through a lock-free event. CheckPressedKey records each key, tries the F10/F11/arrow mapping
 * first and falls back to CheckOther. It raises the event for any match, then stores the key in
 * lastKey so the next call can tell whether Control came just before.
 */
using System;
using System.Windows.Forms;
using PostSharp.Patterns.Diagnostics;

namespace Elledex.Forms;

public partial class ElledexRecorder
{
	internal partial class Devices
	{
		internal event DeviceButtonPressedEventHandler DeviceButtonPressed
		{
			[Log]
			add
			{
				// Combines the handler and swaps it in only if no other thread changed the field
				// meanwhile; otherwise it retries with the newer value.
				DeviceButtonPressedEventHandler current = DeviceButtonPressedEvent;
				DeviceButtonPressedEventHandler previous;
				do
				{
					previous = current;
					DeviceButtonPressedEventHandler changed = (DeviceButtonPressedEventHandler)Delegate.Combine(previous, value);
					current = global::System.Threading.Interlocked.CompareExchange(ref DeviceButtonPressedEvent, changed, previous);
				}
				while (current != previous);
			}
			[Log]
			remove
			{
				// Same compare-and-retry loop as add, using Delegate.Remove instead.
				DeviceButtonPressedEventHandler current = DeviceButtonPressedEvent;
				DeviceButtonPressedEventHandler previous;
				do
				{
					previous = current;
					DeviceButtonPressedEventHandler changed = (DeviceButtonPressedEventHandler)Delegate.Remove(previous, value);
					current = global::System.Threading.Interlocked.CompareExchange(ref DeviceButtonPressedEvent, changed, previous);
				}
				while (current != previous);
			}
		}

		[Log]
		internal void CheckPressedKey(Keys keya)
		{
			tmplist.Add(keya);
			// Both checkers take the keys by ref, so lastKey receives whatever value they leave in
			// keya.
			var hotkeybutton = CheckSonyFS85USB(ref keya, ref lastKey);
			if (hotkeybutton == HotkeyButton.None)
			{
				hotkeybutton = CheckOther(ref keya, ref lastKey);
			}
			if (hotkeybutton != HotkeyButton.None)
			{
				DeviceButtonPressedEvent?.Invoke(hotkeybutton);
				lastevent = hotkeybutton;
			}
			lastKey = keya;
		}

		[Log]
		private static HotkeyButton CheckSonyFS85USB(ref Keys currentkey, ref Keys lastkey)
		{
			// F10 and F11 always map, but arrows map only right after Control; for example,
			// Control then Left gives Rewind and sends Right.
			if (lastkey == Keys.ControlKey || currentkey == Keys.F10 || currentkey == Keys.F11)
			{
				if (currentkey == Keys.F10)
				{
					My.MyProject.Computer.Keyboard.SendKeys("%");
					return HotkeyButton.Play;
				}
				if (currentkey == Keys.F11)
				{
					return HotkeyButton.Pause;
				}
				if (currentkey == Keys.Left)
				{
					My.MyProject.Computer.Keyboard.SendKeys("{RIGHT}");
					return HotkeyButton.Rewind;
				}
				if (currentkey == Keys.Right)
				{
					My.MyProject.Computer.Keyboard.SendKeys("{LEFT}");
					return HotkeyButton.Forward;
				}
			}
			return HotkeyButton.None;
		}
	}
}
