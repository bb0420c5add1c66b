using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;

using C1.Win.C1Themes.Utils;
using C1.Win.C1Themes.Serialization;

namespace C1.Win.C1Themes
{
	// A BACKGROUND is just a object representing either a solid color or a gradient.
	// Colors in turn can be dynamic. When a BACKGROUND refers to dynamic colors,
	// it has to track changes of such colors and notify interested listeners about
	// color changes. It's therefore better to avoid complications and use background
	// objects as preset constants as much as possible.
	// Hence, we use a larger set of classes to represent gradients and use singletons
	// for commonly recurring color gradients.

	/// <summary>
	/// Represents a two color gradient.  This is the most frequently used type of color gradient.
	/// </summary>
	public class TwoColorGradient : GradientColors
	{
		#region data
		/// <summary>
		/// These defaults must stay declared above Default. Static fields initialize in textual
		/// order, and Default's constructor throws on a null argument.
		/// </summary>
		private static readonly ThemeColorValue s_defaultStartColor = ThemeColorValue.Transparent;
		private static readonly ThemeColorValue s_defaultEndColor = ThemeColorValue.Transparent;
		private static readonly ThemeBlendValue s_defaultBlend = ThemeBlendValue.Default;
		#endregion

		#region public members
		/// <summary>
		/// The (default) two color gradient, which is used when no gradient is selected.  The default two color
		/// gradient defines a two color gradient when RadialGradient is not selected, and a solid color when RadialGradient
		/// is selected.
		/// </summary>
		public static readonly TwoColorGradient Default = new TwoColorGradient(
			s_defaultStartColor,
			s_defaultEndColor,
			s_defaultBlend);
		#endregion

		#region constructors
		/// <summary>
		/// Instantiate a new TwoColorGradient that is the same as the default two color gradient.
		/// </summary>
		public TwoColorGradient()
		{
		}

		/// <summary>
		/// Instantiate a new instance of TwoColorGradient with the first and second colors specified,
		/// and %Blend set to the default.
		/// </summary>
		/// <param name="color1">The first color to use in the gradient.</param>
		/// <param name="color2">The second color to use in the gradient.</param>
		public TwoColorGradient(Color color1, Color color2)
			: this(color1, color2, ThemeBlend.Default)
		{
		}

		/// <summary>
		/// Instantiate a new instance of TwoColorGradient with the first and second colors and a blend
		/// shape.
		/// </summary>
		/// <param name="color1">The first color to user in the gradient.</param>
		/// <param name="color2">The second color to use in the gradient.</param>
		/// <param name="blend">The blend shape that describes the distribution of the two colors.</param>
		public TwoColorGradient(Color color1, Color color2, ThemeBlend blend)
			: this(new ThemeColorValue(color1), new ThemeColorValue(color2), new ThemeBlendValue(blend))
		{
		}

		/// <summary>
		/// Instantiate a new instance of TwoColorGradient with the first and second colors and a blend
		/// shape, with the colors and blend shape being dynamic values.
		/// </summary>
		/// <param name="color1">The first color to user in the gradient.</param>
		/// <param name="color2">The second color to use in the gradient.</param>
		/// <param name="blend">The blend shape that describes the distribution of the two colors.</param>
		public TwoColorGradient(ThemeColorValue color1, ThemeColorValue color2, ThemeBlendValue blend)
		{
			// Every member dereferences these three without checks, so a null is rejected here.
			if (color1 == null || color2 == null || blend == null)
				throw new ArgumentException();

			Color1 = color1;
			Color2 = color2;
			Blend = blend;
		}

		/// <summary>
		/// Instantiate a new instance of TwoColorGradient with the first and second colors but no blend shape,
		/// which is equivalent to specifying the default blend shape.
		/// </summary>
		/// <param name="color1">The first color to use in the gradient.</param>
		/// <param name="color2">The second color to use int he gradient.</param>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public TwoColorGradient(ThemeColorValue color1, ThemeColorValue color2)
			: this(color1, color2, s_defaultBlend)
		{
		}
		#endregion

		#region serialization
		private const string c_propStartColor = "Color1";
		private const string c_propEndColor = "Color2";
		private const string c_propBlend = "Blend";

		/// <summary>
		/// Gets the first (start) Color of this gradient.  This is a Dynamic value, and may refer to an actual color,
		/// and even to other colors.
		/// </summary>
		public ThemeColorValue Color1 { get; private set; } = s_defaultStartColor;

		/// <summary>
		/// Gets the second (end) Color of this gradient.  This is a Dynamic value, and may refer to an actual color,
		/// and even to other colors.
		/// </summary>
		public ThemeColorValue Color2 { get; private set; } = s_defaultEndColor;

