/*
 * Parses the semicolon-separated key=value text written by the settings subclasses' ToString back
 * into a settings object, choosing the subclass from the ThemeFamily entry.
 */
using System;
using System.Drawing;

namespace C1.Win.C1Themes
{
	/// <summary>
	/// Base class for representation of various theme setting.
	/// </summary>
	public abstract class C1ThemeSettings
	{
		/// <summary>
		/// Gets theme family.
		/// </summary>
		public ThemeFamily ThemeFamily { get; internal set; }

		/// <summary>
		/// Returns null for empty input, a missing or non-numeric ThemeFamily, or a family other
		/// than Material and Office365.
		/// </summary>
		internal static C1ThemeSettings FromString(string str)
		{
			if (string.IsNullOrEmpty(str))
				return null;
			int tf = GetInt(str, "ThemeFamily");
			if (tf >= 0)
			{
				switch ((ThemeFamily)tf)
				{
					case ThemeFamily.Material:
						return new C1MaterialThemeSettings(str);
					case ThemeFamily.Office365:
						return new C1Office365ThemeSettings(str);
				}
			}
			return null;
		}

		/// <summary>
		/// Expects twelve digits, three each for A, R, G and B: 255000128255 gives A 255, R 0, G
		/// 128, B 255. A shorter value gives Color.Empty, and an unparsable triple becomes 0.
		/// </summary>
		internal static Color GetColor(string str, string node)
		{
			string s = ExtractValue(str, node);
			if (s.Length < 12)
				return Color.Empty;
			int a, r, g, b;
			int.TryParse(s.Substring(0, 3), out a);
			int.TryParse(s.Substring(3, 3), out r);
			int.TryParse(s.Substring(6, 3), out g);
			int.TryParse(s.Substring(9, 3), out b);
			return Color.FromArgb(a, r, g, b);
		}

		internal static int GetInt(string str, string node)
		{
			int value;
			if (int.TryParse(ExtractValue(str, node), out value))
				return value;
			return -1;
		}

		/// <summary>
		/// Matches the first occurrence of node anywhere in str, then returns the text between the
		/// next '=' and the following ';'.
		/// </summary>
		internal static string ExtractValue(string str, string node)
		{
			int i = str.IndexOf(node);
			if (i < 0)
				return string.Empty;
			int j = str.IndexOf("=", i) + 1;
			int k = str.IndexOf(";", j);
			if (k < 0)
				return string.Empty;
			return str.Substring(j, k - j);
		}
	}
}
