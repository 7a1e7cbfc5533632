/*
 * Converts keys between Windows Forms Keys values, the KeyCode enumeration and a per-key number
 * stored as WinCode. The static constructor fills two dictionaries, byKeyCode and byName, with
 * KeyMapping records through AddKey, and the WinCode lookups read those records. GetKeyData goes
 * from a key to its WinCode, while GetKeyCodeFromValue and GetKeysFromValue scan the records the
 * other way. GetKeyCode and GetKeys are fixed switch tables between Keys and KeyCode, used as the
 * first or last step of those lookups. Keys with no mapping are reported through
 * Common.LogException and come back as 0, KeyCode.None or Keys.None.
 */
using quameVik.CoreFoundation;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Runtime.CompilerServices;

namespace quameVik.CoreModule
{
    /// <summary>
    /// All members are static and there is no instance state; the runtime runs the static
    /// constructor before the first static member is used, so the dictionaries are filled before
    /// any lookup reads them.
    /// </summary>
    public class InputCode
    {
		/// <summary>
		/// One row of the key table: several numeric codes for the same key, plus the name it was
		/// registered under and the KeyCode parsed from that name. The lookups in this class read
		/// only WinCode and Code.
		/// </summary>
		private class KeyMapping
		{
			/// <summary>
			/// Declared uint because the table's values go past the ushort range, e.g. 458756 for
			/// the KeyA row.
			/// </summary>
			public uint UsbCode;
			public ushort EvdevCode;
			public ushort XkbCode;
			/// <summary>
			/// Value returned by GetKeyData and searched by GetKeyCodeFromValue; many rows store 0
			/// here, so it is not unique across the table.
			/// </summary>
			public ushort WinCode;
			public ushort MacCode;
			/// <summary>
			/// The exact string passed to AddKey, which is also the key used in byName.
			/// </summary>
			public string Name;
			public KeyCode Code;
		}

		/// <summary>
		/// Keyed by the parsed enum value. When several AddKey calls parse to the same KeyCode, the
		/// last call's record replaces the earlier ones.
		/// </summary>
		static Dictionary<KeyCode, KeyMapping> byKeyCode;

		/// <summary>
		/// Keyed by the name string and holding the same record objects as byKeyCode; this is the
		/// collection GetKeyCodeFromValue enumerates.
		/// </summary>
		static Dictionary<string, KeyMapping> byName;

		/// <summary>
		/// Registers one table row. If the name does not parse as a KeyCode member, the row is
		/// dropped without any log and neither dictionary changes. Otherwise one new KeyMapping
		/// goes into both dictionaries.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		static void AddKey(uint usb, ushort evdev, ushort xkb, ushort win, ushort mac, string name)
		{
			KeyCode code = KeyCode.None;
			// Enum.TryParse is case-sensitive in this overload, so the name must match the
			// member's spelling exactly.
			if (!Enum.TryParse<KeyCode>(name, out code))
				return;
			KeyMapping mapping = new KeyMapping();
			mapping.UsbCode = usb;
			mapping.EvdevCode = evdev;
			mapping.XkbCode = xkb;
			mapping.WinCode = win;
			mapping.MacCode = mac;
			mapping.Name = name;
			mapping.Code = code;
			// Indexer assignment replaces an existing entry instead of throwing as Add would,
			// which is what lets the constructor list the same name more than once; the three
			// ControlLeft rows leave only the last one.
			byKeyCode[code] = mapping;
			byName[name] = mapping;
		}

		/// <summary>
		/// Two-step lookup: Keys to KeyCode through GetKeyCode, then KeyCode to WinCode. For Keys.A
		/// this gives KeyCode.KeyA and then 30 from the KeyA row. A key that GetKeyCode does not
		/// map becomes KeyCode.None, and the method returns 0. This includes a value carrying
		/// modifier flags, such as Keys.A | Keys.Shift.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static ushort GetKeyData(Keys key)
		{
			// Result when the key has no KeyCode.
			ushort data = 0;
			KeyCode code = GetKeyCode(key);
			// Keeps the None row's WinCode from being returned for an unmapped key, so the result
			// stays 0.
			if (code != KeyCode.None)
				data = GetKeyData(code);
			return data;
		}

		/// <summary>
		/// Returns 0 when the KeyCode has no row, which also covers names that AddKey dropped. Some
		/// surviving rows store WinCode 0 (BrowserBack, for example), so a 0 result by itself does
		/// not show whether a row existed.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static ushort GetKeyData(KeyCode key)
		{
			ushort data = 0;
			if (byKeyCode.ContainsKey(key))
				data = byKeyCode[key].WinCode;
			return data;
		}

		/// <summary>
		/// Reverse of GetKeyData: WinCode to KeyCode by scanning, then KeyCode to Keys with numpad
		/// keys kept as numpad keys. For 57419 the scan finds ArrowLeft and the result is
		/// Keys.Left. A value with no row gives KeyCode.None, which GetKeys has no case for, so it
		/// logs and returns Keys.None.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Keys GetKeysFromValue(ushort value)
		{
			return GetKeys(GetKeyCodeFromValue(value), true);
		}

