/*
 * Reads and writes the editable colors of builtin Material and Office365 themes, and classifies a
 * theme by probing for known property groups under BaseThemeProperties. GetSettings copies the
 * base colors into a settings object. ApplySettings writes them back and derives the rest of each
 * palette. Material shades come from ControlPaint and Lighten. Office365 shades are computed in
 * HSL space through RgbToHsl and HslToRgb, using a light or dark mode chosen from the background's
 * lightness and reused for the accent and foreground groups.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1Themes
{
	/// <summary>
	/// Theme extensions.
	/// </summary>
	public static class C1ThemeExtension
	{
		/// <summary>
		/// These are the property groups whose presence marks a theme's family; the same prefixes
		/// address every color property read and written below.
		/// </summary>
		private const string _material = "BaseThemeProperties\\Material";
		private const string _office2016 = "BaseThemeProperties\\Office2016";
		private const string _office365 = "BaseThemeProperties\\Office365";
		/// <summary>
		/// Builtin theme names listed here are reported as ThemeFamily.None, so no settings are
		/// read from or applied to them.
		/// </summary>
		private static List<string> _excludeThemes = new List<string> { "Office365DarkGray" };

		internal static ThemeFamily GetThemeFamily(this C1Theme theme)
		{
			// A null theme throws here instead of returning None, so callers must check first, as
			// GetSettings and ApplySettings do.
			if (theme == null)
				throw new NullReferenceException();
			if (!theme.IsBuiltinTheme() || _excludeThemes.Contains(theme.Name))
				return ThemeFamily.None;
			// The probes run in this order, so a theme carrying more than one group is classified
			// by the first match.
			if (theme.Children.GetItemByPath(_material) != null)
				return ThemeFamily.Material;
			if (theme.Children.GetItemByPath(_office2016) != null)
				return ThemeFamily.Office2016;
			if (theme.Children.GetItemByPath(_office365) != null)
				return ThemeFamily.Office365;
			// This is the fallback for builtin themes without a marker group: the first enum
			// value, in the order Enum.GetValues returns them, whose name appears inside the theme
			// name wins.
			foreach (ThemeFamily tf in Enum.GetValues(typeof(ThemeFamily)))
			{
				if (theme.Name.Contains(tf.ToString()))
					return tf;
			}
			return ThemeFamily.None;
		}

		internal static bool IsBuiltinTheme(this C1Theme theme)
		{
			return C1ThemeController.BuiltinThemes.Contains(theme.Name);
		}

		/// <summary>
		/// Gets theme settings.
		/// </summary>
		/// <param name="theme"><see cref="C1Theme"/> object.</param>
		/// <returns></returns>
		public static C1ThemeSettings GetSettings(this C1Theme theme)
		{
			if (theme == null)
				return null;
			C1ThemeSettings result = null;
			ThemeFamily tf = theme.GetThemeFamily();
			// Only Material and Office365 produce settings; any other family, including Office2016
			// and None, yields null.
			switch (tf)
			{
				case ThemeFamily.Material:
					result = new C1MaterialThemeSettings {
						PrimaryColor = theme.GetColor(_material + "\\" + "Primary"),
						SecondaryColor = theme.GetColor(_material + "\\" + "Secondary")
					};
					break;
				case ThemeFamily.Office365:
					result = new C1Office365ThemeSettings {
						AccentColor = theme.GetColor(_office365 + "\\" + "AccentColor"),
						Background = theme.GetColor(_office365 + "\\" + "Background"),
						ForeColor = theme.GetColor(_office365 + "\\" + "ForeColor")
					};
					break;
			}
			return result;
		}

		/// <summary>
		/// Applies settings.
		/// </summary>
		/// <param name="theme"><see cref="C1Theme"/> object.</param>
		/// <param name="settings"><see cref="C1ThemeSettings"/> object.</param>
		/// <returns></returns>
		public static bool ApplySettings(this C1Theme theme, C1ThemeSettings settings)
		{
			if (theme == null || settings == null)
				return false;
			bool result = false;
			ThemeFamily tf = theme.GetThemeFamily();
			switch (tf)
			{
				case ThemeFamily.Material:
					C1MaterialThemeSettings mtsettings = settings as C1MaterialThemeSettings;
					// Settings of another type leave result false instead of throwing.
					if (mtsettings != null)
					{
						// Seven primary shades are derived from one color. Lighten with 0.05 keeps
						// 5% of each channel's distance to 255, so R=100 gives
						// 255-155*0.05=247.25, stored as 247, and PrimaryLight3 ends up near
						// white.
						Color c = mtsettings.PrimaryColor;
						(theme.Children[_material + "\\" + "Primary"] as C1.Win.C1Themes.ColorProp).Value = c;
						(theme.Children[_material + "\\" + "PrimaryLight"] as C1.Win.C1Themes.ColorProp).Value = ControlPaint.Light(c);
						(theme.Children[_material + "\\" + "PrimaryLight2"] as C1.Win.C1Themes.ColorProp).Value = ControlPaint.Light(c, 0.75f);
						(theme.Children[_material + "\\" + "PrimaryLight3"] as C1.Win.C1Themes.ColorProp).Value = Lighten(c, 0.05f);
						(theme.Children[_material + "\\" + "PrimaryDark"] as C1.Win.C1Themes.ColorProp).Value = ControlPaint.Dark(c, 0.05f);
						(theme.Children[_material + "\\" + "PrimaryDark2"] as C1.Win.C1Themes.ColorProp).Value = ControlPaint.Dark(c, 0.25f);
						(theme.Children[_material + "\\" + "PrimaryDark3"] as C1.Win.C1Themes.ColorProp).Value = ControlPaint.Dark(c);
						// The secondary color gets only a base, one light and one dark shade.
						c = mtsettings.SecondaryColor;
						(theme.Children[_material + "\\" + "Secondary"] as C1.Win.C1Themes.ColorProp).Value = c;
						(theme.Children[_material + "\\" + "SecondaryLight"] as C1.Win.C1Themes.ColorProp).Value = ControlPaint.Light(c);
						(theme.Children[_material + "\\" + "SecondaryDark"] as C1.Win.C1Themes.ColorProp).Value = ControlPaint.Dark(c, 0.05F);
						result = true;
					}
					break;
				case ThemeFamily.Office365:
					C1Office365ThemeSettings o365settings = settings as C1Office365ThemeSettings;
					try
					{
						// The builtin copy supplies the default colors. Each group below is
						// rewritten only when the supplied color differs from that default;
						// otherwise the group keeps its current values.
						C1Theme builtin = C1ThemeController.GetThemeByName(theme.Name, true);
						// The break inside the try leaves the switch, so the method returns false.
						if (o365settings == null)
						{
							result = false;
							break;
						}
						float hue = 0, saturation = 0, lum = 0, delta = 0;
						bool isWhite = true;
						Color bc = o365settings.Background,
							  defbc = builtin.GetColor(_office365 + "\\" + "Background");
						// The background lightness picks light mode (isWhite, lum >= 0.5) or dark
						// mode. That flag also steers the accent and foreground formulas, so the
						// background must be converted first.
						C1ThemeExtension.RgbToHsl(bc, ref hue, ref saturation, ref lum);
						if (lum < 0.5)
							isWhite = false;
						delta = 0;
						// delta is chosen so that lum+50*delta lands on 0.5. For lum 0.9, delta is
						// -0.008, BackgroundDark gets lightness 0.5 and BackgroundTertiaryAlt gets
						// 0.9-22*0.008=0.724. At exactly 0.5 the target becomes 0.3. Dark
						// backgrounds step upward toward 0.5 the same way.
						if (isWhite)
						{
							if (lum > 0.5)
								delta = -(lum - 0.5f) / 50;
							else
								delta = -(lum - 0.3f) / 50;
						}
						if (!isWhite)
							delta = (0.5f - lum) / 50;
						if (bc != defbc) // dirty 
						{
							// background
							(theme.Children[_office365 + "\\" + "Background"] as C1.Win.C1Themes.ColorProp).Value = bc;
							(theme.Children[_office365 + "\\" + "BackgroundDark"] as C1.Win.C1Themes.ColorProp).Value = HslToRgb(hue, saturation, lum + 50 * delta, bc.A);
							(theme.Children[_office365 + "\\" + "BackgroundTertiaryAlt"] as C1.Win.C1Themes.ColorProp).Value = 
								isWhite ? HslToRgb(hue, saturation, lum + 22 * delta, bc.A) : HslToRgb(hue, saturation, lum + 30 * delta, bc.A);
							(theme.Children[_office365 + "\\" + "BackgroundQuaternaryAlt"] as C1.Win.C1Themes.ColorProp).Value = 
								isWhite ? HslToRgb(hue, saturation, lum + 12 * delta, bc.A) : HslToRgb(hue, saturation, lum + 24 * delta, bc.A);
							(theme.Children[_office365 + "\\" + "BackgroundSecondaryAlt"] as C1.Win.C1Themes.ColorProp).Value = 
								isWhite ? HslToRgb(hue, saturation, lum + 9 * delta, bc.A) : HslToRgb(hue, saturation, lum + 21 * delta, bc.A);
							(theme.Children[_office365 + "\\" + "BackgroundLight"] as C1.Win.C1Themes.ColorProp).Value = 
								isWhite ? HslToRgb(hue, saturation, lum + 8 * delta, bc.A) : HslToRgb(hue, saturation, lum + 19 * delta, bc.A);
							(theme.Children[_office365 + "\\" + "BackgroundLighter"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 6 * delta, bc.A) : HslToRgb(hue, saturation, lum + 17 * delta, bc.A);
							(theme.Children[_office365 + "\\" + "BackgroundLighterAlt"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 4 * delta, bc.A) : HslToRgb(hue, saturation, lum + 14 * delta, bc.A);
							(theme.Children[_office365 + "\\" + "BackgroundLightLight"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 2 * delta, bc.A) : HslToRgb(hue, saturation, lum + 11 * delta, bc.A);
						}
						// accent 
						Color ec = o365settings.AccentColor,
							 defec = builtin.GetColor(_office365 + "\\" + "AccentColor");
						// hue, saturation and lum are reused, so this call overwrites the
						// background values; the background group must already be written by this
						// point.
						RgbToHsl(ec, ref hue, ref saturation, ref lum);
						// deltaWhite and deltaSat are the room left to full lightness and full
						// saturation. Light-mode shades move a fraction of that room, which keeps
						// results at or below 1. For example, lum 0.4 gives deltaWhite 0.6 and an
						// AccentLight lightness of 0.4+0.6*0.72=0.832.
						float deltaWhite = 1 - lum,
							  deltaSat = 1 - saturation;
						if (ec != defec) // dirty 
						{
							(theme.Children[_office365 + "\\" + "AccentColor"] as C1.Win.C1Themes.ColorProp).Value = ec;
							(theme.Children[_office365 + "\\" + "AccentSecondary"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, 0.58f * saturation, lum + deltaWhite * 0.12f, ec.A) : HslToRgb(hue, 0.7f * saturation, 0.93f * lum, ec.A);
							(theme.Children[_office365 + "\\" + "AccentTertiary"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation + 0.58f * deltaSat, lum + deltaWhite * 0.19f, ec.A) : HslToRgb(hue, 0.6f * saturation, 0.87f * lum, ec.A);
							(theme.Children[_office365 + "\\" + "AccentTertiaryAlt"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, 0.58f * saturation, lum + deltaWhite * 0.34f, ec.A) : HslToRgb(hue, 0.6f * saturation, 0.725f * lum, ec.A);
							(theme.Children[_office365 + "\\" + "AccentLight"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, 0.83f * saturation, lum + deltaWhite * 0.72f, ec.A) : HslToRgb(hue, saturation, 0.6f * lum, ec.A);
							(theme.Children[_office365 + "\\" + "AccentLighter"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, 0.83f * saturation, lum + deltaWhite * 0.82f, ec.A) : HslToRgb(hue, saturation, 0.52f * lum, ec.A);
							(theme.Children[_office365 + "\\" + "AccentLighterAlt"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, 1, lum + deltaWhite * 0.95f, ec.A) : HslToRgb(hue, 0.7f * saturation, 0.36f, ec.A);
							(theme.Children[_office365 + "\\" + "AccentDarkAlt"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, 0.9f * lum, ec.A) : HslToRgb(hue, saturation, lum + deltaWhite * 0.32f, ec.A);
							(theme.Children[_office365 + "\\" + "AccentDark"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, 0.78f * lum, ec.A) : HslToRgb(hue, saturation, lum + deltaWhite * 0.5f, ec.A);
							(theme.Children[_office365 + "\\" + "AccentDarker"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation + deltaSat * 0.375f, 0.63f * lum, ec.A) : HslToRgb(hue, 1, lum + deltaWhite * 0.8f, ec.A);
							(theme.Children[_office365 + "\\" + "AccentDarkDark"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation + deltaSat * 0.375f, 0.56f * lum, ec.A) : HslToRgb(hue, 1, lum + deltaWhite * 0.9f, ec.A);
						}

						// foreground
						Color fc = o365settings.ForeColor,
							  deffc = builtin.GetColor(_office365 + "\\" + "ForeColor");
						RgbToHsl(fc, ref hue, ref saturation, ref lum);
						// Foreground steps are scaled so that the largest multiplier reaches a
						// fixed end: lum+72*delta=0.92 in light mode and lum+80*delta=0.2 in dark
						// mode. A foreground already beyond that bound keeps delta 0, so its
						// stepped shades equal the foreground itself.
						delta = 0;
						if (isWhite && lum < 0.92)
							delta = (0.92f - lum) / 72;
						if (!isWhite && lum > 0.2)
							delta = -(lum - 0.2f) / 80;
						if (fc != deffc)
						{
							(theme.Children[_office365 + "\\" + "ForeColor"] as C1.Win.C1Themes.ColorProp).Value = fc;
							(theme.Children[_office365 + "\\" + "ForeColorDark"] as C1.Win.C1Themes.ColorProp).Value = isWhite ? HslToRgb(hue, saturation, 0.65f * lum, fc.A) : 
								HslToRgb(hue, saturation, 0.98f, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorAlt"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 19 * delta, fc.A) : HslToRgb(hue, saturation, lum + 12 * delta, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorAltDarker"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 15 * delta, fc.A) : HslToRgb(hue, saturation, lum + 8 * delta, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorSecondary"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 35 * delta, fc.A) : HslToRgb(hue, saturation, lum + 22 * delta, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorSecondaryAlt"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 49 * delta, fc.A) : HslToRgb(hue, saturation, lum + 31 * delta, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorSecondaryLight"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 44 * delta, fc.A) : HslToRgb(hue, saturation, lum + 16 * delta, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorTertiaryAlt"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 64 * delta, fc.A) : HslToRgb(hue, saturation, lum + 36 * delta, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorTertiary"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 58 * delta, fc.A) : HslToRgb(hue, saturation, lum + 61 * delta, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorLight"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 68 * delta, fc.A) : HslToRgb(hue, saturation, lum + 65 * delta, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorLighter"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? HslToRgb(hue, saturation, lum + 72 * delta, fc.A) : HslToRgb(hue, saturation, lum + 80 * delta, fc.A);
							(theme.Children[_office365 + "\\" + "ForeColorBlack"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? Color.Black : Color.White;
							(theme.Children[_office365 + "\\" + "ForeColorWhite"] as C1.Win.C1Themes.ColorProp).Value =
								isWhite ? Color.White : Color.Black;
						}
						// Any exception thrown while reading or writing the Office365 colors is
						// swallowed and reported as false.
						result = true;
					}
					catch
					{
						result = false;
					}
					break;
			}
			return result;
		}
		/// <summary>
		/// A negative amount scales every channel by its absolute value, moving it toward black. A
		/// non-negative amount moves each channel toward 255, keeping only amount times its
		/// distance. Alpha is preserved.
		/// </summary>
		private static Color Lighten(Color c, float amount)
		{
			float R = c.R,
				  G = c.G,
				  B = c.B;
			if (amount < 0)
			{
				float mul = -1 * amount;
				R *= mul;
				G *= mul;
				B *= mul;
			}
			else
			{
				R = 255 - (255 - R) * amount;
				G = 255 - (255 - G) * amount;
				B = 255 - (255 - B) * amount;
			}
			return Color.FromArgb(c.A, (int)R, (int)G, (int)B);
		}

		/// <summary>
		/// Produces hue in degrees from 0 up to 360, and saturation and lum from 0 to 1. For
		/// (255,128,0), the largest channel is 255 at index 0 and the smallest is 0, giving lum
		/// 255/510=0.5, delta 255, saturation 1 and hue 60*128/255≈30.1.
		/// </summary>
		private static void RgbToHsl(Color color, ref float hue, ref float saturation, ref float lum)
		{
			// The seeds -1 and 300 lie outside 0..255, so the red channel always initializes both
			// extremes and index.
			int index = -1,
				c = -1,
				max = 300,
				R = color.R,
				G = color.G,
				B = color.B;
			// After these calls c holds the largest channel, max holds the smallest, and index
			// names the first channel holding the largest.
			MinMax(R, 0, ref c, ref max, ref index);
			MinMax(G, 1, ref c, ref max, ref index);
			MinMax(B, 2, ref c, ref max, ref index);
			lum = (c + max) / 510f;
			int delta = c - max;
			// Gray colors have no hue. Returning here also avoids a zero divisor when lum is 0 or
			// 1.
			if (delta == 0)
			{
				hue = 0;
				saturation = 0;
				return;
			}
			saturation = delta / (255 * (1 - Math.Abs(2 * lum - 1)));
			// h
			switch (index)
			{
				// When red is largest, hue falls between -60 and 60, so negative results are
				// wrapped by adding 360.
				case 0:
					hue = 60f * (G - B) / delta;
					if (G < B)
						hue += 360;
					break;
				case 1:
					hue = 60f * (B - R) / delta + 120;
					break;
				case 2:
					hue = 60f * (R - G) / delta + 240;
					break;
			}
		}

		/// <summary>
		/// Updates the running extremes for one channel. Because the test is strict, a tie with the
		/// current largest keeps the earlier index.
		/// </summary>
		private static void MinMax(int c, int i, ref int min, ref int max, ref int index)
		{
			if (c < max)
				max = c;
			if (c > min)
			{
				min = c;
				index = i;
			}
		}

		/// <summary>
		/// This reverses RgbToHsl: q and p bound the channel range, and each channel samples GetRgb
		/// at the hue shifted by a third of a turn. Channels are truncated, not rounded, after
		/// scaling by 255.
		/// </summary>
		private static Color HslToRgb(float hue, float sat, float lum, int alpha)
		{
			float q = lum < 0.5f ? lum * (1 + sat) : lum + sat - lum * sat,
				  p = 2 * lum - q;
			float h = hue / 360;
			int r = (int)(GetRgb(p, q, h + 1f / 3f) * 255);
			int g = (int)(GetRgb(p, q, h) * 255);
			int b = (int)(GetRgb(p, q, h - 1f / 3f) * 255);
			return Color.FromArgb(alpha, r, g, b);
		}

		/// <summary>
		/// A piecewise linear ramp over one hue turn: it rises from p to q over the first sixth,
		/// holds q until one half, falls back to p by two thirds, then stays at p. The single wrap
		/// assumes h lies within one turn of the 0..1 range.
		/// </summary>
		private static float GetRgb(float p, float q, float h)
		{
			if (h < 0)
				h += 1;
			if (h > 1)
				h -= 1;
			if (h < 1.0 / 6.0)
				return p + ((q - p) * 6 * h);
			if (h < 0.5)
				return q;
			if (h < 2.0 / 3.0)
				return p + ((q - p) * 6 * (2f / 3f - h));
			return p;
		}
	}
}
