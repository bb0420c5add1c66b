using System;
using System.Collections.Generic;
using System.IO;
using System.Globalization;
using System.Windows.Forms;

namespace C1.Win.C1Themes
{
	/// <summary>
	/// A set of methods and properties that specifies where the theme is located so that the theme can be loaded at some point.
	/// The C1ThemeLocator is returned by the <see cref="C1ThemeController.GetThemeLocator()"/> method and the 
	/// <see cref="IC1ThemeLocatorSupport.ThemeLocator"/> property.
	/// </summary>
	public class C1ThemeLocator
	{
		/// <summary>
		/// Holds either "builtin:Name", "folder:Name" or a bare name, and is parsed again on every
		/// access.
		/// </summary>
		private string _themeFileName = string.Empty;

		/// <summary>
		/// Creates an instance of the <see cref="C1ThemeLocator"/> class.
		/// </summary>
		/// <param name="themeLocator">The themeLocator to create C1ThemeLocator from.</param>
		public C1ThemeLocator(string themeLocator)
		{
			_themeFileName = themeLocator;
		}

		/// <summary>
		/// Creates an instance of the <see cref="C1ThemeLocator"/> class.
		/// </summary>
		/// <param name="locationType">Type of the location.</param>
		/// <param name="themeName">Name of the theme.</param>
		public C1ThemeLocator(LocationType locationType, string themeName)
		{
			// Any other location type, including Empty, leaves the string empty.
			switch (locationType)
			{
				case LocationType.Builtin:
					_themeFileName = string.Format("{0}:{1}", BUILTIN, themeName);
					break;
				case LocationType.ThemesFolder:
					_themeFileName = string.Format("{0}:{1}", FOLDER, themeName);
					break;
			}
		}

		/// <summary>
		/// Returns a <see cref="C1ThemeLocator"/> instance as if it is a string.
		/// </summary>
		/// <returns>For the builtin themes the string returned will have just the name of the theme.
		/// For all the other themes, the fully qualified path to the theme file is returned.</returns>
		public override string ToString()
		{
			return _themeFileName;
		}

		/// <summary>
		/// Converts <see cref="C1ThemeLocator" /> to <see cref="String" />.
		/// </summary>
		/// <param name="tl"><see cref="C1ThemeLocator" /> instance.</param>
		/// <returns>
		/// Conversion result.
		/// </returns>
		public static implicit operator string(C1ThemeLocator tl)
		{
			// tl must not be null, because the call on it throws.
			return tl.ToString();
		}

		/// <summary>
		/// Converts <see cref="String" /> to <see cref="C1ThemeLocator" />.
		/// </summary>
		/// <param name="s"><see cref="String" /> instance.</param>
		/// <returns>
		/// Conversion result.
		/// </returns>
		public static implicit operator C1ThemeLocator(string s)
		{
			return new C1ThemeLocator(s);
		}

		#region public properties
		/// <summary>
		///  The name of the theme.
		/// </summary>
		public string ThemeName
		{
			get
			{
				LocationType lt;
				return GetThemeName(out lt);
			}
		}

		/// <summary>
		/// Where the theme is stored.  This can be builtin themes or new themes in the themes folder.
		/// </summary>
		public LocationType Location
		{
			get
			{
				LocationType lt;
				GetThemeName(out lt);
				return lt;
			}
		}
		#endregion public properties

		#region public methods