		/// <summary>
		/// Uses a linear search over all records because neither dictionary is keyed by WinCode.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static KeyCode GetKeyCodeFromValue(ushort value)
		{
			KeyCode code = KeyCode.None;
			// The loop does not stop at the first hit, so when several records share a WinCode,
			// the one that comes last in byName's enumeration order is returned. For 0, which many
			// rows hold, the answer depends on that order.
			foreach (KeyMapping mapping in byName.Values)
			{
				if (mapping.WinCode == value)
					code = mapping.Code;
			}
			// Still KeyCode.None when nothing matched.
			return code;
		}

		/// <summary>
		/// Fixed table from Windows Forms Keys to KeyCode. Right-hand Shift, Control, Alt and
		/// Windows keys fold onto the left-hand codes, so which side was pressed is lost. The
		/// switch compares the whole Keys value, so a key code combined with modifier flags matches
		/// no case.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static KeyCode GetKeyCode(Keys key)
		{
			switch (key)
			{
				case Keys.Back:
					return KeyCode.Backspace;
				case Keys.Tab:
					return KeyCode.Tab;
				// Keys.Enter and Keys.Return are the same enum value, so both land here.
				case Keys.Enter:
					return KeyCode.Enter;
				case Keys.ShiftKey:
					return KeyCode.ShiftLeft;
				case Keys.ControlKey:
					return KeyCode.ControlLeft;
				case Keys.Menu:
					return KeyCode.AltLeft;
				case Keys.Pause:
					return KeyCode.Pause;
				// Keys.CapsLock is the same value as Keys.Capital, which GetKeys returns for
				// KeyCode.CapsLock, so the round trip is exact.
				case Keys.CapsLock:
					return KeyCode.CapsLock;
				case Keys.Escape:
					return KeyCode.Escape;
				case Keys.Space:
					return KeyCode.Space;
				// Keys.PageUp and Keys.PageDown equal Keys.Prior and Keys.Next, the values GetKeys
				// returns for these codes.
				case Keys.PageUp:
					return KeyCode.PageUp;
				case Keys.PageDown:
					return KeyCode.PageDown;
				case Keys.End:
					return KeyCode.End;
				case Keys.Home:
					return KeyCode.Home;
				case Keys.Left:
					return KeyCode.ArrowLeft;
				case Keys.Up:
					return KeyCode.ArrowUp;
				case Keys.Right:
					return KeyCode.ArrowRight;
				case Keys.Down:
					return KeyCode.ArrowDown;
				// Keys.PrintScreen equals Keys.Snapshot, which GetKeys returns for
				// KeyCode.PrintScreen.
				case Keys.PrintScreen:
					return KeyCode.PrintScreen;
				case Keys.Insert:
					return KeyCode.Insert;
				case Keys.Delete:
					return KeyCode.Delete;
				case Keys.Help:
					return KeyCode.Help;
				case Keys.D0:
					return KeyCode.Digit0;
				case Keys.D1:
					return KeyCode.Digit1;
				case Keys.D2:
					return KeyCode.Digit2;
				case Keys.D3:
					return KeyCode.Digit3;
				case Keys.D4:
					return KeyCode.Digit4;
				case Keys.D5:
					return KeyCode.Digit5;
				case Keys.D6:
					return KeyCode.Digit6;
				case Keys.D7:
					return KeyCode.Digit7;
				case Keys.D8:
					return KeyCode.Digit8;
				case Keys.D9:
					return KeyCode.Digit9;
				case Keys.A:
					return KeyCode.KeyA;
				case Keys.B:
					return KeyCode.KeyB;
				case Keys.C:
					return KeyCode.KeyC;
				case Keys.D:
					return KeyCode.KeyD;
				case Keys.E:
					return KeyCode.KeyE;
				case Keys.F:
					return KeyCode.KeyF;
				case Keys.G:
					return KeyCode.KeyG;
				case Keys.H:
					return KeyCode.KeyH;
				case Keys.I:
					return KeyCode.KeyI;
				case Keys.J:
					return KeyCode.KeyJ;
				case Keys.K:
					return KeyCode.KeyK;
				case Keys.L:
					return KeyCode.KeyL;
				case Keys.M:
					return KeyCode.KeyM;
				case Keys.N:
					return KeyCode.KeyN;
				case Keys.O:
					return KeyCode.KeyO;
				case Keys.P:
					return KeyCode.KeyP;
				case Keys.Q:
					return KeyCode.KeyQ;
				case Keys.R:
					return KeyCode.KeyR;
				case Keys.S:
					return KeyCode.KeyS;
				case Keys.T:
					return KeyCode.KeyT;
				case Keys.U:
					return KeyCode.KeyU;
				case Keys.V:
					return KeyCode.KeyV;
				case Keys.W:
					return KeyCode.KeyW;
				case Keys.X:
					return KeyCode.KeyX;
				case Keys.Y:
					return KeyCode.KeyY;
				case Keys.Z:
					return KeyCode.KeyZ;
				case Keys.LWin:
					return KeyCode.MetaLeft;
				// RWin gives MetaLeft, the same as LWin, and GetKeys turns MetaLeft back into
				// LWin, so a right Windows key comes back as the left one.
				case Keys.RWin:
					return KeyCode.MetaLeft;
				case Keys.Apps:
					return KeyCode.ContextMenu;
				case Keys.Sleep:
					return KeyCode.Sleep;
				case Keys.NumPad0:
					return KeyCode.Numpad0;
				case Keys.NumPad1:
					return KeyCode.Numpad1;
				case Keys.NumPad2:
					return KeyCode.Numpad2;
				case Keys.NumPad3:
					return KeyCode.Numpad3;
				case Keys.NumPad4:
					return KeyCode.Numpad4;
				case Keys.NumPad5:
					return KeyCode.Numpad5;
				case Keys.NumPad6:
					return KeyCode.Numpad6;
				case Keys.NumPad7:
					return KeyCode.Numpad7;
				case Keys.NumPad8:
					return KeyCode.Numpad8;
				case Keys.NumPad9:
					return KeyCode.Numpad9;
				case Keys.Multiply:
					return KeyCode.NumpadMultiply;
				case Keys.Add:
					return KeyCode.NumpadAdd;
				case Keys.Subtract:
					return KeyCode.NumpadSubtract;
				case Keys.Decimal:
					return KeyCode.NumpadDecimal;
				case Keys.Divide:
					return KeyCode.NumpadDivide;
				case Keys.F1:
					return KeyCode.F1;
				case Keys.F2:
					return KeyCode.F2;
				case Keys.F3:
					return KeyCode.F3;
				case Keys.F4:
					return KeyCode.F4;
				case Keys.F5:
					return KeyCode.F5;
				case Keys.F6:
					return KeyCode.F6;
				case Keys.F7:
					return KeyCode.F7;
				case Keys.F8:
					return KeyCode.F8;
				case Keys.F9:
					return KeyCode.F9;
				case Keys.F10:
					return KeyCode.F10;
				case Keys.F11:
					return KeyCode.F11;
				case Keys.F12:
					return KeyCode.F12;
				case Keys.F13:
					return KeyCode.F13;
				case Keys.F14:
					return KeyCode.F14;
				case Keys.F15:
					return KeyCode.F15;
				case Keys.F16:
					return KeyCode.F16;
				case Keys.F17:
					return KeyCode.F17;
				case Keys.F18:
					return KeyCode.F18;
				case Keys.F19:
					return KeyCode.F19;
				case Keys.F20:
					return KeyCode.F20;
				case Keys.F21:
					return KeyCode.F21;
				case Keys.F22:
					return KeyCode.F22;
				case Keys.F23:
					return KeyCode.F23;
				case Keys.F24:
					return KeyCode.F24;
				case Keys.NumLock:
					return KeyCode.NumLock;
				case Keys.Scroll:
					return KeyCode.ScrollLock;
				case Keys.LShiftKey:
					return KeyCode.ShiftLeft;
				// Both sides give ShiftLeft, and GetKeys then returns the generic ShiftKey rather
				// than LShiftKey or RShiftKey; Control and Alt below behave the same way.
				case Keys.RShiftKey:
					return KeyCode.ShiftLeft;
				case Keys.LControlKey:
					return KeyCode.ControlLeft;
				case Keys.RControlKey:
					return KeyCode.ControlLeft;
				case Keys.LMenu:
					return KeyCode.AltLeft;
				case Keys.RMenu:
					return KeyCode.AltLeft;
				case Keys.BrowserBack:
					return KeyCode.BrowserBack;
				case Keys.BrowserForward:
					return KeyCode.BrowserForward;
				case Keys.BrowserRefresh:
					return KeyCode.BrowserRefresh;
				case Keys.BrowserStop:
					return KeyCode.BrowserStop;
				case Keys.BrowserSearch:
					return KeyCode.BrowserSearch;
				case Keys.BrowserFavorites:
					return KeyCode.BrowserFavorites;
				case Keys.BrowserHome:
					return KeyCode.BrowserHome;
				case Keys.VolumeMute:
					return KeyCode.AudioVolumeMute;
				case Keys.VolumeDown:
					return KeyCode.AudioVolumeDown;
				case Keys.VolumeUp:
					return KeyCode.AudioVolumeUp;
				case Keys.MediaNextTrack:
					return KeyCode.MediaTrackNext;
				case Keys.MediaPreviousTrack:
					return KeyCode.MediaTrackPrevious;
				case Keys.MediaStop:
					return KeyCode.MediaStop;
				case Keys.MediaPlayPause:
					return KeyCode.MediaPlayPause;
				case Keys.LaunchMail:
					return KeyCode.LaunchMail;
				case Keys.SelectMedia:
					return KeyCode.MediaSelect;
				case Keys.LaunchApplication1:
					return KeyCode.LaunchApp1;
				case Keys.LaunchApplication2:
					return KeyCode.LaunchApp2;
				case Keys.OemSemicolon:
					return KeyCode.Semicolon;
				case Keys.Oemplus:
					return KeyCode.Equal;
				case Keys.Oemcomma:
					return KeyCode.Comma;
				case Keys.OemMinus:
					return KeyCode.Minus;
				case Keys.OemPeriod:
					return KeyCode.Period;
				case Keys.OemQuestion:
					return KeyCode.Slash;
				case Keys.Oemtilde:
					return KeyCode.Backquote;
				case Keys.OemOpenBrackets:
					return KeyCode.BracketLeft;
				case Keys.OemPipe:
					return KeyCode.Backslash;
				case Keys.OemCloseBrackets:
					return KeyCode.BracketRight;
				case Keys.OemQuotes:
					return KeyCode.Quote;
				// Keys.Alt is the modifier flag alone, with no key-code bits; it is treated as the
				// left Alt key.
				case Keys.Alt:
					return KeyCode.AltLeft;
				// Any Keys value without a case is reported and falls through to KeyCode.None,
				// which GetKeyData(Keys) then turns into 0.
				default:
					Common.LogException(string.Format("Not implement key code: {0}", key), "InputCode");
					break;
			}
			return KeyCode.None;
		}

