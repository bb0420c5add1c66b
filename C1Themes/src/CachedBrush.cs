using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using C1.Win.C1Themes;

#region * CachedBrush

/// <summary>
/// CachedBrush class keeps a brush along with the Rect it was created for. All methods provide simplified utility functionality.
/// </summary>
class CachedBrush : IDisposable
{
	#region * Constants

	private const string BackColorStr = "BackColor";
	private const string GradientModeStr = "GradientMode";
	private const string BackColor2Str = "BackColor2";
	private const string BlendStr = "Blend";
	private const string InterpolationColorsStr = "InterpolationColors";
	private const string GradientCenterStr = "GradientCenter";
	private const string GammaCorrectionStr = "GammaCorrection";
	private const string BackImageStr = "BackImage";
	private const string BackImageAlignmentStr = "BackImageAlignment";
	private const string BackImageScalingStr = "BackImageScaling";

	#endregion

	#region * Fields

	private ThemeBrushBase _brushSetting;
	private Rectangle _brushRect;
	private Brush _brush;
	/// <summary>
	/// True when _brush is current for _brushSetting. A null setting counts as current, with a null
	/// brush.
	/// </summary>
	private bool _haveOption;
	/// <summary>
	/// True while _brush came from ForeignBrush. Such a brush is never disposed here, only dropped.
	/// </summary>
	private bool _foreignBrush;

	#endregion

	#region * Finalizers

	/// <summary>
	/// Ensure that nothing exist after this object is destroyed.
	/// </summary>
	~CachedBrush()
	{
		ReleaseBrush();
	}

	/// <summary>
	/// Dispose the object. Release memory usage by brushes.
	/// </summary>
	private void ReleaseBrush()
	{
		if (_brush != null) {
			if (!_foreignBrush) {
				_brush.Dispose();
			}
			else
				_foreignBrush = false;
			_brush = null;
		}
	}

	#endregion

	#region * IDisposable interface implementation

	/// <summary>
	/// Dispose the object. Release memory usage by brushes.
	/// </summary>
	public void Dispose()
	{
		ReleaseBrush();
	}

	#endregion

	#region * Public methods

	/// <summary>
	/// Get brush for the rectangle 
	/// </summary>
	/// <param name="rc">Rectangle for which brush is needed.</param>
	/// <returns><see cref="T:Brush"/> object.</returns>
	public Brush GetBrush(Rectangle rc)
	{
		// The cached brush is returned when there is no setting, when the setting does not depend
		// on the rectangle, or when rc equals the rectangle it was built for.
		if (_haveOption) {
			if (_brushSetting == null || !_brushSetting.DependOnRect() || _brushRect == rc)
				return _brush;
		}

		// Reached for a rect-dependent setting with a different rc, or before the first build;
		// _brush is replaced.
		ReleaseBrush();
		if (_brushSetting == null)
			_brush = null;
		else
			_brush = _brushSetting.GetBrush(rc);
		_brushRect = rc;

		_haveOption = true;
		return _brush;
	}

	/// <summary>
	/// Get brush for the rectangle 
	/// </summary>
	/// <param name="x">Rectangle X coordinate.</param>
	/// <param name="y">Rectangle Y coordinate.</param>
	/// <param name="cx">Rectangle width.</param>
	/// <param name="cy">Rectangle height.</param>
	/// <returns><see cref="T:Brush"/> object.</returns>
	public Brush GetBrushAt(int x, int y, int cx, int cy)
	{
		return GetBrush(new Rectangle(x, y, cx, cy));
	}

	#endregion

	#region * Public properties

	/// <summary>
	/// Gets or sets themed brush for the <see cref="T:CachedBrush"/>.
	/// </summary>
	public ThemeBrushBase ThemeBrush
	{
		get { return _brushSetting; }
		set
		{
			// An equal setting keeps the current brush and its cache state.
			if (ThemeBrushBase.IsBrushesEqual(_brushSetting, value))
				return;

			ReleaseBrush();
			_brushSetting = value;
			// A null setting needs no build, so GetBrush returns the cleared null brush directly.
			_haveOption = (_brushSetting == null);
			_foreignBrush = false;
		}
	}

	/// <summary>
	/// Gets or sets the foreign brush for the <see cref="T:CachedBrush"/>.
	/// </summary>
	public Brush ForeignBrush
	{
		get
		{
			if (_foreignBrush)
				return _brush;
			return null;
		}
		set
		{
			if (value == null)
				throw new ArgumentNullException("Foreign brush cannot be null");

			// Clears any theme setting and releases a brush this object owns, so GetBrush keeps
			// returning the foreign brush.
			ThemeBrush = null;

			_brush = value;
			_foreignBrush = true;
			_haveOption = true;
		}
	}

	#endregion

	#region * Static

	/// <summary>
	/// BackColor takes precedence over InterpolationColors, and only the first color of a blend is
	/// kept. Returns null when neither key gives a color.
	/// </summary>
	private static ThemeBrushBase CreateBrushBaseFromTuple(ThemeSettingsReader data, string path)
	{
		if(data.HasValue(path + BackColorStr))
		{
			var res = new ThemeSolidBrush();
			res.Color = data.GetColor(path + BackColorStr);
			return res;
		}
		if(data.HasValue(path + InterpolationColorsStr))
		{
			var ic = data.GetColorBlend(path + InterpolationColorsStr);
			if (ic != null && ic.Colors.Length > 0)
			{
				var res = new ThemeSolidBrush();
				res.Color = ic.Colors[0];
				return res;
			}
		}
		return null;
	}

