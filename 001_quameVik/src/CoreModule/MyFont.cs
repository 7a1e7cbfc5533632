/*
 * Builds GDI+ fonts and keeps them in a dictionary keyed by family, size, bold and underline, so
 * identical requests return the same Font instance. The static constructor picks the default
 * family once and fills eight preset fonts, which the Default* getters hand out. Every CreateFont
 * overload funnels into the FontFamily overload, which is the only code that reads or writes the
 * cache. Family lookups by name go through FindFamily, which falls back to the default family and
 * then to the generic sans serif.
 */
using quameVik.CoreFoundation;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace quameVik.CoreModule
{
	public class MyFont
	{
		private static string _fontFamilyName;

		private static float _fontSize;

		private static Font _defaultFont;

		private static Font _titleFont;

		private static Font _toolTipFont;

		private static Font _buttonFont;

		private static Font _buttonSelectedFont;

		private static Font _cellFont;

		private static Font _cellToolTipFont;

		private static Font _cellProgressFont;

		/// <summary>
		/// Entries are never removed, so the fonts handed out by the cache are shared by every
		/// caller that asked for the same combination.
		/// </summary>
		private static Dictionary<string, Font> _fontCache;

		public static string DefaultFontFamily
		{
			get
			{
				// This enumerates the installed families on every read and compares names exactly,
				// unlike the case-insensitive match in FindFamily.
				if (FontFamily.Families.Any((FontFamily p) => p.Name == "微软雅黑"))
				{
					return "微软雅黑";
				}
				return "黑体";
			}
		}

		public static float DefaultFontSize
		{
			get
			{
				return 9f;
			}
		}

		public static Font DefaultFont
		{
			get
			{
				return _defaultFont;
			}
		}

		public static Font DefaultTitleFont
		{
			get
			{
				return _titleFont;
			}
		}

		public static Font DefaultFontToolTip
		{
			get
			{
				return _toolTipFont;
			}
		}

		public static Font DefaultFontButton
		{
			get
			{
				return _buttonFont;
			}
		}

		public static Font DefaultFontButtonSelected
		{
			get
			{
				return _buttonSelectedFont;
			}
		}

		public static Font DefaultFontCell
		{
			get
			{
				return _cellFont;
			}
		}

		public static Font DefaultFontCellToolTip
		{
			get
			{
				return _cellToolTipFont;
			}
		}

		public static Font DefaultFontCellProgress
		{
			get
			{
				return _cellProgressFont;
			}
		}

		static MyFont()
		{
			_fontFamilyName = DefaultFontFamily;
			_fontSize = 9f;
			_fontCache = new Dictionary<string, Font>();
			// new FontFamily in the string overload throws outside CreateFont's own catch. If it
			// throws here, the presets after the failing line stay null, and their getters return
			// null.
			try
			{
				_defaultFont = CreateFont(_fontFamilyName, _fontSize);
				_titleFont = CreateFont(_fontFamilyName, 20f);
				// With the size of 9 set above, this gives 8pt. The cell tooltip font gets 6pt and
				// the title font a fixed 20pt.
				_buttonFont = CreateFont(_fontFamilyName, _fontSize - 1f);
				// The arguments match the button font, so the cache returns the same instance for
				// both.
				_buttonSelectedFont = CreateFont(_fontFamilyName, _fontSize - 1f);
				_toolTipFont = CreateFont(_fontFamilyName, _fontSize - 2f);
				_cellFont = CreateFont(_fontFamilyName, _fontSize - 1f);
				_cellToolTipFont = CreateFont(_fontFamilyName, _fontSize - 3f);
				_cellProgressFont = CreateFont(_fontFamilyName, _fontSize - 2f);
			}
			catch (Exception ex)
			{
				Common.LogException(ex.ToString(), "MyFont");
			}
		}

		public static Font CreateFont(Font textFont, bool isUnderline = false, bool isBold = false)
		{
			// This overload takes underline before bold and passes them on in the order bold, then
			// underline. Italic and strikeout on textFont are dropped.
			return CreateFont(textFont.FontFamily, textFont.Size, isBold, isUnderline);
		}

		public static Font CreateFont(float fontSize, bool isBold = false, bool isUnderline = false)
		{
			return CreateFont(DefaultFontFamily, fontSize, isBold, isUnderline);
		}

		public static Font CreateFont(string fontName, float fontSize, bool isBold = false, bool isUnderline = false)
		{
			return CreateFont(new FontFamily(fontName), fontSize, isBold, isUnderline);
		}

		/// <summary>
		/// As above, also italic; when the named family is not installed, fallbackName is tried,
		/// then the default family.
		/// </summary>
		public static Font CreateFont(string fontName, float fontSize, bool isBold, bool isUnderline, bool isItalic, string fallbackName)
		{
			// Each missing or empty name falls through to the next candidate, so this never yields
			// null.
			FontFamily family = FindFamily(fontName) ?? FindFamily(fallbackName) ?? FindFamily(DefaultFontFamily) ?? FontFamily.GenericSansSerif;
			Font font = CreateFont(family, fontSize, isBold, isUnderline);
			if (!isItalic)
				return font;
			// The italic variant is built outside the cache, so every call with isItalic makes a
			// new Font.
			return new Font(font, font.Style | FontStyle.Italic);
		}

		/// <summary>
		/// The same size and style in another family: the named one, or the default family when
		/// the name is empty or not installed.
		/// </summary>
		public static Font ReplaceFont(Font font, string fontName)
		{
			if (font == null)
				return null;
			FontFamily family = FindFamily(fontName) ?? FindFamily(DefaultFontFamily) ?? FontFamily.GenericSansSerif;
			return CreateFont(family, font.Size, font.Bold, font.Underline);
		}

		private static FontFamily FindFamily(string name)
		{
			if (string.IsNullOrEmpty(name))
				return null;
			foreach (FontFamily family in FontFamily.Families)
			{
				// Matching ignores case, so "arial" finds "Arial".
				if (string.Equals(family.Name, name, StringComparison.OrdinalIgnoreCase))
					return family;
			}
			return null;
		}

		public static Font CreateFont(FontFamily fontFamily, float fontSize, bool isBold = false, bool isUnderline = false)
		{
			try
			{
				// For example, Arial at 9pt, bold and not underlined, gives the key "Arial_9_1_0".
				string key = $"{fontFamily.Name}_{fontSize}_{(isBold ? 1 : 0)}_{(isUnderline ? 1 : 0)}";
				Font font;
				if (_fontCache.TryGetValue(key, out font))
				{
					return font;
				}
				font = ((!isBold) ? new Font(fontFamily, fontSize, (!isUnderline) ? FontStyle.Regular : FontStyle.Underline) : new Font(fontFamily, fontSize, (!isUnderline) ? FontStyle.Bold : (FontStyle.Bold | FontStyle.Underline)));
				_fontCache[key] = font;
				return font;
			}
			catch (Exception ex)
			{
				Common.LogException(ex.ToString());
				// The fallback font is not cached, so a repeated failure returns a new 9pt sans
				// serif font each time.
				return new Font(FontFamily.GenericSansSerif, DefaultFontSize);
			}
		}
	}
}