		/// <summary>
		/// Fixed table from KeyCode back to Keys. keepNumpad only affects the numpad cases. When it
		/// is false, digits go to the top-row D0 to D9 keys, and Subtract, Decimal and Divide go to
		/// the minus, period and slash keys. Codes with no case, such as KeyCode.None, are logged
		/// and give Keys.None.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public static Keys GetKeys(KeyCode keyCode, bool keepNumpad = true)
		{
			switch (keyCode)
			{
				case KeyCode.Sleep:
					return Keys.Sleep;
				case KeyCode.Numpad0:
					// Example: Numpad3 gives Keys.NumPad3 by default and Keys.D3 when keepNumpad
					// is false.
					return keepNumpad ? Keys.NumPad0 : Keys.D0;
				case KeyCode.Numpad1:
					return keepNumpad ? Keys.NumPad1 : Keys.D1;
				case KeyCode.Numpad2:
					return keepNumpad ? Keys.NumPad2 : Keys.D2;
				case KeyCode.Numpad3:
					return keepNumpad ? Keys.NumPad3 : Keys.D3;
				case KeyCode.Numpad4:
					return keepNumpad ? Keys.NumPad4 : Keys.D4;
				case KeyCode.Numpad5:
					return keepNumpad ? Keys.NumPad5 : Keys.D5;
				case KeyCode.Numpad6:
					return keepNumpad ? Keys.NumPad6 : Keys.D6;
				case KeyCode.Numpad7:
					return keepNumpad ? Keys.NumPad7 : Keys.D7;
				case KeyCode.Numpad8:
					return keepNumpad ? Keys.NumPad8 : Keys.D8;
				case KeyCode.Numpad9:
					return keepNumpad ? Keys.NumPad9 : Keys.D9;
				case KeyCode.NumpadMultiply:
					// Both branches give the same value, so Multiply and Add ignore keepNumpad.
					return keepNumpad ? Keys.Multiply : Keys.Multiply;
				case KeyCode.NumpadAdd:
					return keepNumpad ? Keys.Add : Keys.Add;
				case KeyCode.NumpadSubtract:
					return keepNumpad ? Keys.Subtract : Keys.OemMinus;
				case KeyCode.NumpadDecimal:
					return keepNumpad ? Keys.Decimal : Keys.OemPeriod;
				case KeyCode.NumpadDivide:
					return keepNumpad ? Keys.Divide : Keys.OemQuestion;
				// Returns plain Enter whatever keepNumpad is, so after conversion NumpadEnter
				// looks the same as the main Enter key.
				case KeyCode.NumpadEnter:
					return Keys.Enter;
				case KeyCode.F1:
					return Keys.F1;
				case KeyCode.F2:
					return Keys.F2;
				case KeyCode.F3:
					return Keys.F3;
				case KeyCode.F4:
					return Keys.F4;
				case KeyCode.F5:
					return Keys.F5;
				case KeyCode.F6:
					return Keys.F6;
				case KeyCode.F7:
					return Keys.F7;
				case KeyCode.F8:
					return Keys.F8;
				case KeyCode.F9:
					return Keys.F9;
				case KeyCode.F10:
					return Keys.F10;
				case KeyCode.F11:
					return Keys.F11;
				case KeyCode.F12:
					return Keys.F12;
				case KeyCode.F13:
					return Keys.F13;
				case KeyCode.F14:
					return Keys.F14;
				case KeyCode.F15:
					return Keys.F15;
				case KeyCode.F16:
					return Keys.F16;
				case KeyCode.F17:
					return Keys.F17;
				case KeyCode.F18:
					return Keys.F18;
				case KeyCode.F19:
					return Keys.F19;
				case KeyCode.F20:
					return Keys.F20;
				case KeyCode.F21:
					return Keys.F21;
				case KeyCode.F22:
					return Keys.F22;
				case KeyCode.F23:
					return Keys.F23;
				case KeyCode.F24:
					return Keys.F24;
				case KeyCode.NumLock:
					return Keys.NumLock;
				case KeyCode.ScrollLock:
					return Keys.Scroll;
				// Only the left-hand codes have cases, and they return the generic ShiftKey,
				// ControlKey and Menu values. GetKeyCode maps those same values back to these
				// codes, so the generic keys round-trip.
				case KeyCode.ShiftLeft:
					return Keys.ShiftKey;
				case KeyCode.ControlLeft:
					return Keys.ControlKey;
				case KeyCode.AltLeft:
					return Keys.Menu;
				case KeyCode.MetaLeft:
					return Keys.LWin;
				case KeyCode.BrowserBack:
					return Keys.BrowserBack;
				case KeyCode.BrowserForward:
					return Keys.BrowserForward;
				case KeyCode.BrowserRefresh:
					return Keys.BrowserRefresh;
				case KeyCode.BrowserStop:
					return Keys.BrowserStop;
				case KeyCode.BrowserSearch:
					return Keys.BrowserSearch;
				case KeyCode.BrowserFavorites:
					return Keys.BrowserFavorites;
				case KeyCode.BrowserHome:
					return Keys.BrowserHome;
				case KeyCode.AudioVolumeMute:
					return Keys.VolumeMute;
				case KeyCode.AudioVolumeDown:
					return Keys.VolumeDown;
				case KeyCode.AudioVolumeUp:
					return Keys.VolumeUp;
				case KeyCode.MediaTrackNext:
					return Keys.MediaNextTrack;
				case KeyCode.MediaTrackPrevious:
					return Keys.MediaPreviousTrack;
				case KeyCode.MediaStop:
					return Keys.MediaStop;
				case KeyCode.MediaPlayPause:
					return Keys.MediaPlayPause;
				case KeyCode.MediaSelect:
					return Keys.SelectMedia;
				case KeyCode.LaunchMail:
					return Keys.LaunchMail;
				case KeyCode.LaunchApp1:
					return Keys.LaunchApplication1;
				case KeyCode.LaunchApp2:
					return Keys.LaunchApplication2;
				case KeyCode.Backquote:
					return Keys.Oemtilde;
				case KeyCode.Minus:
					return Keys.OemMinus;
				case KeyCode.Equal:
					return Keys.Oemplus;
				case KeyCode.BracketLeft:
					return Keys.OemOpenBrackets;
				case KeyCode.BracketRight:
					return Keys.OemCloseBrackets;
				case KeyCode.Backslash:
					return Keys.OemPipe;
				case KeyCode.Semicolon:
					return Keys.OemSemicolon;
				case KeyCode.Quote:
					return Keys.OemQuotes;
				case KeyCode.Comma:
					return Keys.Oemcomma;
				case KeyCode.Period:
					return Keys.OemPeriod;
				case KeyCode.Slash:
					return Keys.OemQuestion;
				case KeyCode.ContextMenu:
					return Keys.Apps;
				case KeyCode.Backspace:
					return Keys.Back;
				case KeyCode.Tab:
					return Keys.Tab;
				case KeyCode.Enter:
					return Keys.Enter;
				case KeyCode.Pause:
					return Keys.Pause;
				case KeyCode.CapsLock:
					return Keys.Capital;
				case KeyCode.Escape:
					return Keys.Escape;
				case KeyCode.Space:
					return Keys.Space;
				case KeyCode.PageUp:
					return Keys.Prior;
				case KeyCode.PageDown:
					return Keys.Next;
				case KeyCode.End:
					return Keys.End;
				case KeyCode.Home:
					return Keys.Home;
				case KeyCode.ArrowLeft:
					return Keys.Left;
				case KeyCode.ArrowUp:
					return Keys.Up;
				case KeyCode.ArrowRight:
					return Keys.Right;
				case KeyCode.ArrowDown:
					return Keys.Down;
				case KeyCode.PrintScreen:
					return Keys.Snapshot;
				case KeyCode.Insert:
					return Keys.Insert;
				case KeyCode.Delete:
					return Keys.Delete;
				case KeyCode.Help:
					return Keys.Help;
				case KeyCode.Digit0:
					return Keys.D0;
				case KeyCode.Digit1:
					return Keys.D1;
				case KeyCode.Digit2:
					return Keys.D2;
				case KeyCode.Digit3:
					return Keys.D3;
				case KeyCode.Digit4:
					return Keys.D4;
				case KeyCode.Digit5:
					return Keys.D5;
				case KeyCode.Digit6:
					return Keys.D6;
				case KeyCode.Digit7:
					return Keys.D7;
				case KeyCode.Digit8:
					return Keys.D8;
				case KeyCode.Digit9:
					return Keys.D9;
				case KeyCode.KeyA:
					return Keys.A;
				case KeyCode.KeyB:
					return Keys.B;
				case KeyCode.KeyC:
					return Keys.C;
				case KeyCode.KeyD:
					return Keys.D;
				case KeyCode.KeyE:
					return Keys.E;
				case KeyCode.KeyF:
					return Keys.F;
				case KeyCode.KeyG:
					return Keys.G;
				case KeyCode.KeyH:
					return Keys.H;
				case KeyCode.KeyI:
					return Keys.I;
				case KeyCode.KeyJ:
					return Keys.J;
				case KeyCode.KeyK:
					return Keys.K;
				case KeyCode.KeyL:
					return Keys.L;
				case KeyCode.KeyM:
					return Keys.M;
				case KeyCode.KeyN:
					return Keys.N;
				case KeyCode.KeyO:
					return Keys.O;
				case KeyCode.KeyP:
					return Keys.P;
				case KeyCode.KeyQ:
					return Keys.Q;
				case KeyCode.KeyR:
					return Keys.R;
				case KeyCode.KeyS:
					return Keys.S;
				case KeyCode.KeyT:
					return Keys.T;
				case KeyCode.KeyU:
					return Keys.U;
				case KeyCode.KeyV:
					return Keys.V;
				case KeyCode.KeyW:
					return Keys.W;
				case KeyCode.KeyX:
					return Keys.X;
				case KeyCode.KeyY:
					return Keys.Y;
				case KeyCode.KeyZ:
					return Keys.Z;
			}
			// Reached only when no case returned; every unmatched code, KeyCode.None included, is
			// logged before Keys.None is returned.
			Common.LogException(string.Format("Not implement key code: {0}", keyCode), "InputCode");
			return Keys.None;
		}

