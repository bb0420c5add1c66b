using System;

namespace C1.Win.C1Themes
{
	/// <summary>
	/// Contains information about the version of the themes supported by theme file.
	/// </summary>
	public class C1ThemeVersion
	{
		#region ** fields
		/// <summary>
		/// With the parameterless constructor both fields stay null, and ToString needs both to be
		/// set.
		/// </summary>
		private Version _formatVersion;
		private Version _assemblyVersion;

		#endregion

		#region ** object model

		/// <summary>
		/// Initializes a new instance of the <see cref="C1ThemeVersion"/> class.
		/// </summary>
		public C1ThemeVersion()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="C1ThemeVersion"/> class.
		/// </summary>
		/// <param name="formatVersion">String representation of the format version.</param>
		/// <param name="assemblyVersion">String representation of the assembly version.</param>
		public C1ThemeVersion(string formatVersion, string assemblyVersion)
		{
			// Each string must be a System.Version with two to four numeric parts, such as
			// "1.2.3"; otherwise the constructor throws.
			this._formatVersion = new Version(formatVersion);
			this._assemblyVersion = new Version(assemblyVersion);
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="C1ThemeVersion"/> class.
		/// </summary>
		/// <param name="formatVersion">Format version.</param>
		/// <param name="assemblyVersion">Assembly version.</param>
		public C1ThemeVersion(Version formatVersion, Version assemblyVersion)
		{
			this._formatVersion = formatVersion;
			this._assemblyVersion = assemblyVersion;
		}

		/// <summary>
		/// Returns a string representation for this object.
		/// </summary>
		/// <returns>A string representation for this object.</returns>
		public override string ToString()
		{
			return string.Format("{0} {1}", _formatVersion.ToString(), _assemblyVersion.ToString());
		}

		/// <summary>
		/// Returns a version of the .c1theme files.
		/// </summary>
		public Version FormatVersion
		{
			get { return _formatVersion; }
		}

		/// <summary>
		/// Returns the assembly version of the .c1theme files.
		/// </summary>
		public Version AssemblyVersion
		{
			get { return _assemblyVersion; }
		}
		#endregion

		#region ** static methods
		/// <summary>
		/// Converts the string representation of a <see cref="C1ThemeVersion"/> pair to its equivalent object.
		/// </summary>
		/// <param name="s">String representation of <see cref="C1ThemeVersion"/> pair.</param>
		/// <param name="throwException">Specifies whether the method should throw an exception in the case of failure.</param>
		/// <param name="defaultValue">Specifies whether the method should return a default value if it cannot convert
		/// the value.</param>
		/// <returns>Converted object.</returns>
		public static C1ThemeVersion Parse(string s, bool throwException, C1ThemeVersion defaultValue)
		{
			// s must not be null. Empty entries are kept, so a double space yields three parts and
			// counts as invalid.
			string[] versions = s.Split(new char[] { ' ' });
			if (versions.Length == 2)
			{
				try
				{
					return new C1ThemeVersion(versions[0], versions[1]);
				}
				catch (Exception ex)
				{
					// Without throwException, any failure returns defaultValue, which may itself
					// be null.
					if (throwException)
					{
						// The parse error is kept as the inner exception.
						throw new Exception(string.Format(Strings.InvalidString, s, typeof(C1ThemeVersion).Name), ex);
					}
				}
			}
			else if (throwException)
			{
				throw new Exception(string.Format(Strings.InvalidString, s, typeof(C1ThemeVersion).Name));
			}

			return defaultValue;
		}
		#endregion
	}
}
