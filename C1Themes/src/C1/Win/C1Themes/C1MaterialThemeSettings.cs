using System.Drawing;

namespace C1.Win.C1Themes
{
	/// <summary>
	/// Represents settings of the C1MaterialTheme.
	/// </summary>
	public class C1MaterialThemeSettings : C1ThemeSettings
	{
		/// <summary>
		/// Initializes new instance of the <see cref="C1MaterialThemeSettings" /> class.
		/// </summary>
		public C1MaterialThemeSettings()
		{
			ThemeFamily = ThemeFamily.Material;
		}

		/// <summary>
		/// Reads each colour by property name from the "Name=value;" text that ToString writes.
		/// </summary>
		internal C1MaterialThemeSettings(string str)
			: this()
		{
			PrimaryColor = GetColor(str, "PrimaryColor");
			SecondaryColor = GetColor(str, "SecondaryColor");
		}

		/// <summary>
		/// Gets or sets primary color.
		/// </summary>
		public Color PrimaryColor { get; set; }

		/// <summary>
		/// Gets or sets secondary color.
		/// </summary>
		public Color SecondaryColor { get; set; }

		/// <summary>
		/// Determines whether the specified object is equal to the current object.
		/// </summary>
		/// <param name="obj">The object to compare with the current object.</param>
		/// <returns></returns>
		public override bool Equals(object obj)
		{
			C1MaterialThemeSettings cmp = obj as C1MaterialThemeSettings;
			if (cmp == null)
				return false;
			// Only the two colours are compared; ThemeFamily is fixed by the constructor, so it
			// matches for every instance of this type.
			return PrimaryColor == cmp.PrimaryColor && SecondaryColor == cmp.SecondaryColor;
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
			// Each channel is written as exactly three digits in A, R, G, B order, which is the
			// fixed 12-character layout GetColor expects. Opaque red becomes "255255000000".
			// ThemeFamily is written as its integer value because FromString switches on that
			// number.
			return "ThemeFamily=" + ((int)ThemeFamily) + ";"
				+ "PrimaryColor=" + PrimaryColor.A.ToString("000") + PrimaryColor.R.ToString("000") + PrimaryColor.G.ToString("000") + PrimaryColor.B.ToString("000") + ";"
				+ "SecondaryColor=" + SecondaryColor.A.ToString("000") + SecondaryColor.R.ToString("000") + SecondaryColor.G.ToString("000") + SecondaryColor.B.ToString("000") + ";";
		}
	}
}