		/// <summary>
		/// Parses out the name of the theme and the theme location.
		/// </summary>
		/// <param name="locationType">Returns the type of theme location.</param>
		/// <returns>The name of the theme.</returns>
		public string GetThemeName(out LocationType locationType)
		{
			// Parsing rules: no colon means Builtin with the whole string as the name. A leading
			// colon means Builtin with the rest. A "folder" prefix in any case means ThemesFolder.
			// Any other prefix means Builtin with the text after the first colon. For example,
			// "Folder:Blue" gives ThemesFolder and "Blue".
			if (string.IsNullOrEmpty(_themeFileName)) { locationType = LocationType.Empty; return string.Empty; }

			if (_themeFileName.StartsWith(BUILTIN, true, CultureInfo.InvariantCulture))
				locationType = LocationType.Builtin;
			// Only the first colon splits, so "folder:a:b" gives the name "a:b".
			int i = _themeFileName.IndexOf(':');

			if (i < 0) { locationType = LocationType.Builtin; return _themeFileName; }
			if (i == 0) { locationType = LocationType.Builtin; return _themeFileName.Substring(1); }
			if (_themeFileName.Substring(0, i).ToLowerInvariant() == FOLDER)
			{
				locationType = LocationType.ThemesFolder;
				return _themeFileName.Substring(i + 1);
			}
			locationType = LocationType.Builtin;
			return _themeFileName.Substring(i + 1);
		}

		
		/// <summary>
		/// Gets the theme identified by this locator.
		/// </summary>
		/// <returns>The <see cref="C1Theme"/> in the <see cref="C1ThemeLocator"/>.</returns>
		public C1Theme GetTheme()
		{
			// Every failure, including load errors, returns null. A folder theme is found by a
			// case-sensitive comparison with each file's theme name, and the first match in
			// GetThemeFiles order is loaded into a new C1Theme.
			try
			{
				LocationType lt;
				string name = GetThemeName(out lt);
				switch (lt)
				{
					case LocationType.Empty:
						return null;
					case LocationType.Builtin:
						return C1ThemeController.GetThemeByName(name, false);
					case LocationType.ThemesFolder:
						foreach (string file in GetThemeFiles())
							if (name == C1Theme.GetThemeName(file))
							{
								C1Theme t = new C1Theme();
								t.Load(file);
								return t;
							}
						return null;
					default:
						return null;
				}
			}
			catch 
			{
				return null;
			}
		}
		#endregion public methods

		#region static methods for all available themes
		/// <summary>
		/// The LocationType enumeration specifies the location of the theme and whether the theme is loaded from the builtin location or the Themes folder.
		/// </summary>
		public enum LocationType
		{
			/// <summary>
			/// Nothing is specified where the theme is stored.
			/// </summary>
			Empty,
			/// <summary>
			/// Location is the builtin themes within the dll.
			/// </summary>
			Builtin,
			/// <summary>
			/// Location is the Themes folder that contains the additional themes to the builtin themes.
			/// </summary>
			ThemesFolder,
		}

		/// <summary>
		/// Resolved against the executable's directory. Path.Combine uses an absolute value as it
		/// stands.
		/// </summary>
		private static string _folder = "Themes";
		private const string BUILTIN = "builtin";
		private const string FOLDER = "folder";

		/// <summary>
		/// Specifies the folder where the additional themes are located that are available for use with the C1Themes.
		/// </summary>
		public static string ThemesFolder
		{
			get { return _folder; }
			set { _folder = value; }
		}

		/// <summary>
		/// Returns a list of the themes available in the specified location.
		/// </summary>
		/// <param name="location">The location of the themes</param>
		/// <returns>List of theme names.</returns>
		public static List<string> GetAvailableThemes(LocationType location)
		{
			// Returns an empty list rather than null on failure. A failure part-way through keeps
			// the names already added.
			List<string> themeNames = new List<string>();
			try
			{
				switch(location)
				{
					case LocationType.Builtin:
						themeNames.AddRange(C1ThemeController.GetThemes());
						break;
					case LocationType.ThemesFolder:
						foreach (string file in GetThemeFiles())
							themeNames.Add(C1Theme.GetThemeName(file));
						break;
					case LocationType.Empty:
						//nothing to do
						break;
				}
			}
			catch 
			{
			}
			return themeNames;
		}

		/// <summary>
		/// Returns a string array of the .c1theme and .c1themez files located in the Themes folder.
		/// </summary>
		/// <returns>String array containing the paths to all the theme files located in the Themes folder.</returns>
		private static string[] GetThemeFiles()
		{
			try
			{
				// The folder is searched recursively, listing .c1theme files before .c1themez. A
				// missing folder or any IO error gives an empty array.
				string folder = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), _folder);
				if (Directory.Exists(folder))
				{
					var sl = new List<string>();
					sl.AddRange(Directory.GetFiles(folder, "*.c1theme", SearchOption.AllDirectories));
					sl.AddRange(Directory.GetFiles(folder, "*.c1themez", SearchOption.AllDirectories));
					return sl.ToArray();
				}
				return new string[0];
			}
			catch
			{
				return new string[0];
			}
		}
		#endregion static methods for all available themes
	}
}
