using System.Drawing;

namespace C1.Win.C1Themes
{
	/// <summary>
	/// Represents settings of the C1Office365Theme.
	/// </summary>
	public class C1Office365ThemeSettings : C1ThemeSettings
	{
		/// <summary>
		/// Initializes new instance of the <see cref="C1Office365ThemeSettings" /> class.
		/// </summary>
		public C1Office365ThemeSettings()
		{
			ThemeFamily = ThemeFamily.Office365;
		}

		/// <summary>
		/// Reads the three colours by property name from the "Name=value;" text that ToString
		/// writes.
		/// </summary>
		internal C1Office365ThemeSettings(string str)
			: this()
		{
			AccentColor = GetColor(str, "AccentColor");
			Background = GetColor(str, "Background");
			ForeColor = GetColor(str, "ForeColor");
		}

		/// <summary>
		/// Gets or sets accent color.
		/// </summary>
		public Color AccentColor { get; set; }

		/// <summary>
		/// Gets or sets background color.
		/// </summary>
		public Color Background { get; set; }

		/// <summary>
		/// Gets or sets foreground color.
		/// </summary>
		public Color ForeColor { get; set; }

		/// <summary>
		/// Determines whether the specified object is equal to the current object.
		/// </summary>
		/// <param name="obj">The object to compare with the current object.</param>
		/// <returns></returns>
		public override bool Equals(object obj)
		{
			C1Office365ThemeSettings cmp = obj as C1Office365ThemeSettings;
			if (cmp == null)
				return false;
			// Only the three colours are compared; ThemeFamily is fixed by the constructor.
			return AccentColor == cmp.AccentColor && Background == cmp.Background && ForeColor == cmp.ForeColor;
		}

		/// <summary>
		/// Serves as a hash function for a particular type. 
		/// </summary>
		/// <returns></returns>
		public override int GetHashCode()
		{
			return base.GetHashCode();
		}

		/// <summary>
		/// Converts settings to its equivalent string representation.
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			// Uses the same three-digits-per-channel A, R, G, B layout as the Material settings,
			// so GetColor can read it back. An opaque white background becomes
			// "Background=255255255255;". The family number comes first because FromString reads
			// it to pick the settings class.
			return "ThemeFamily=" + ((int)ThemeFamily) + ";"
				+ "AccentColor=" + AccentColor.A.ToString("000") + AccentColor.R.ToString("000") + AccentColor.G.ToString("000") + AccentColor.B.ToString("000") + ";"
				+ "Background=" + Background.A.ToString("000") + Background.R.ToString("000") + Background.G.ToString("000") + Background.B.ToString("000") + ";"
				+ "ForeColor=" + ForeColor.A.ToString("000") + ForeColor.R.ToString("000") + ForeColor.G.ToString("000") + ForeColor.B.ToString("000") + ";";
		}
	}
}