		/// <summary>
		/// Builds the table once. The dictionaries must exist before the first AddKey call, because
		/// AddKey writes into both. Call order matters: a later row with a name already seen
		/// replaces the earlier record. So the final rows for ControlLeft, ShiftLeft and AltLeft,
		/// with WinCode 29, 42 and 56, are the ones GetKeyData returns.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		static InputCode()
		{
			byKeyCode = new Dictionary<KeyCode, KeyMapping>();
			byName = new Dictionary<string, KeyMapping>();
			// The None rows also parse. The last of them stores WinCode 57438 for KeyCode.None,
			// which GetKeyData(Keys) never returns because it checks for None first.
			AddKey(0u, 0, 0, 0, 65535, "None");
			AddKey(16u, 0, 0, 0, 65535, "ShiftLeft");
			AddKey(17u, 0, 0, 0, 65535, "ControlLeft");
			AddKey(18u, 0, 0, 0, 63, "AltLeft");
			AddKey(19u, 0, 0, 0, 65535, "Pause");
			AddKey(20u, 0, 0, 0, 65535, "CapsLock");
			// KanaMode is listed here twice and again further down; only the last row, with
			// WinCode 112, is kept if KeyCode defines that name.
			AddKey(21u, 0, 0, 0, 65535, "KanaMode");
			AddKey(22u, 0, 0, 0, 65535, "KanaMode");
			AddKey(23u, 583, 591, 0, 65535, "Junja");
			// Both rows are replaced by the later NumpadAdd row with WinCode 78, so no record
			// keeps 57439 and GetKeyCodeFromValue(57439) returns None.
			AddKey(65666u, 142, 150, 57439, 65535, "NumpadAdd");
			AddKey(65667u, 143, 151, 57443, 65535, "NumpadAdd");
			// From this row on, the first argument increases from row to row.
			AddKey(458752u, 0, 0, 0, 65535, "None");
			// These Pause and ScrollLock rows are also replaced later; Pause ends with WinCode 69
			// and ScrollLock with 70.
			AddKey(458753u, 0, 0, 255, 65535, "Pause");
			AddKey(458754u, 0, 0, 252, 65535, "ScrollLock");
			AddKey(458755u, 0, 0, 0, 65535, "None");
			AddKey(458756u, 30, 38, 30, 0, "KeyA");
			AddKey(458757u, 48, 56, 48, 11, "KeyB");
			AddKey(458758u, 46, 54, 46, 8, "KeyC");
			AddKey(458759u, 32, 40, 32, 2, "KeyD");
			AddKey(458760u, 18, 26, 18, 14, "KeyE");
			AddKey(458761u, 33, 41, 33, 3, "KeyF");
			AddKey(458762u, 34, 42, 34, 5, "KeyG");
			AddKey(458763u, 35, 43, 35, 4, "KeyH");
			AddKey(458764u, 23, 31, 23, 34, "KeyI");
			AddKey(458765u, 36, 44, 36, 38, "KeyJ");
			AddKey(458766u, 37, 45, 37, 40, "KeyK");
			AddKey(458767u, 38, 46, 38, 37, "KeyL");
			AddKey(458768u, 50, 58, 50, 46, "KeyM");
			AddKey(458769u, 49, 57, 49, 45, "KeyN");
			AddKey(458770u, 24, 32, 24, 31, "KeyO");
			AddKey(458771u, 25, 33, 25, 35, "KeyP");
			AddKey(458772u, 16, 24, 16, 12, "KeyQ");
			AddKey(458773u, 19, 27, 19, 15, "KeyR");
			AddKey(458774u, 31, 39, 31, 1, "KeyS");
			AddKey(458775u, 20, 28, 20, 17, "KeyT");
			AddKey(458776u, 22, 30, 22, 32, "KeyU");
			AddKey(458777u, 47, 55, 47, 9, "KeyV");
			AddKey(458778u, 17, 25, 17, 13, "KeyW");
			AddKey(458779u, 45, 53, 45, 7, "KeyX");
			AddKey(458780u, 21, 29, 21, 16, "KeyY");
			AddKey(458781u, 44, 52, 44, 6, "KeyZ");
			AddKey(458782u, 2, 10, 2, 18, "Digit1");
			AddKey(458783u, 3, 11, 3, 19, "Digit2");
			AddKey(458784u, 4, 12, 4, 20, "Digit3");
			AddKey(458785u, 5, 13, 5, 21, "Digit4");
			AddKey(458786u, 6, 14, 6, 23, "Digit5");
			AddKey(458787u, 7, 15, 7, 22, "Digit6");
			AddKey(458788u, 8, 16, 8, 26, "Digit7");
			AddKey(458789u, 9, 17, 9, 28, "Digit8");
			AddKey(458790u, 10, 18, 10, 25, "Digit9");
			AddKey(458791u, 11, 19, 11, 29, "Digit0");
			AddKey(458792u, 28, 36, 28, 36, "Enter");
			AddKey(458793u, 1, 9, 1, 53, "Escape");
			AddKey(458794u, 14, 22, 14, 51, "Backspace");
			AddKey(458795u, 15, 23, 15, 48, "Tab");
			AddKey(458796u, 57, 65, 57, 49, "Space");
			AddKey(458797u, 12, 20, 12, 27, "Minus");
			AddKey(458798u, 13, 21, 13, 24, "Equal");
			AddKey(458799u, 26, 34, 26, 33, "BracketLeft");
			AddKey(458800u, 27, 35, 27, 30, "BracketRight");
			AddKey(458801u, 43, 51, 43, 42, "Backslash");
			AddKey(458802u, 0, 0, 0, 65535, "IntlHash");
			AddKey(458803u, 39, 47, 39, 41, "Semicolon");
			AddKey(458804u, 40, 48, 40, 39, "Quote");
			AddKey(458805u, 41, 49, 41, 50, "Backquote");
			AddKey(458806u, 51, 59, 51, 43, "Comma");
			AddKey(458807u, 52, 60, 52, 47, "Period");
			AddKey(458808u, 53, 61, 53, 44, "Slash");
			// Replaces the earlier CapsLock row, leaving WinCode 58.
			AddKey(458809u, 58, 66, 58, 57, "CapsLock");
			AddKey(458810u, 59, 67, 59, 122, "F1");
			AddKey(458811u, 60, 68, 60, 120, "F2");
			AddKey(458812u, 61, 69, 61, 99, "F3");
			AddKey(458813u, 62, 70, 62, 118, "F4");
			AddKey(458814u, 63, 71, 63, 96, "F5");
			AddKey(458815u, 64, 72, 64, 97, "F6");
			AddKey(458816u, 65, 73, 65, 98, "F7");
			AddKey(458817u, 66, 74, 66, 100, "F8");
			AddKey(458818u, 67, 75, 67, 101, "F9");
			AddKey(458819u, 68, 76, 68, 109, "F10");
			AddKey(458820u, 87, 95, 87, 103, "F11");
			AddKey(458821u, 88, 96, 88, 111, "F12");
			AddKey(458822u, 99, 107, 57399, 65535, "PrintScreen");
			AddKey(458823u, 70, 78, 70, 65535, "ScrollLock");
			AddKey(458824u, 119, 127, 69, 65535, "Pause");
			AddKey(458825u, 110, 118, 57426, 114, "Insert");
			AddKey(458826u, 102, 110, 57415, 115, "Home");
			AddKey(458827u, 104, 112, 57417, 116, "PageUp");
			AddKey(458828u, 111, 119, 57427, 117, "Delete");
			AddKey(458829u, 107, 115, 57423, 119, "End");
			AddKey(458830u, 109, 117, 57425, 121, "PageDown");
			// GetKeysFromValue(57421) finds this row and returns Keys.Right.
			AddKey(458831u, 106, 114, 57421, 124, "ArrowRight");
			AddKey(458832u, 105, 113, 57419, 123, "ArrowLeft");
			AddKey(458833u, 108, 116, 57424, 125, "ArrowDown");
			AddKey(458834u, 103, 111, 57416, 126, "ArrowUp");
			AddKey(458835u, 69, 77, 57413, 71, "NumLock");
			AddKey(458836u, 98, 106, 57397, 75, "NumpadDivide");
			AddKey(458837u, 55, 63, 55, 67, "NumpadMultiply");
			AddKey(458838u, 74, 82, 74, 78, "NumpadSubtract");
			AddKey(458839u, 78, 86, 78, 69, "NumpadAdd");
			// NumpadEnter has its own WinCode, 57372, but GetKeys maps it to Enter. So
			// GetKeysFromValue(57372) and GetKeysFromValue(28) both give Keys.Enter.
			AddKey(458840u, 96, 104, 57372, 76, "NumpadEnter");
			AddKey(458841u, 79, 87, 79, 83, "Numpad1");
			AddKey(458842u, 80, 88, 80, 84, "Numpad2");
			AddKey(458843u, 81, 89, 81, 85, "Numpad3");
			AddKey(458844u, 75, 83, 75, 86, "Numpad4");
			AddKey(458845u, 76, 84, 76, 87, "Numpad5");
			AddKey(458846u, 77, 85, 77, 88, "Numpad6");
			AddKey(458847u, 71, 79, 71, 89, "Numpad7");
			AddKey(458848u, 72, 80, 72, 91, "Numpad8");
			AddKey(458849u, 73, 81, 73, 92, "Numpad9");
			// GetKeysFromValue(82) finds Numpad0 and returns Keys.NumPad0, because that method
			// always keeps numpad keys.
			AddKey(458850u, 82, 90, 82, 82, "Numpad0");
			AddKey(458851u, 83, 91, 83, 65, "NumpadDecimal");
			AddKey(458852u, 86, 94, 86, 10, "IntlBackslash");
			AddKey(458853u, 127, 135, 57437, 110, "ContextMenu");
			AddKey(458854u, 116, 124, 57438, 65535, "None");
			AddKey(458855u, 117, 125, 89, 81, "NumpadEqual");
			AddKey(458856u, 183, 191, 100, 105, "F13");
			AddKey(458857u, 184, 192, 101, 107, "F14");
			AddKey(458858u, 185, 193, 102, 113, "F15");
			AddKey(458859u, 186, 194, 103, 106, "F16");
			AddKey(458860u, 187, 195, 104, 64, "F17");
			AddKey(458861u, 188, 196, 105, 79, "F18");
			AddKey(458862u, 189, 197, 106, 80, "F19");
			AddKey(458863u, 190, 198, 107, 90, "F20");
			AddKey(458864u, 191, 199, 108, 65535, "F21");
			AddKey(458865u, 192, 200, 109, 65535, "F22");
			AddKey(458866u, 193, 201, 110, 65535, "F23");
			AddKey(458867u, 194, 202, 118, 65535, "F24");
			AddKey(458868u, 134, 142, 0, 65535, "LaunchApplication1");
			AddKey(458869u, 138, 146, 57403, 65535, "NumpadBackspace");
			AddKey(458871u, 132, 140, 0, 65535, "Undo");
			AddKey(458873u, 129, 137, 0, 65535, "Key.Cut");
			AddKey(458874u, 131, 139, 57352, 65535, "Copy");
			AddKey(458875u, 137, 145, 57367, 65535, "Paste");
			// Mute, Up and Down each appear twice, and the second set wins.
			// GetKeyData(Keys.VolumeMute) therefore returns 57376, and the volume-up and
			// volume-down keys return 57392 and 57390.
			AddKey(458876u, 133, 141, 57368, 65535, "AudioVolumeMute");
			AddKey(458877u, 135, 143, 57354, 65535, "AudioVolumeUp");
			AddKey(458878u, 136, 144, 0, 65535, "AudioVolumeDown");
			AddKey(458879u, 113, 121, 57376, 74, "AudioVolumeMute");
			AddKey(458880u, 115, 123, 57392, 72, "AudioVolumeUp");
			AddKey(458881u, 114, 122, 57390, 73, "AudioVolumeDown");
			AddKey(458885u, 121, 129, 126, 95, "NumpadComma");
			AddKey(458887u, 89, 97, 115, 94, "IntlRo");
			AddKey(458888u, 93, 101, 112, 104, "KanaMode");
			AddKey(458889u, 124, 132, 125, 93, "IntlYen");
			AddKey(458890u, 92, 100, 121, 65535, "Convert");
			AddKey(458891u, 94, 102, 123, 65535, "NonConvert");
			AddKey(458896u, 122, 130, 114, 65535, "Lang2");
			AddKey(458897u, 123, 131, 113, 65535, "Lang1");
			AddKey(458898u, 90, 98, 120, 65535, "Lang4");
			AddKey(458899u, 91, 99, 119, 65535, "Lang3");
			// Replaces the earlier NumpadComma row, so the stored WinCode for that name becomes 0.
			AddKey(458900u, 85, 93, 0, 65535, "NumpadComma");
			AddKey(458907u, 0, 0, 0, 65535, "NumpadParenLeft");
			AddKey(458915u, 0, 0, 0, 65535, "NumpadParenRight");
			AddKey(458934u, 179, 187, 0, 65535, "ControlLeft");
			AddKey(458935u, 180, 188, 0, 65535, "ShiftLeft");
			AddKey(458939u, 0, 0, 0, 65535, "MetaRight");
			// These rows store WinCode 0, so GetKeyData(Keys.BrowserBack) returns 0, the same as
			// for an unmapped key.
			AddKey(458960u, 0, 0, 0, 65535, "BrowserBack");
			AddKey(458961u, 0, 0, 0, 65535, "BrowserForward");
			AddKey(458962u, 0, 0, 0, 65535, "BrowserRefresh");
			AddKey(458963u, 0, 0, 0, 65535, "BrowserStop");
			AddKey(458964u, 0, 0, 0, 65535, "BrowserSearch");
			AddKey(458968u, 0, 0, 0, 65535, "BrowserFavorites");
			AddKey(458969u, 0, 0, 0, 65535, "BrowserHome");
			// These are the last rows for ControlLeft, ShiftLeft and AltLeft, so they are the ones
			// kept. GetKeyData(Keys.RControlKey) returns 29 because GetKeyCode folds it onto
			// ControlLeft.
			AddKey(458976u, 29, 37, 29, 59, "ControlLeft");
			AddKey(458977u, 42, 50, 42, 56, "ShiftLeft");
			AddKey(458978u, 56, 64, 56, 58, "AltLeft");
			AddKey(458979u, 125, 133, 57435, 55, "MetaLeft");
			// GetKeyCode never produces the right-hand codes and GetKeys has no case for them. So
			// GetKeysFromValue(57373) ends with a log entry and Keys.None whether or not this row
			// was stored.
			AddKey(458980u, 97, 105, 57373, 62, "ControlRight");
			AddKey(458981u, 54, 62, 54, 60, "ShiftRight");
			AddKey(458982u, 100, 108, 57400, 61, "AltRight");
			// GetKeyData(Keys.RWin) returns 57435 from the MetaLeft row, not 57436 from this one,
			// because GetKeyCode maps RWin to MetaLeft.
			AddKey(458983u, 126, 134, 57436, 54, "MetaRight");
		}
    }
}
