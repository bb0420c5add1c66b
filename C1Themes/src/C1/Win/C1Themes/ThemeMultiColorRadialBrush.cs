/*
 * A radial gradient brush that can carry a multi-color ColorBlend as its interpolation colors. It
 * reads and writes that blend as an InterpolationColors element. In the compact string encoding it
 * appends the blend after the base radial values, so decoding takes the base values first and then
 * one more token. GetBrush builds the path gradient through the base CreateBrush and applies the
 * blend when one is set.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Drawing.Design;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Resources;
using C1.Win.C1Themes.Serialization;
using C1.Win.C1Themes.Utils;

namespace C1.Win.C1Themes
{
	[EditorBrowsable(EditorBrowsableState.Never)]
	public class ThemeMultiColorRadialBrush : ThemeRadialBrush
	{
		#region Constants
		private const string _interpolationColorsStr = "InterpolationColors";
		#endregion

		#region Fields
		private ColorBlend _interpolationColors;
		#endregion

		#region Serialization
		protected override void SerializeReset()
		{
			_interpolationColors = null;
		}

		protected override void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName)
		{
			if (propName == _interpolationColorsStr)
			{
				_interpolationColors = serializer.ReadColorBlend();
			}
			else
			{
				base.SerializeReadProp(serializer, propName, type, objectName);
			}
		}

		protected override void SerializeWrite(Serializer serializer)
		{
			if (_interpolationColors != null)
			{
				serializer.WriteColorBlendProp(_interpolationColorsStr, _interpolationColors);
			}
		}
		#endregion

		#region Encoding & Decoding
		protected override void EncodeValues(ValuesStore store)
		{
			base.EncodeValues(store);

			store.Add(Utils.Utils.ColorBlendToString(_interpolationColors));
		}

		protected override bool DecodeValues(ValuesStore store)
		{
			if (!base.DecodeValues(store))
				return false;

			// Fails when no token is left after the base values, or when that token is not a valid
			// color blend.
			if (!store.Next() || !C1.Win.C1Themes.Utils.Utils.TryColorBlendFromString(store.Value, out _interpolationColors))
				return false;

			return true;
		}
		#endregion

		#region Assignment
		public override void AssignFrom(ThemeBrushBase source)
		{
			base.AssignFrom(source);

			ThemeMultiColorRadialBrush linearBrush = source as ThemeMultiColorRadialBrush;
			if (linearBrush != null)
			{
				// The ColorBlend reference is shared with the source, not duplicated.
				_interpolationColors = linearBrush._interpolationColors;
			}
		}
		#endregion

		#region Brush creation
		public override Brush GetBrush(Rectangle brushRect)
		{
			// A zero-width or zero-height rectangle gives null, so callers must be ready for no
			// brush.
			if (brushRect.Width == 0 || brushRect.Height == 0)
			{
				return null;
			}
			PathGradientBrush brush = CreateBrush(brushRect);
			// With no blend, the brush keeps the colors CreateBrush gave it.
			if (_interpolationColors != null)
				brush.InterpolationColors = _interpolationColors;
			return brush;
		}
		#endregion

		#region Equals, GetHashCode
		public override bool Equals(object obj)
		{
			ThemeMultiColorRadialBrush objTo = obj as ThemeMultiColorRadialBrush;
			if (objTo == null)
				return false;

			// Equality uses Center plus a comparison of the blends through IsColorBlendEqual.
			return Center == objTo.Center && C1.Win.C1Themes.Utils.Utils.IsColorBlendEqual(_interpolationColors, objTo._interpolationColors);
		}

		public override int GetHashCode()
		{
			// XORs Center's coordinates with the blend's own hash; a null blend adds 0.
			return Center.X ^ Center.Y ^ (_interpolationColors == null ? 0 : _interpolationColors.GetHashCode());
		}
		#endregion

		#region Public
		public ColorBlend InterpolationColors
		{
			get { return _interpolationColors; }
			set { _interpolationColors = value; }
		}
		#endregion
	}
}