	private static ThemeBrushBase LoadBrush_Format4(ThemeSettingsReader b, string path)
	{
		// Format 4 keys are children of path. Example: path "Button" reads "Button\BackColor".
		if (!path.EndsWith("\\"))
			path = path + "\\";

		// compatibility with brush empty value
		if (b.IsHidden(path + GradientModeStr))
			return CreateBrushBaseFromTuple(b, path);

		// get mode
		GradientMode gradient = b.GetEnum(path + GradientModeStr, GradientMode.None);
		// With no gradient mode, or when GradientMode is hidden above, a solid brush is built from
		// BackColor or the first interpolation color.
		if (gradient == GradientMode.None)
			return CreateBrushBaseFromTuple(b, path);
		
		Blend blend;
		Color c1, c2;
		var ic = b.GetColorBlend(path + InterpolationColorsStr, null);

		// radial gradient
		if (gradient == GradientMode.Radial) {
			// The multi-color brush takes precedence when InterpolationColors exists and is not
			// hidden. Center defaults to (50, 50).
			if (ic != null && !b.IsHidden(path + InterpolationColorsStr)) {
				var pc = b.GetPoint(path + GradientCenterStr, new Point(50, 50));
				return new ThemeMultiColorRadialBrush() { InterpolationColors = ic, Center = pc};
			}

			// Two colors need both BackColor and BackColor2. Otherwise the first and last
			// interpolation colors are used, and the result is null without them.
			if (b.HasValue(path + BackColorStr) && b.HasValue(path + BackColor2Str)) {
				c1 = b.GetColor(path + BackColorStr);
				c2 = b.GetColor(path + BackColor2Str);
			} else {
				if (ic == null) {
					return null;
				}
				c1 = ic.Colors[0];
				c2 = ic.Colors[ic.Colors.Length - 1];
			}
			blend = b.GetBlend(path + BlendStr, null);
			Point p = b.GetPoint(path + GradientCenterStr, new Point(50, 50));
			return new ThemeTwoColorRadialBrush() { CenterColor = c1, SurroundColor = c2, Center = p, Blend = blend };
		}

		// linear gradient
		if (ic != null && !b.IsHidden(path + InterpolationColorsStr)) {
			// Linear gradients follow the same precedence as radial ones. The angle comes from the
			// gradient mode, and gamma correction defaults to on.
			var angle = C1.Win.C1Themes.Utils.Utils.GradientModeToAngle(gradient);
			var gamma = b.GetBool(path + GammaCorrectionStr, true);
			return new ThemeMultiColorLinearBrush() { Angle = angle, GammaCorrection = gamma, InterpolationColors = ic };
		}
		else {
			if (b.HasValue(path + BackColorStr) && b.HasValue(path + BackColor2Str)) {
				c1 = b.GetColor(path + BackColorStr);
				c2 = b.GetColor(path + BackColor2Str);
			}
			else {
				if (ic == null) {
					return null;
				}
				c1 = ic.Colors[0];
				c2 = ic.Colors[ic.Colors.Length - 1];
			}
			blend = b.GetBlend(path + BlendStr, null);
			var angle = C1.Win.C1Themes.Utils.Utils.GradientModeToAngle(gradient);
			var gamma = b.GetBool(path + GammaCorrectionStr, true);
			return new ThemeTwoColorLinearBrush() { Angle = angle, Blend = blend, StartColor = c1, EndColor = c2, GammaCorrection = gamma };
		}
	}

	private static ThemeBrushBase LoadBrush_Format5(ThemeSettingsReader b, string path)
	{
		// Format 5 stores the encoded brush at the path itself, so a trailing separator is
		// removed.
		if (path.EndsWith("\\"))
			path = path.Substring(0, path.Length - 1);

		return b.GetBrushOrDefault(path, null);
	}

	/// <summary>
	/// Gets theme brush from the XML by the path.
	/// If theme not contains info about this brush, <c>null</c> is returned.
	/// </summary>
	public static ThemeBrushBase LoadBrush(ThemeSettingsReader b, string path)
	{
		// Formats older than FormatVersion11 use separate property keys; later formats store one
		// encoded brush string.
		if (b.FormatVersion < ComponentVersions.FormatVersion11)
			return LoadBrush_Format4(b, path);
		return LoadBrush_Format5(b, path);
	}

	/// <summary>
	/// Gets theme brush from the XML by the path. If theme not contains
	/// info about this brush, returns <c>defaultBrushValue</c>.
	/// </summary>
	public static ThemeBrushBase LoadBrushOrDefault(ThemeSettingsReader b, string path, ThemeBrushBase defaultValue)
	{
		var res = LoadBrush(b, path);

		if (res != null)
			return res;

		return defaultValue;
	}

	/// <summary>
	/// Gets theme brush from the XML by the path. If theme not contains
	/// info about this brush, returns <c>defaultBrushValue</c>.
	/// Transparent or empty solid brushes are also treated as absent.
	/// </summary>
	public static ThemeBrushBase LoadSolidBrushOrDefault(ThemeSettingsReader b, string path, ThemeBrushBase defaultValue)
	{
		var res = LoadBrush(b, path);

		if (res == null)
			return defaultValue;

		// Only solid brushes are checked; gradient brushes are returned even if their colors are
		// transparent.
		if (res is ThemeSolidBrush solid && (solid.Color == Color.Transparent || solid.Color.IsEmpty))
			return defaultValue;
		
		return res;
	}

	#endregion
}

#endregion
