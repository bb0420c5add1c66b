/*
 * Event data that names a theme; ObjectThemeEventArgs adds the object the event is about, and both
 * values are set in the constructor and are read-only.
 */
using System;

namespace C1.Win.C1Themes
{
	public class ThemeEventArgs : EventArgs
	{
		#region Fields
		private string themeName;
		#endregion

		#region Constructors
		public ThemeEventArgs(string themeName)
		{
			this.themeName = themeName;
		}
		#endregion

		#region Properties
		public string ThemeName
		{
			get { return themeName; }
		}
		#endregion
	}

	public class ObjectThemeEventArgs : ThemeEventArgs
	{
		#region Fields
		private object obj;
		#endregion

		#region Constructors
		public ObjectThemeEventArgs(object obj, string themeName)
			: base(themeName)
		{
			// Stored as given; null is not rejected.
			this.obj = obj;
		}
		#endregion

		#region Properties
		public object Object
		{
			get { return obj; }
		}
		#endregion
	}
}