		/// <summary>
		/// Gets the Blend shape of this gradient.  This is a Dynamic value, and may be a constant Blend shape, or
		/// refer to a <see cref="ThemeBlendItem"/> defined in the theme.
		/// </summary>
		public ThemeBlendValue Blend { get; private set; } = s_defaultBlend;
		#endregion

		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReset()
		{
			Color1 = s_defaultStartColor;
			Color2 = s_defaultEndColor;
			Blend = s_defaultBlend;
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName)
		{
			// Unknown property names are ignored, so extra entries in saved data do not fail the
			// load.
			switch (propName)
			{
				case c_propStartColor:
					Color1 = (ThemeColorValue)serializer.ReadObject(typeof(ThemeColorValue));
					break;
				case c_propEndColor:
					Color2 = (ThemeColorValue)serializer.ReadObject(typeof(ThemeColorValue));
					break;
				case c_propBlend:
					Blend = (ThemeBlendValue)serializer.ReadObject(typeof(ThemeBlendValue));
					break;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeWrite(Serializer serializer)
		{
			// Only values that differ from the defaults are written. SerializeReset sets the same
			// defaults, so a property left out comes back as its default once reset has run.
			if (!Color1.Equals(s_defaultStartColor))
				serializer.WriteObjectProp(c_propStartColor, Color1, false);
			if (!Color2.Equals(s_defaultEndColor))
				serializer.WriteObjectProp(c_propEndColor, Color2, false);
			if (!Blend.Equals(s_defaultBlend))
				serializer.WriteObjectProp(c_propBlend, Blend, false);
		}

		/// <summary>
		/// Returns the static color and gradient values required to construct a Brush object for rendering.
		/// This method is meant for internal use, and should not be called by user code.
		/// </summary>
		/// <param name="color1">When the method returns, it contains the color of the first (start) color.</param>
		/// <param name="color2">When the method returns, it contains the color of the second (end) color.</param>
		/// <param name="blend">When the method returns, it contains the blend shape.</param>
		/// <returns>If the call succeeds, then true is returned, otherwise false is returned.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool GetBrushAttrs(out Color color1, out Color color2, out Blend blend)
		{
			// The outs are assigned up front so that every early return below still leaves them
			// set.
			color1 = Color.Empty;
			color2 = Color.Empty;
			blend = null;

			if (!Color1.TryGetValue(out color1))
				return false;
			if (!Color2.TryGetValue(out color2))
				return false;

			ThemeBlend tb;
			// Besides resolving, the blend must be Valid. The Valid property of this class checks
			// only HasValue, so it can be true while this method returns false.
			if (!Blend.TryGetValue(out tb) || !tb.Valid)
				return false;

			// in case of the default blend, set blend null; this blend will be just skipped
			if (tb.Equals(ThemeBlend.Default))
				blend = null;
			else
				blend = tb.ToBlend();

			return true;
		}

		/// <summary>
		/// Indicates whether this TwoColorGradient is equal to another.  Two TwoColorGradient objects are said to
		/// be equal if their values are equal (e.g. colors, blend shapes, etc).
		/// </summary>
		/// <param name="obj">The object to compare with this TwoColorGradient.</param>
		/// <returns>True if the values of the two TwoColorGradients are equal.</returns>
		public override bool Equals(object obj)
		{
			TwoColorGradient tc = obj as TwoColorGradient;
			if (tc == null)
				return false;
			return
				Color1.Equals(tc.Color1) &&
				Color2.Equals(tc.Color2) &&
				Blend.Equals(tc.Blend);
		}
		/// <summary>
		/// A hash code for this TwoColorGradient.
		/// </summary>
		/// <returns>A hafsh code.</returns>
		public override int GetHashCode()
		{
			// With XOR, swapped colors hash alike (A,B and B,A), and equal colors cancel, leaving
			// only the Blend hash. Equals still tells these apart.
			return Color1.GetHashCode() ^ Color2.GetHashCode() ^ Blend.GetHashCode();
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <returns></returns>
		public override ThemeColorValue GetDefSolidColor()
		{
			return Color1;
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="newType"></param>
		/// <returns></returns>
		public override GradientColors Convert(ThemeBackgroundType newType)
		{
			// Any overlap between newType and this kind keeps this instance. So a newType that
			// includes this kind's bit alongside other bits never converts.
			if ((newType & GradientType) != 0)
				return this;
			// Only the color-kind bits are compared here. A newType with none of them reaches the
			// default case and throws.
			switch (newType & ThemeBackgroundType.GradientColor)
			{
				case ThemeBackgroundType.TwoColorGradient:
					return this;
				case ThemeBackgroundType.MultiColorGradient:
					// The two colors become stops at positions 0 and 1. The Blend shape is not
					// carried into the multi-color gradient.
					ThemeColorBlend blend = new ThemeColorBlend(new ThemeColorBlendItem[] {
						new ThemeColorBlendItem(ThemeFloatValue.Zero, Color1),
						new ThemeColorBlendItem(ThemeFloatValue.One, Color2)});
					return new MultiColorGradient(new ThemeColorBlendValue(blend));
				default:
					throw new EShouldNeverBeHere();
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override bool Valid
		{
			get
			{
				return Color1.HasValue && Color2.HasValue && Blend.HasValue;
			}
		}
		/// <summary>
		/// Overrided the base class method.
		/// </summary>
		public override ThemeBackgroundType GradientType
		{
			get
			{
				return ThemeBackgroundType.TwoColorGradient;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="obj"></param>
		/// <returns></returns>
		public override bool IsStateEqual(object obj)
		{
			TwoColorGradient tg = obj as TwoColorGradient;
			if (tg == null) return false;
			return
				Color1.IsStateEqual(tg.Color1) &&
				Color2.IsStateEqual(tg.Color2) &&
				Blend.IsStateEqual(tg.Blend);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="r"></param>
		/// <returns></returns>
		public override bool ContainsReference(ThemeItem r)
		{
			return
				Color1.ContainsReference(r) ||
				Color2.ContainsReference(r) ||
				Blend.ContainsReference(r);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="references"></param>
		public override void GetReferences(List<ThemeItem> references)
		{
			Color1.GetReferences(references);
			Color2.GetReferences(references);
			Blend.GetReferences(references);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="oldRef"></param>
		/// <param name="newRef"></param>
		/// <returns></returns>
		public override object ReplaceReference(ThemeItem oldRef, ThemeItem newRef)
		{
			// Nothing is changed in place. When oldRef is absent the same object is returned;
			// otherwise a new gradient is built, so shared instances such as Default stay as they
			// are.
			if (!ContainsReference(oldRef))
				return this;
			return new TwoColorGradient(
				(ThemeColorValue)Color1.ReplaceReference(oldRef, newRef),
				(ThemeColorValue)Color2.ReplaceReference(oldRef, newRef),
				(ThemeBlendValue)Blend.ReplaceReference(oldRef, newRef));
		}
	}

	/// <summary>
	/// Represents a multi color gradient, describing a gradient of multiple colors.
	/// </summary>
	public class MultiColorGradient : GradientColors
	{
		#region data
		private static readonly ThemeColorBlendValue s_defaultColors = ThemeColorBlendValue.Default;
		#endregion

		#region public members
		ThemeColorBlendValue m_Colors = s_defaultColors;
		#endregion

		#region constructors
		/// <summary>
		/// Instantiate a new MultiColorGradient that is the same as the default multi color gradient object.
		/// </summary>
		public MultiColorGradient()
		{
		}

		/// <summary>
		/// Instantiate a new MultiColorGradient object describing the given gradient curve.
		/// </summary>
		/// <param name="colors">The definition of the gradient curve describes at which positions colors sit exactly, and how the colors in between are interpolated.</param>
		public MultiColorGradient(ThemeColorBlend colors)
			: this(new ThemeColorBlendValue(colors))
		{
		}
		/// <summary>
		/// Instantiate a new MultiColorGradient object describing the given gradient curve, with the gradient curve definition
		/// to come from a dynamic value.  Note that the dynamic value may change over time, and the resulting curve will change
		/// appropriately.
		/// </summary>
		/// <param name="colors">The definition of the gradient curve describes at which positions colors sit exactly, and how the colors in between are interpolated.</param>
		public MultiColorGradient(ThemeColorBlendValue colors)
		{
			this.m_Colors = colors;
		}
		#endregion

		#region serialization
		private const string c_propColors = "Colors";

		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReset()
		{
			m_Colors = s_defaultColors;
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName)
		{
			switch (propName)
			{
				case c_propColors:
					m_Colors = (ThemeColorBlendValue)serializer.ReadObject(typeof(ThemeColorBlendValue));
					break;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeWrite(Serializer serializer)
		{
			if (!m_Colors.Equals(s_defaultColors))
				serializer.WriteObjectProp(c_propColors, m_Colors, false);
		}
		#endregion

		/// <summary>
		/// Returns the color and gradient values required to construct a Brush object for rendering.
		/// This method is meant for internal use, and should not be called by user code.
		/// </summary>
		/// <param name="cb">When the method returns, it contains the ColorBlend object with the gradient.</param>
		/// <returns>If the call succeeds, then true is returned, otherwise false is returned.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool GetBrushAttrs(out ColorBlend cb)
		{
			cb = null;
			ThemeColorBlend colors;
			// A curve that resolves but is not Valid gives false and leaves cb null.
			if (!m_Colors.TryGetValue(out colors) || !colors.Valid)
				return false;
			cb = colors.ToColorBlend();
			return true;
		}

		/// <summary>
		/// Indicates whether this MultiColorGradient is equal to another.  Two MultiColorGradient objects are said to
		/// be equal if their values are equal (i.e specify the same gradient curve).
		/// </summary>
		/// <param name="obj">The object to compare with this TwoColorGradient.</param>
		/// <returns>True if the values of the two MultiColorGradients are equal.</returns>
		public override bool Equals(object obj)
		{
			MultiColorGradient mc = obj as MultiColorGradient;
			if (mc == null)
				return false;
			return
				m_Colors.Equals(mc.m_Colors);
		}
		/// <summary>
		/// A hash code for this MultiColorGradient.
		/// </summary>
		/// <returns>A hafsh code.</returns>
		public override int GetHashCode()
		{
			return m_Colors.GetHashCode();
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <returns></returns>
		public override ThemeColorValue GetDefSolidColor()
		{
			ThemeColorBlend colors;
			// White is the fallback when the curve can't be resolved or has no stops. Otherwise
			// the first stop's color is used.
			if (!m_Colors.TryGetValue(out colors))
				return ThemeColorValue.White;
			if (colors.Count <= 0)
				return ThemeColorValue.White;
			return colors[0].Color;
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="newType"></param>
		/// <returns></returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public override GradientColors Convert(ThemeBackgroundType newType)
		{
			if ((newType & GradientType) != 0)
				return this;
			switch (newType & ThemeBackgroundType.GradientColor)
			{
				case ThemeBackgroundType.TwoColorGradient:
					ThemeColorBlend blend;
					// A curve that can't be resolved or has no stops falls back to the shared
					// default two-color gradient, which is transparent to transparent.
					if (!m_Colors.TryGetValue(out blend))
						return TwoColorGradient.Default;
					if (blend.Count <= 0)
						return TwoColorGradient.Default;
					// Only the first and last stops survive, with the default blend, and interior
					// stops are dropped. With a single stop both ends get the same color, giving a
					// uniform fill.
					return new TwoColorGradient(blend[0].Color, blend[blend.Count - 1].Color);
				case ThemeBackgroundType.MultiColorGradient:
					return this;
				default:
					throw new EShouldNeverBeHere();
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override bool Valid
		{
			get
			{
				ThemeColorBlend blend;
				if (!m_Colors.TryGetValue(out blend))
					return false;
				return blend.Valid;
			}
		}
		/// <summary>
		/// Overrided the base class method.
		/// </summary>
		public override ThemeBackgroundType GradientType
		{
			get
			{
				return ThemeBackgroundType.MultiColorGradient;
			}
		}
		/// <summary>
		/// Gets the gradient curve of this MultiColorGradient.  This is a Dynamic value.
		/// </summary>
		public ThemeColorBlendValue Colors
		{
			get
			{
				return m_Colors;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="obj"></param>
		/// <returns></returns>
		public override bool IsStateEqual(object obj)
		{
			MultiColorGradient tg = obj as MultiColorGradient;
			if (tg == null) return false;
			return m_Colors.IsStateEqual(tg.m_Colors);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="r"></param>
		/// <returns></returns>
		public override bool ContainsReference(ThemeItem r)
		{
			return
				m_Colors.ContainsReference(r);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="references"></param>
		public override void GetReferences(List<ThemeItem> references)
		{
			m_Colors.GetReferences(references);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="oldRef"></param>
		/// <param name="newRef"></param>
		/// <returns></returns>
		public override object ReplaceReference(ThemeItem oldRef, ThemeItem newRef)
		{
			if (!ContainsReference(oldRef))
				return this;
			return new MultiColorGradient((ThemeColorBlendValue)m_Colors.ReplaceReference(oldRef, newRef));
		}
	}

	// Base class for gradient modes, which include the special RadialGradient mode..
	/// <summary>
	/// Represents the base class for gradient mode objects; gradient mode objects describe the shape of the gradient of
	/// colors.
	/// </summary>
	public abstract class GradientModeBase : ISerializable, IThemeItemRefOwner
	{
		#region serialization
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected abstract void SerializeReset();
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected abstract void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName);
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected abstract void SerializeWrite(Serializer serializer);

		/// <summary>
		/// The explicit interface members forward to the protected abstract methods, so subclasses
		/// override those rather than the interface.
		/// </summary>
		void ISerializable.Reset()
		{
			SerializeReset();
		}
		void ISerializable.ReadProp(Serializer serializer, string propName, Type type, string objectName)
		{
			SerializeReadProp(serializer, propName, type, objectName);
		}
		void ISerializable.Write(Serializer serializer)
		{
			SerializeWrite(serializer);
		}
		/// <summary>
		/// Gradient modes have no step to run after loading.
		/// </summary>
		void ISerializable.AfterDeserialization(Serializer serializer)
		{
		}
		#endregion

		#region abstract members
		/// <summary>
		/// Convert this gradient mode object to a gradient mode object of the specified type (the type can either be a radial gradient type, or a linear
		/// gradient type).
		/// </summary>
		/// <param name="newType">The type to convert this GradientMode object to.</param>
		/// <returns></returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public abstract GradientModeBase Convert(ThemeBackgroundType newType);
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public abstract bool Valid { get; }
		/// <summary>
		/// Gets the type of the GradientMode which can either be a radial type, or a linear type.
		/// </summary>
		public abstract ThemeBackgroundType GradientType { get; }
		[EditorBrowsable(EditorBrowsableState.Never)]
		public abstract bool IsStateEqual(object obj);
		[EditorBrowsable(EditorBrowsableState.Never)]
		public abstract bool ContainsReference(ThemeItem r);
		[EditorBrowsable(EditorBrowsableState.Never)]
		public abstract void GetReferences(List<ThemeItem> references);
		[EditorBrowsable(EditorBrowsableState.Never)]
		public abstract object ReplaceReference(ThemeItem oldRef, ThemeItem newRef);
		#endregion
	}

	/// <summary>
	/// Represents a linear gradient mode.  This is the most common mode of gradients.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public class LinearGradient : GradientModeBase
	{
		#region static members
		/// <summary>
		/// The default mode is a separate instance from HorizontalMode. Both must stay above the
		/// static gradients built from them, because static fields initialize in textual order and
		/// the constructor throws on null.
		/// </summary>
		private static readonly ThemeEnumValue<LinearGradientMode> s_defaultMode = new ThemeEnumValue<LinearGradientMode>(LinearGradientMode.Horizontal);
		/// <summary>
		/// Linear gradient from left to right.
		/// </summary>
		public static readonly ThemeEnumValue<LinearGradientMode> HorizontalMode = new ThemeEnumValue<LinearGradientMode>(LinearGradientMode.Horizontal);
		/// <summary>
		/// Linear gradient from top to bottom.
		/// </summary>
		public static readonly ThemeEnumValue<LinearGradientMode> VerticalMode = new ThemeEnumValue<LinearGradientMode>(LinearGradientMode.Vertical);
		/// <summary>
		/// Linear gradient from top left to bottom right.
		/// </summary>
		public static readonly ThemeEnumValue<LinearGradientMode> DiagonalDownMode = new ThemeEnumValue<LinearGradientMode>(LinearGradientMode.DiagonalDown);
		/// <summary>
		/// Linear gradient from bottom left to top right;
		/// </summary>
		public static readonly ThemeEnumValue<LinearGradientMode> DiagonalUpMode = new ThemeEnumValue<LinearGradientMode>(LinearGradientMode.DiagonalUp);

		/// <summary>
		/// Horizontal linear gradient.
		/// </summary>
		public static readonly LinearGradient Horizontal = new LinearGradient(HorizontalMode);
		/// <summary>
		/// Vertical linear gradient.
		/// </summary>
		public static readonly LinearGradient Vertical = new LinearGradient(VerticalMode);
		/// <summary>
		/// Diagonal (top left to bottom right) linear gradient.
		/// </summary>
		public static readonly LinearGradient DiagonalDown = new LinearGradient(DiagonalDownMode);
		/// <summary>
		/// Diagonal (bottom left to top right) linear gradient.
		/// </summary>
		public static readonly LinearGradient DiagonalUp = new LinearGradient(DiagonalUpMode);
		#endregion

		#region public members
		/// <summary>
		/// Gets the mode (linear direction) of the gradient.  The mode is a Dynamic value and may be a constant direction, or may refer to an external
		/// mode value.
		/// </summary>
		public ThemeEnumValue<LinearGradientMode> Mode { get; private set; } = s_defaultMode;
		#endregion

		#region constructors
		/// <summary>
		/// Instantiate a new LinearGradient instance with the specified mode.
		/// </summary>
		/// <param name="mode">The linear direction of the gradient.</param>
		public LinearGradient(LinearGradientMode mode)
			: this(new ThemeEnumValue<LinearGradientMode>(mode))
		{
		}

		/// <summary>
		/// Instantiate a new LinearGradient instance with the specified mode represented by a dynamic value.
		/// </summary>
		/// <param name="mode">The linear direction of the gradient.</param>
		public LinearGradient(ThemeEnumValue<LinearGradientMode> mode)
		{
			if (mode == null)
				throw new ArgumentException();
			Mode = mode;
		}
		/// <summary>
		/// Instantiate a new LinearGradient instance that represents the between left to right gradient mode.
		/// </summary>
		public LinearGradient()
		{
		}
		#endregion

		#region serialization
		private const string c_propMode = "Mode";

		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReset()
		{
			Mode = s_defaultMode;
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName)
		{
			switch (propName)
			{
				case c_propMode:
					Mode = (ThemeEnumValue<LinearGradientMode>)serializer.ReadObject(typeof(ThemeEnumValue<LinearGradientMode>));
					break;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeWrite(Serializer serializer)
		{
			if (!Mode.Equals(s_defaultMode))
				serializer.WriteObjectProp(c_propMode, Mode, false);
		}
		#endregion

		/// <summary>
		/// Returns the color and gradient values required to construct a Brush object for rendering.
		/// This method is meant for internal use, and should not be called by user code.
		/// </summary>
		/// <param name="angle">When the method returns, it contains the gradient angle (degrees).</param>
		/// <returns></returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool GetBrushAttrs(out float angle)
		{
			// The angle stays 0 when Mode can't be resolved, and callers use it only on true.
			angle = 0f;
			LinearGradientMode mode;
			if (!Mode.TryGetValue(out mode))
				return false;
			// The enum cast goes by underlying numeric value, so the angle depends on GradientMode
			// numbering its members the same way as LinearGradientMode.
			angle = Utils.Utils.GradientModeToAngle((GradientMode)mode);
			return true;
		}

		/// <summary>
		/// Indicates whether this LinearGradient is equal to another.  Two LinearGradient objects are said to
		/// be equal if their values are equal (i.e specify the same gradient mode).
		/// </summary>
		/// <param name="obj">The object to compare with this LinearGradient.</param>
		/// <returns>True if the values of the two LinearGradient objects are equal.</returns>
		public override bool Equals(object obj)
		{
			LinearGradient lg = obj as LinearGradient;
			if (lg == null)
				return false;
			return Mode.Equals(lg.Mode);
		}
		/// <summary>
		/// A hash code for this LinearGradient.
		/// </summary>
		/// <returns>A hafsh code.</returns>
		public override int GetHashCode()
		{
			return Mode.GetHashCode();
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="newType"></param>
		/// <returns></returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public override GradientModeBase Convert(ThemeBackgroundType newType)
		{
			if ((newType & GradientType) != 0)
				return this;
			// Only the mode bits are compared. A newType with neither mode bit falls out of the
			// switch and throws.
			switch (newType & ThemeBackgroundType.GradientMode)
			{
				case ThemeBackgroundType.RadialGradient:
					// The shared radial default is returned, and the linear direction is not
					// carried over.
					return RadialGradient.Default;
				case ThemeBackgroundType.LinearGradient:
					return this;
			}
			throw new EShouldNeverBeHere();
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override bool Valid
		{
			get
			{
				return Mode.HasValue;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override ThemeBackgroundType GradientType
		{
			get
			{
				return ThemeBackgroundType.LinearGradient;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="obj"></param>
		/// <returns></returns>
		public override bool IsStateEqual(object obj)
		{
			LinearGradient lg = obj as LinearGradient;
			if (lg == null) return false;
			return Mode.IsStateEqual(lg.Mode);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="r"></param>
		/// <returns></returns>
		public override bool ContainsReference(ThemeItem r)
		{
			return Mode.ContainsReference(r);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="references"></param>
		public override void GetReferences(List<ThemeItem> references)
		{
			Mode.GetReferences(references);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="oldRef"></param>
		/// <param name="newRef"></param>
		/// <returns></returns>
		public override object ReplaceReference(ThemeItem oldRef, ThemeItem newRef)
		{
			if (!ContainsReference(oldRef))
				return this;
			return new LinearGradient((ThemeEnumValue<LinearGradientMode>)Mode.ReplaceReference(oldRef, newRef));
		}
	}

	/// <summary>
	/// Represents a radial gradient mode, which is geometrically distributed from the center of some object.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public class RadialGradient : GradientModeBase
	{
		#region data
		/// <summary>
		/// This is declared before Default for the same ordering reason, since the constructor
		/// throws on a null center.
		/// </summary>
		private static readonly ThemeGradientCenterValue s_defaultCenter = ThemeGradientCenterValue.Default;

		/// <summary>
		/// The default radial gradient object, which is centered in the center of the object.
		/// </summary>
		public static readonly RadialGradient Default = new RadialGradient(s_defaultCenter);

		/// <summary>
		/// Gets the position of the center of the radial gradient.  This is a Dynamic value and may be a constant position, may refer to other
		/// external positions, or may refer to %Location and %Size values, to specify relative locations.
		/// </summary>
		/// <remarks>
		/// <para>For example, this may be specified using static values, in which case the center will be at the given position relative to the object.</para>
		/// <para>Or the values may specify that the center is based on some fractional distance into the object horizontally and vertically.  E.g. if the
		/// values specify 0.5f horizontal, and 0.5f vertical, then the center is the midpoint of the object.</para>
		/// </remarks>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public ThemeGradientCenterValue Center { get; private set; } = s_defaultCenter;
		#endregion

		#region constructors
		/// <summary>
		/// Instantiate a new instance of RadialGradient, with a default center of the radial gradiant.
		/// </summary>
		public RadialGradient()
		{
		}

		/// <summary>
		/// Instantiate a new instance of RadialGradient, with a specified center.
		/// </summary>
		/// <param name="center">Specifies the position of the center of the radial gradient.</param>
		public RadialGradient(Point center)
			: this(new ThemeGradientCenterValue(center))
		{
		}

		/// <summary>
		/// Instantiate a new instance of RadialGradient, with the specified center position, which is a Dynamic value.
		/// </summary>
		/// <param name="center">Specifies the position of the center of the radial gradient.  This is a Dynamic value.</param>
		public RadialGradient(ThemeGradientCenterValue center)
		{
			if (center == null)
				throw new ArgumentException();
			Center = center;
		}
		#endregion

		#region serialization
		private const string c_propCenter = "Center";
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReset()
		{
			Center = s_defaultCenter;
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName)
		{
			switch (propName)
			{
				case c_propCenter:
					Center = (ThemeGradientCenterValue)serializer.ReadObject(typeof(ThemeGradientCenterValue));
					break;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeWrite(Serializer serializer)
		{
			if (!Center.Equals(s_defaultCenter))
				serializer.WriteObjectProp(c_propCenter, Center, false);
		}
		#endregion

		/// <summary>
		/// Returns the color and gradient values required to construct a Brush object for rendering.
		/// This method is meant for internal use, and should not be called by user code.
		/// </summary>
		/// <param name="center">When the method returns, it contains the center of the radial gradient.</param>
		/// <returns>True if the call succeeds.</returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public bool GetBrushAttrs(out Point center)
		{
			// Callers use center only when this returns true.
			if (!Center.TryGetValue(out center))
				return false;
			return true;
		}
		/// <summary>
		/// Indicates whether this RadialGradient is equal to another.  Two RadialGradient objects are said to
		/// be equal if their values are equal (i.e specify the same gradient mode).
		/// </summary>
		/// <param name="obj">The object to compare with this LinearGradient.</param>
		/// <returns>True if the values of the two RadialGradient objects are equal.</returns>
		public override bool Equals(object obj)
		{
			RadialGradient rg = obj as RadialGradient;
			if (rg == null)
				return false;
			return Center.Equals(rg.Center);
		}
		/// <summary>
		/// A hash code for this RadialGraident.
		/// </summary>
		/// <returns>A hash code.</returns>
		public override int GetHashCode()
		{
			return Center.GetHashCode();
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="newType"></param>
		/// <returns></returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public override GradientModeBase Convert(ThemeBackgroundType newType)
		{
			if ((newType & GradientType) != 0)
				return this;
			switch (newType & ThemeBackgroundType.GradientMode)
			{
				case ThemeBackgroundType.RadialGradient:
					return this;
				case ThemeBackgroundType.LinearGradient:
					// The center is discarded, and every radial mode converts to the shared
					// horizontal gradient.
					return LinearGradient.Horizontal;
			}
			throw new EShouldNeverBeHere();
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override ThemeBackgroundType GradientType
		{
			get
			{
				return ThemeBackgroundType.RadialGradient;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override bool Valid
		{
			get
			{
				return Center.HasValue;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="obj"></param>
		/// <returns></returns>
		public override bool IsStateEqual(object obj)
		{
			RadialGradient rg = obj as RadialGradient;
			if (rg == null) return false;
			return Center.IsStateEqual(rg.Center);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="r"></param>
		/// <returns></returns>
		public override bool ContainsReference(ThemeItem r)
		{
			return Center.ContainsReference(r);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="references"></param>
		public override void GetReferences(List<ThemeItem> references)
		{
			Center.GetReferences(references);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="oldRef"></param>
		/// <param name="newRef"></param>
		/// <returns></returns>
		public override object ReplaceReference(ThemeItem oldRef, ThemeItem newRef)
		{
			if (!ContainsReference(oldRef))
				return this;
			return new RadialGradient((ThemeGradientCenterValue)Center.ReplaceReference(oldRef, newRef));
		}
	}

	/// <summary>
	/// Represents a gradient background.  This type of background is either a solid color,
	/// one of several gradient types (e.g. two color gradient, multi color gradient), or a
	/// texture brush.
	/// </summary>
	public class ThemeGradientBackground : ThemeBackground
	{
		#region data
		/// <summary>
		/// The solid color defaults to White, while the default gradient colors are both
		/// transparent.
		/// </summary>
		private static readonly ThemeColorValue s_defaultSolidColor = ThemeColorValue.White;
		private static readonly GradientColors s_defaultColors = TwoColorGradient.Default;
		/// <summary>
		/// The default mode is the shared LinearGradient.Horizontal instance, which is also what
		/// radial modes convert to.
		/// </summary>
		private static readonly GradientModeBase s_defaultMode = LinearGradient.Horizontal;
		#endregion

		#region public members
		/// <summary>
		/// Gets solid background color.
		/// </summary>
		public ThemeColorValue SolidColor { get; private set; } = s_defaultSolidColor;

		/// <summary>
		/// Gets the Colors that are used in the gradient.
		/// </summary>
		public GradientColors Colors { get; private set; } = s_defaultColors;

		/// <summary>
		/// Gets the Mode that describes the distribution of the colors in the gradient.
		/// </summary>
		public GradientModeBase Mode { get; private set; } = s_defaultMode;
		#endregion

		#region constructors
		/// <summary>
		/// Instantiate a new ThemeGradientBackground instance with the default solid color,
		/// colors, and gradient mode.
		/// </summary>
		public ThemeGradientBackground()
		{
		}

		/// <summary>
		/// Instantiate a new ThemeGradientBackground instance with the specified solid color,
		/// colors, and gradient mode.
		/// </summary>
		/// <param name="solidColor">The solid color of this ThemeGradientBackground instance.</param>
		/// <param name="colors">The color of this ThemeGradientBackground instance.</param>
		/// <param name="mode">The mode of this ThemeGradientBackground instance.</param>
		public ThemeGradientBackground(Color solidColor, GradientColors colors, GradientModeBase mode)
			: this(new ThemeColorValue(solidColor), colors, mode)
		{
		}

		/// <summary>
		/// Instantiate a new ThemeGradientBackground instance with the specified solid color,
		/// colors, and gradient mode, which are dynamic values.
		/// </summary>
		/// <param name="solidColor">The solid color of this ThemeGradientBackground instance.</param>
		/// <param name="colors">The colors of this ThemeGradientBackground instance.</param>
		/// <param name="mode">The mode of this ThemeGradientBackground instance.</param>
		public ThemeGradientBackground(ThemeColorValue solidColor, GradientColors colors, GradientModeBase mode)
		{
			// Every member dereferences these three without checks, so a null is rejected here.
			if (solidColor == null || colors == null || mode == null)
				throw new ArgumentException();
			SolidColor = solidColor;
			Colors = colors;
			Mode = mode;
		}
		#endregion

		#region serialization
		private const string c_propSolidColor = "SolidColor";
		private const string c_propColors = "Colors";
		private const string c_propMode = "Mode";

		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReset()
		{
			SolidColor = s_defaultSolidColor;
			Colors = s_defaultColors;
			Mode = s_defaultMode;
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName)
		{
			switch (propName)
			{
				case c_propSolidColor:
					SolidColor = (ThemeColorValue)serializer.ReadObject(typeof(ThemeColorValue));
					break;
				case c_propColors:
					// Colors and Mode are typed as abstract bases, so they are read with the
					// untyped ReadObject. They are written below with true, where SolidColor is
					// written with false.
					Colors = (GradientColors)serializer.ReadObject();
					break;
				case c_propMode:
					Mode = (GradientModeBase)serializer.ReadObject();
					break;
				default:
					base.SerializeReadProp(serializer, propName, type, objectName);
					break;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeWrite(Serializer serializer)
		{
			if (!SolidColor.Equals(s_defaultSolidColor))
				serializer.WriteObjectProp(c_propSolidColor, SolidColor, false);
			if (!Colors.Equals(s_defaultColors))
				serializer.WriteObjectProp(c_propColors, Colors, true);
			if (!Mode.Equals(s_defaultMode))
				serializer.WriteObjectProp(c_propMode, Mode, true);
			// Own properties are written before the base ones. On read, names not handled above go
			// to the base.
			base.SerializeWrite(serializer);
		}
		#endregion

		/// <summary>
		/// Returns true if two ThemeGradientBackground objects are equal.
		/// </summary>
		/// <param name="obj">The object to compare with this ThemeGradientBackground.</param>
		/// <returns>True if the two ThemeGradientBackground objects are equal.</returns>
		public override bool Equals(object obj)
		{
			ThemeGradientBackground bg = obj as ThemeGradientBackground;
			if (bg == null)
				return false;
			return
				SolidColor.Equals(bg.SolidColor) &&
				Colors.Equals(bg.Colors) &&
				Mode.Equals(bg.Mode);
		}
		/// <summary>
		/// Returns a hash code for this ThemeGradientBackground.
		/// </summary>
		/// <returns>A hash code.</returns>
		public override int GetHashCode()
		{
			return SolidColor.GetHashCode() ^ Colors.GetHashCode() ^ Mode.GetHashCode();
		}

		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <returns></returns>
		public override Color? GetSolidColor()
		{
			// Null means SolidColor does not resolve at the moment, not that no color was set.
			if (SolidColor.HasValue)
				return SolidColor.Value;
			return null;
		}
		/// <summary>
		/// This is derived from Colors, not from SolidColor. It gives Color1 for a two-color
		/// gradient, and the first stop or White for a multi-color one.
		/// </summary>
		public ThemeColorValue GetDefSolidColor()
		{
			return Colors.GetDefSolidColor();
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="newType"></param>
		/// <returns></returns>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public override ThemeBackground Convert(ThemeBackgroundType newType)
		{
			// Only the exact Solid value becomes a solid background. It keeps SolidColor and drops
			// the gradient.
			if (newType == ThemeBackgroundType.Solid)
				return new ThemeSolidBackground(SolidColor);
			// The same instance comes back when newType already holds every bit of the current
			// kind. Otherwise both halves are converted with the same newType, and each half
			// returns itself if newType already has its own bit.
			if ((newType & BackgroundType) == BackgroundType)
				return this;
			// The halves may come back as shared instances such as TwoColorGradient.Default,
			// LinearGradient.Horizontal or RadialGradient.Default.
			return new ThemeGradientBackground(SolidColor, Colors.Convert(newType), Mode.Convert(newType));
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <returns></returns>
		public override ThemeBrushBase GetBrush()
		{
			Color c1, c2;
			ColorBlend cb;
			Blend blend;
			Point center;
			float angle;
			// BackgroundType combines the Colors kind with the Mode kind. Each case casts Colors
			// and Mode to the classes its name implies, and any other combination throws. If any
			// attribute lookup fails, the result is a null brush, never a partly filled one.
			switch (BackgroundType)
			{
				case ThemeBackgroundType.MultiColorLinear:
					if (!((MultiColorGradient)Colors).GetBrushAttrs(out cb))
						return null;
					if (!((LinearGradient)Mode).GetBrushAttrs(out angle))
						return null;
					return new ThemeMultiColorLinearBrush() { Angle = angle, InterpolationColors = cb };
				case ThemeBackgroundType.MultiColorRadial:
					if (!((MultiColorGradient)Colors).GetBrushAttrs(out cb))
						return null;
					if (!((RadialGradient)Mode).GetBrushAttrs(out center))
						return null;
					return new ThemeMultiColorRadialBrush() { Center = center, InterpolationColors = cb };
				case ThemeBackgroundType.TwoColorLinear:
					if (!((TwoColorGradient)Colors).GetBrushAttrs(out c1, out c2, out blend))
						return null;
					if (!((LinearGradient)Mode).GetBrushAttrs(out angle))
						return null;
					return new ThemeTwoColorLinearBrush() { Angle = angle, Blend = blend, EndColor = c2, StartColor = c1 };
				case ThemeBackgroundType.TwoColorRadial:
					if (!((TwoColorGradient)Colors).GetBrushAttrs(out c1, out c2, out blend))
						return null;
					if (!((RadialGradient)Mode).GetBrushAttrs(out center))
						return null;
					// In the radial case Color1 becomes the center color and Color2 the surround
					// color. In the linear case above they are the start and end colors.
					return new ThemeTwoColorRadialBrush() { Center = center, Blend = blend, SurroundColor = c2, CenterColor = c1 };
				default:
					throw new EShouldNeverBeHere();
			}
		}

		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override ThemeBackgroundType BackgroundType
		{
			get
			{
				// The colors half and the mode half contribute separate bits. GetBrush relies on
				// this OR matching one of its four combined cases.
				return Colors.GradientType | Mode.GradientType;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override bool Valid
		{
			get
			{
				// All three parts must resolve, SolidColor included, even though GetBrush never
				// reads SolidColor.
				return
					SolidColor.HasValue &&
					Colors.Valid &&
					Mode.Valid;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="obj"></param>
		/// <returns></returns>
		public override bool IsStateEqual(object obj)
		{
			ThemeGradientBackground tg = obj as ThemeGradientBackground;
			if (tg == null) return false;
			return
				SolidColor.IsStateEqual(tg.SolidColor) &&
				Colors.IsStateEqual(tg.Colors) &&
				Mode.IsStateEqual(tg.Mode);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="r"></param>
		/// <returns></returns>
		public override bool ContainsReference(ThemeItem r)
		{
			// This stops at the first part that holds r.
			return
				SolidColor.ContainsReference(r) ||
				Colors.ContainsReference(r) ||
				Mode.ContainsReference(r);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="references"></param>
		public override void GetReferences(List<ThemeItem> references)
		{
			// References are collected from all three parts in this order, appended to the
			// caller's list.
			SolidColor.GetReferences(references);
			Colors.GetReferences(references);
			Mode.GetReferences(references);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="oldRef"></param>
		/// <param name="newRef"></param>
		/// <returns></returns>
		public override object ReplaceReference(ThemeItem oldRef, ThemeItem newRef)
		{
			if (!ContainsReference(oldRef))
				return this;
			return new ThemeGradientBackground(
				(ThemeColorValue)SolidColor.ReplaceReference(oldRef, newRef),
				(GradientColors)Colors.ReplaceReference(oldRef, newRef),
				(GradientModeBase)Mode.ReplaceReference(oldRef, newRef));
		}
	}

	/// <summary>
	/// Background prop, which contains a theme background object.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public class BackgroundProp : ThemeProp<ThemeBackground>
	{
		#region static members
		private const ThemeBackgroundType c_defAllowedTypes = ThemeBackgroundType.All;
		private const BackgroundFlags c_defFlags = BackgroundFlags.AllowTransparent;
		#endregion
		#region data
		private const string c_propAllowedTypes = "AllowedTypes";
		private const string c_propAllowTransparent = "AllowTransparent";
		#endregion
		#region public members
		/// <summary>
		/// Gets the set of allowed background types for this prop.  Only actual values are checked/changed.  Default values of other props are not changed.
		/// </summary>
		public ThemeBackgroundType AllowedTypes { get; set; } = ThemeBackgroundType.All;
		/// <summary>
		/// Gets extra background flags.
		/// </summary>
		public BackgroundFlags Flags { get; set; } = BackgroundFlags.AllowTransparent;
		#endregion
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReset()
		{
			// Own fields are reset before the base reset runs.
			AllowedTypes = c_defAllowedTypes;
			Flags = c_defFlags;
			base.SerializeReset();
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName)
		{
			switch (propName)
			{
				case c_propValue:
					// The value may be any ThemeBackground subclass, so it is read untyped, and
					// c_propValue is handled here before the base sees it.
					Value = (ThemeBackground)serializer.ReadObject();
					break;
				case c_propAllowedTypes:
					AllowedTypes = (ThemeBackgroundType)serializer.ReadEnum(typeof(ThemeBackgroundType));
					break;
				case c_propAllowTransparent:
					// Only the AllowTransparent bit changes here, and the other bits of Flags keep
					// their current values.
					if (serializer.ReadBool())
						Flags |= BackgroundFlags.AllowTransparent;
					else
						Flags &= ~BackgroundFlags.AllowTransparent;
					break;
				default:
					base.SerializeReadProp(serializer, propName, type, objectName);
					break;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		protected override void SerializeWrite(Serializer serializer)
		{
			if (AllowedTypes != c_defAllowedTypes)
				serializer.WriteEnumProp<ThemeBackgroundType>(c_propAllowedTypes, AllowedTypes);
			// AllowTransparent is on by default, so it is written only when cleared, and then
			// always as false. No other flag bits are saved.
			if ((Flags & BackgroundFlags.AllowTransparent) != BackgroundFlags.AllowTransparent)
				serializer.WriteBoolProp(c_propAllowTransparent, (Flags & BackgroundFlags.AllowTransparent) != 0);
			// The value is saved here only when it is a constant.
			if (IsValueConst)
				serializer.WriteObjectProp(c_propValue, m_Value, true);
			base.SerializeWrite(serializer);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="value"></param>
		/// <returns></returns>
		protected override object ConvertReferenceValue(object value)
		{
			// A value arriving through a reference is passed through CheckBackgroundType with this
			// prop's AllowedTypes.
			return ((ThemeBackground)base.ConvertReferenceValue(value)).CheckBackgroundType(AllowedTypes);
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		/// <param name="source"></param>
		[EditorBrowsable(EditorBrowsableState.Never)]
		public override void AssignAttrsFrom(ThemeItem source)
		{
			// The base attributes are assigned first. The two background limits are copied only
			// when source is also a BackgroundProp; otherwise they keep their current values.
			base.AssignAttrsFrom(source);

			BackgroundProp bgp = source as BackgroundProp;
			if (bgp != null)
			{
				AllowedTypes = bgp.AllowedTypes;
				Flags = bgp.Flags;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override ValueConverter Converter
		{
			get
			{
				return ValueConverter.Background;
			}
		}
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override bool HasValue
		{
			get
			{
				ThemeBackground val;
				// A value that resolves to null or to an invalid background counts as having no
				// value.
				if (TryGetValue(out val))
					return val != null && val.Valid;
				return false;
			}
		}
	}

	#region theme section prop bags
	/// <summary>
	/// Theme section prop bags are prop bags that describe the fields of some theme section.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public abstract class ThemeSectionPropBag : ThemeItem
	{
	}
	/// <summary>
	/// Section prop bag for the base theme properties.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public class BaseThemePropertiesPropBag : ThemeSectionPropBag
	{
	}
	/// <summary>
	/// Section prop bag for product properties.
	/// </summary>
	[EditorBrowsable(EditorBrowsableState.Never)]
	public class ProductPropBag : ThemeSectionPropBag
	{
		/// <summary>
		/// Overrides the base class method.
		/// </summary>
		public override ThemeItemAttrs Attrs
		{
			get
			{
				return ThemeItemAttrs.FixedTree;
			}
		}
	}
	#endregion
}
