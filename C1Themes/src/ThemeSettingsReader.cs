using System;
using System.Drawing;
using System.Windows.Forms;
using C1.Win.C1Themes;

#region * ThemeSettingsReader

/// <summary>
/// Wraps a theme data object of any type and calls its methods through reflection, so the same
/// calls work for both old and new theme formats.
/// </summary>
class ThemeSettingsReader
{
	/// <summary>
	/// Both public and non-public instance methods are bound, so the data type does not have to
	/// expose them publicly.
	/// </summary>
	private const System.Reflection.BindingFlags MethodFlags = System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.NonPublic;
	/// <summary>
	/// Shared parameter list for the single-string overloads. Lookups need this exact signature, so
	/// a method with other parameters is not matched.
	/// </summary>
	private static Type[] argss = new Type[] { typeof(string) };

	private object _data;
	private Version _formatVersion;
	private System.Reflection.MethodInfo _hasValue;
	private System.Reflection.MethodInfo _getBool;
	private System.Reflection.MethodInfo _getInt;
	private System.Reflection.MethodInfo _getDouble;
	private System.Reflection.MethodInfo _getColor;
	private System.Reflection.MethodInfo _getFont;
	private System.Reflection.MethodInfo _getMergedFont;
	private System.Reflection.MethodInfo _getFont1;
	private System.Reflection.MethodInfo _getImage;
	private System.Reflection.MethodInfo _getC1Icon;
	private System.Reflection.MethodInfo _getEnumStr;
	private System.Reflection.MethodInfo _getBlend;
	private System.Reflection.MethodInfo _getString;
	private System.Reflection.MethodInfo _getPoint;
	private System.Reflection.MethodInfo _getColorBlend;
	private System.Reflection.MethodInfo _getBackgroundBrush;
	private System.Reflection.MethodInfo _applyThemeToObject;
	private System.Reflection.MethodInfo _applyThemeToControlTree;
	private System.Reflection.MethodInfo _isEmpty;
	private System.Reflection.MethodInfo _isTreeEmpty;
	private System.Reflection.MethodInfo _getThickness;
	private System.Reflection.MethodInfo _getCorners;
	private System.Reflection.MethodInfo _isHidden;

	public ThemeSettingsReader(object data)
	{
		_data = data;

		// A lookup that finds no matching method leaves its field null. Only GetBrushOrDefault,
		// ApplyThemeToObject and ApplyThemeToControlTree test for null; the other wrappers assume
		// the method exists.
		var ot = _data.GetType();
		_hasValue = ot.GetMethod("HasValue", MethodFlags, null, argss, null);
		_getBool = ot.GetMethod("GetBool", MethodFlags, null, argss, null);
		_getInt = ot.GetMethod("GetInt", MethodFlags, null, argss, null);
		_getDouble = ot.GetMethod("GetDouble", MethodFlags, null, argss, null);
		_getColor = ot.GetMethod("GetColor", MethodFlags, null, argss, null);
		_getFont = ot.GetMethod("GetFont", MethodFlags, null, argss, null);
		_getMergedFont = ot.GetMethod("GetMergedFont", MethodFlags, null, new Type[] { typeof(string), typeof(Font) }, null);
		// Same name as GetFont above; the explicit (string, Font) parameter types pick the second
		// overload.
		_getFont1 = ot.GetMethod("GetFont", MethodFlags, null, new Type[] { typeof(string), typeof(Font) }, null);
		_getImage = ot.GetMethod("GetImage", MethodFlags, null, argss, null);
		_getC1Icon = ot.GetMethod("GetC1Icon", MethodFlags, null, argss, null);
		_getEnumStr = ot.GetMethod("GetEnumStr", MethodFlags, null, argss, null);
		_getBlend = ot.GetMethod("GetBlend", MethodFlags, null, argss, null);
		_getString = ot.GetMethod("GetString", MethodFlags, null, argss, null);
		_getPoint = ot.GetMethod("GetPoint", MethodFlags, null, argss, null);
		_getColorBlend = ot.GetMethod("GetColorBlend", MethodFlags, null, argss, null);
		// GetBackgroundBrushStr returns the brush encoded as a string, not a brush object.
		_getBackgroundBrush = ot.GetMethod("GetBackgroundBrushStr", MethodFlags, null, argss, null);
		_applyThemeToObject = ot.GetMethod("ApplyThemeToObject", MethodFlags, null, new Type[] { typeof(object) }, null);
		_applyThemeToControlTree = ot.GetMethod("ApplyThemeToControlTree", MethodFlags, null, new Type[] { typeof(System.Windows.Forms.Control), typeof(Predicate<System.Windows.Forms.Control>) }, null);
		_isEmpty = ot.GetMethod("IsEmpty", MethodFlags, null, argss, null);
		_isTreeEmpty = ot.GetMethod("IsTreeEmpty", MethodFlags, null, argss, null);
		_getThickness = ot.GetMethod("GetThickness", MethodFlags, null, argss, null);
		_getCorners = ot.GetMethod("GetCorners", MethodFlags, null, argss, null);
		_isHidden = ot.GetMethod("IsHidden", MethodFlags, null, argss, null);

		// FormatVersion is read as a public static property of the data type, so it is called with
		// a null target.
		var pi = ot.GetProperty("FormatVersion", System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public);
		if (pi != null)
			_formatVersion = (Version)pi.GetValue(null, null);
		else // old format
			_formatVersion = ComponentVersions.FormatVersion10;
	}
	
	/// <summary>
	/// Determines whether a path to object is empty.
	/// </summary>
	public bool IsEmpty(string path)
	{
		// A string[] is accepted where Invoke expects object[] through array covariance.
		// Exceptions thrown inside the target arrive wrapped in TargetInvocationException.
		return (bool)_isEmpty.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Determines whether a path with subpaths is empty.
	/// </summary>
	public bool IsTreeEmpty(string path)
	{
		return (bool)_isTreeEmpty.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns true if current theme contains some value under the selected path.
	/// </summary>
	public bool HasValue(string path)
	{
		return (bool)_hasValue.Invoke(_data, new string[] { path });
	}

	public object GetCorners(string path)
	{
		return _getCorners.Invoke(_data, new string[] { path });
	}

	public object GetObjectOrDefault(string path, object defaultValue)
	{
		if (HasValue(path))
			return _getCorners.Invoke(_data, new string[] { path });
		return defaultValue;
	}

	/// <summary>
	/// Returns a thickness object from the path.
	/// </summary>
	public Padding GetThickness(string path)
	{
		return (Padding)_getThickness.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns a thickness object from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public Padding GetThickness(string path, Padding defaultValue)
	{
		// Overloads with a default call HasValue first, so a present value costs two reflective
		// calls.
		if (HasValue(path))
			return (Padding)_getThickness.Invoke(_data, new string[] { path });
		return defaultValue;
	}

	/// <summary>
	/// Returns a boolean value from the path.
	/// </summary>
	public bool GetBool(string path)
	{
		return (bool)_getBool.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns a boolean value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public bool GetBool(string path, bool defaultValue)
	{
		if (HasValue(path))
			return GetBool(path);
		return defaultValue;
	}

	/// <summary>
	/// Returns an integer value from the path.
	/// </summary>
	public int GetInt(string path)
	{
		return (int)_getInt.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns an integer value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public int GetInt(string path, int defaultValue)
	{
		if (HasValue(path))
			return GetInt(path);
		return defaultValue;
	}

	/// <summary>
	/// Returns a double value from the path.
	/// </summary>
	public double GetDouble(string path)
	{
		return (double)_getDouble.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns a double value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public double GetDouble(string path, double defaultValue)
	{
		if (HasValue(path))
			return GetDouble(path);
		return defaultValue;
	}

	/// <summary>
	/// Returns a color value from the path.
	/// </summary>
	public Color GetColor(string path)
	{
		return (Color)_getColor.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns a color value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public Color GetColor(string path, Color defaultValue)
	{
		if (HasValue(path))
			return GetColor(path);
		return defaultValue;
	}

	/// <summary>
	/// Returns a color value or default if it is empty or transparent.
	/// </summary>
	public Color GetVisibleColor(string path, Color defaultValue)
	{
		if (!HasValue(path))
			return defaultValue;
		var c = GetColor(path);
		// Color equality compares more than the ARGB value, so only the named Transparent and
		// Color.Empty fall back. Other zero-alpha colors are returned.
		if (c == Color.Transparent || c == Color.Empty)
			return defaultValue;
		return c;
	}

	public string GetEnumString(string path)
	{
		return (string)_getEnumStr.Invoke(_data, new string[] { path });
	}

	public string GetEnumStringOrDefault(string path, string defaultValue)
	{
		if (HasValue(path))
			return GetEnumString(path);
		return defaultValue;
	}

	/// <summary>
	/// Tries to parse enum. Returns defaultValue if fails to parse.
	/// </summary>
	public T GetEnum<T>(string path, T defaultValue)
	{
		if (!HasValue(path))
			return defaultValue;

		// Any failure yields defaultValue: a name that is not a member of T, a null string, or an
		// exception from the reflected call. Enum.Parse here is case-sensitive.
		try {
			string valueStr = (string)_getEnumStr.Invoke(_data, new string[] { path });
			return (T)Enum.Parse(typeof(T), valueStr);
		}
		catch {
			return defaultValue;
		}
	}

	/// <summary>
	/// Returns a font value from the path.
	/// </summary>
	public Font GetFont(string path)
	{
		return (Font)_getFont.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns a font value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public Font GetFont(string path, Font defaultValue)
	{
		// Unlike the other overloads with a default, this one does not call HasValue; it passes
		// defaultValue to the data object, which decides.
		return (Font)_getFont1.Invoke(_data, new object[] { path, defaultValue });
	}

	/// <summary>
	/// Returns a fonts from its path, and then
	/// replaces all empty values by values from defaultValue
	/// </summary>
	public Font GetMergedFont(string path, Font defaultValue)
	{
		return (Font)_getMergedFont.Invoke(_data, new object[] { path, defaultValue });
	}

	/// <summary>
	/// Returns an image value from the path.
	/// </summary>
	public Image GetImage(string path)
	{
		return (Image)_getImage.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns an image value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public Image GetImage(string path, Image defaultValue)
	{
		if (HasValue(path))
			return GetImage(path);
		return defaultValue;
	}

	/// <summary>
	/// Returns an icon value from the path.
	/// </summary>
	public object GetC1Icon(string path)
	{
		return _getC1Icon.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns an icon value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public object GetC1Icon(string path, object defaultValue)
	{
		if (HasValue(path))
			return GetC1Icon(path);
		return defaultValue;
	}

	/// <summary>
	/// Returns a blend value from the path.
	/// </summary>
	public System.Drawing.Drawing2D.Blend GetBlend(string path)
	{
		return (System.Drawing.Drawing2D.Blend)_getBlend.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns a blend value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public System.Drawing.Drawing2D.Blend GetBlend(string path, System.Drawing.Drawing2D.Blend defaultValue)
	{
		if (HasValue(path))
			return (System.Drawing.Drawing2D.Blend)_getBlend.Invoke(_data, new string[] { path });
		return defaultValue;
	}

	/// <summary>
	/// Returns a color blend value from the path.
	/// </summary>
	public System.Drawing.Drawing2D.ColorBlend GetColorBlend(string path)
	{
		return (System.Drawing.Drawing2D.ColorBlend)_getColorBlend.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns a color blend value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public System.Drawing.Drawing2D.ColorBlend GetColorBlend(string path, System.Drawing.Drawing2D.ColorBlend defaultValue)
	{
		if (HasValue(path))
			return (System.Drawing.Drawing2D.ColorBlend)_getColorBlend.Invoke(_data, new string[] { path });
		return defaultValue;
	}

	/// <summary>
	/// Returns a string value from the path.
	/// </summary>
	public string GetString(string path)
	{
		return (string)_getString.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns a string value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public string GetString(string path, string defaultValue)
	{
		if (HasValue(path))
			return GetString(path);
		return defaultValue;
	}

	/// <summary>
	/// Returns a point value from the path.
	/// </summary>
	public Point GetPoint(string path)
	{
		return (Point)_getPoint.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Returns a point value from the path. If value at this path is empty, returns defaultValue.
	/// </summary>
	public Point GetPoint(string path, Point defaultValue)
	{
		if (HasValue(path))
			return GetPoint(path);
		return defaultValue;
	}

	/// <summary>
	/// Returns a brush, decoded from the background value of the specified path.
	/// If background value is empty, defaultValue is returned.
	/// </summary>
	public ThemeBrushBase GetBrushOrDefault(string path, ThemeBrushBase defaultValue)
	{
		// Data types without GetBackgroundBrushStr get defaultValue for every path instead of
		// failing.
		if (_getBackgroundBrush == null)
			return defaultValue;

		string value = (string)_getBackgroundBrush.Invoke(_data, new string[] { path });
		if (string.IsNullOrEmpty(value))
			return defaultValue;
		
		// A string that ThemeBrushBase cannot decode is treated the same as an absent value.
		if (!ThemeBrushBase.TryDecodeFromString(value, out ThemeBrushBase res))
			return defaultValue;

		return res;
	}

	/// <summary>
	/// Returns true if the path has emptyBrush value.
	/// </summary>
	public bool IsHidden(string path)
	{
		return (bool)_isHidden.Invoke(_data, new string[] { path });
	}

	/// <summary>
	/// Applies current theme to an object. Returns true if theme has some settings for this type.
	/// </summary>
	public bool ApplyThemeToObject(object obj)
	{
		// Returns false when the data type lacks the method, the same result as a theme with no
		// settings for this type.
		if (_applyThemeToObject == null)
			return false;
		return (bool)_applyThemeToObject.Invoke(_data, new object[] { obj });
	}

	/// <summary>
	/// Applies theme to control tree
	/// </summary>
	public void ApplyThemeToControlTree(Control root)
	{
		ApplyThemeToControlTree(root, null);
	}
	
	/// <summary>
	/// Applies theme to control and its child controls.
	/// </summary>
	/// <param name="root">Root control.</param>
	/// <param name="applyThemeToSubTree">If this filter is presented, theme is not applied 
	/// to control and it subtree, if filter returns <c>false</c> for this control.</param>
	public void ApplyThemeToControlTree(Control root, Predicate<Control> applyThemeToSubTree)
	{
		if(_applyThemeToControlTree == null)
			return;
		// Nothing is applied when the data type lacks the method.
		_applyThemeToControlTree.Invoke(_data, new object[] {root, applyThemeToSubTree});
	}

	/// <summary>
	/// Equals ComponentVersions.FormatVersion10 when the data type has no FormatVersion property.
	/// CachedBrush.LoadBrush uses it to choose the brush layout.
	/// </summary>
	public Version FormatVersion { get { return _formatVersion; } }
}

#endregion
