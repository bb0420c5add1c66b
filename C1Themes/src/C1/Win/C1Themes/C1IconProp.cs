/*
 * Converts icon objects of five kinds (bitmap, font, polygon, path and composite) to and from a
 * flat set of named theme child properties. SetValue fills the children from an icon and records
 * its kind name in IconType. GetValue reads IconType and builds a new icon of that kind, applying
 * only the children that hold a value. A composite icon keeps its parts as nested C1IconProp items
 * in the Icons collection, which is written under the "Icons" name and read back through
 * SerializeReadProp. C1IconCollection is that list of child theme items, and its owner's Attrs
 * decide whether Reset clears it and whether empty items are skipped on write.
 */
using C1.Framework;
using C1.Win.C1Input;
using C1.Win.C1Themes.Serialization;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Themes
{
    /// <include file='Doc/C1IconProp.xml' path='docs/doc[@for="C1IconProp"]'/>
    public class C1IconProp : ThemePropBase
    {
        /// <summary>
        /// Property name used by SerializeWrite to write the Icons collection and by
        /// SerializeReadProp to recognise it when reading; sharing one constant keeps the two sides
        /// matched.
        /// </summary>
        private const string IconsName = "Icons";

        /// <include file='Doc/C1IconProp.xml' path='docs/doc[@for="C1IconProp.Icons"]'/>
        public C1IconCollection Icons { get; }

        /// <include file='Doc/C1IconProp.xml' path='docs/doc[@for="C1IconProp.ctor"]'/>
        public C1IconProp()
        {
            // The collection gets this item as owner so it can read this item's Attrs. Those
            // return InitChildren, so the collection's Reset keeps its items and its Write skips
            // child items whose tree is empty.
            Icons = new C1IconCollection(this);
        }

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]'/>
        protected override void InitChildren()
        {
            // Each child registered here has a private accessor in the props region that finds it
            // by the same string and casts it to the same type, so a rename or type change has to
            // be made in both places. IconType stores the kind name that GetValue switches on.
            Children.AddInt(new StringProp { Name = "IconType" });

            // Common to every kind: DefineC1IconProperties and GetValueCompositeIcon read these,
            // and every SetValue helper writes them.
            Children.AddInt(new StringProp { Name = "Key" });
            Children.AddInt(new ColorProp { Name = "BackColor" });
            Children.AddInt(new ColorProp { Name = "Color" });
            // Height and Width are separate integers; GetValue rebuilds the icon's Size only when
            // both hold a value.
            Children.AddInt(new IntProp { Name = "Height" });
            Children.AddInt(new IntProp { Name = "Width" });
            Children.AddInt(new ThicknessProp { Name = "Padding" });
            
            // Read only by GetValueFontIcon and written only by SetValueFontIcon.
            Children.AddInt(new StringProp { Name = "Text" });
            Children.AddInt(new FontProp { Name = "Font" });

            // Used only by the bitmap kind. ImageList is stored as a string taken from
            // icon.ImageList?.ToString().
            Children.AddInt(new ImageProp { Name = "Source" });
            Children.AddInt(new StringProp { Name = "ImageList" });
            Children.AddInt(new StringProp { Name = "ImageKey" });
            Children.AddInt(new IntProp { Name = "ImageIndex" });
            // nameof keeps these child names equal to the C1BitmapIcon property names, and the
            // accessors look them up the same way.
            Children.AddInt(new EnumProp<ShowAsMonochrome> { Name = nameof(C1BitmapIcon.ShowAsMonochrome) });
            Children.AddInt(new EnumProp<Stretch> { Name = nameof(C1BitmapIcon.Stretch) });
            
            // Used by the polygon and path kinds through DefineVectorIconProperties and their
            // SetValue helpers.
            Children.AddInt(new ColorProp { Name = "Stroke" });
            Children.AddInt(new DoubleProp { Name = "StrokeThickness" });
            Children.AddInt(new BoolProp { Name = "AllowSmoothing" });
            Children.AddInt(new RectangleProp { Name = "ViewBox" });

            // Polygon
            Children.AddInt(new BoolProp { Name = "IsClosed" });
            // Points is stored as text. Utils.PointsToString writes it, and
            // Utils.TryPointsFromString parses it back; a string that fails to parse leaves the
            // icon's Points unchanged.
            Children.AddInt(new StringProp { Name = "Points" });

            // Path
            Children.AddInt(new StringProp { Name = "Data" });
        }

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]'/>
        public override ThemeItemAttrs Attrs { get { return ThemeItemAttrs.InitChildren; } }

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.IsValueConst#Public"]'/>
        public override bool IsValueConst
        {
            get
            {
                return false;
            }
        }

        #region default value

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.GetDefaultValue#Public"]'/>
        public override DefaultValue GetDefaultValue()
        {
            // Wraps null, which matches what GetValue returns when IconType holds no value.
            return new DefaultValue(null);
        }

        #endregion

        #region serialization

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.SerializeReadProp#Protected"]'/>
        /// <include file='Doc/ThemePropBase.xml' path='docs/doc[@for="ThemePropBase.SerializeReadProp(Serializer,string,Type,string)"]'/>
        protected override void SerializeReadProp(Serializer serializer, string propName, Type type, string objectName)
        {
            // Only the "Icons" entry is routed into the collection. Every other name, including
            // all registered children, goes to the base implementation.
            if (propName == IconsName)
            {
                // Fills the existing collection instance. Icons has no setter, so the instance
                // created in the constructor stays for the life of this item.
                serializer.ReadObject(Icons);
                return;
            }
            base.SerializeReadProp(serializer, propName, type, objectName);
        }

        #endregion

        #region CopyFrom

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.AssignFrom(ThemeItem)"]'/>
        public override void AssignFrom(ThemeItem source)
        {
            // Only another C1IconProp has an Icons collection to copy. For any other source, only
            // the base copy runs.
            if (source is C1IconProp cs)
            {
                // Clearing first drops items from an earlier value. AddRange copies references, so
                // afterwards both props hold the same child item objects, not copies.
                Icons.Clear();
                Icons.AddRange(cs.Icons);
            }
            // The base copy runs after the Icons collection has been replaced.
            base.AssignFrom(source);
        }

        #endregion

        #region Value

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.GetValue#Protected"]'/>
        protected override object GetValue()
        {
            string iconType;
            // With no stored kind there is nothing to build, so GetValue returns null.
            if (!IconTypeProp.TryGetValue(out iconType))
                return null;

            // The labels are the same type names that the SetValue helpers store. For example, a
            // stored "C1PathIcon" leads to GetValuePathIcon. Any other string falls to the default
            // case and yields null.
            switch (iconType)
            {
                case nameof(C1BitmapIcon):
                    return GetValueBitmapIcon();
                case nameof(C1FontIcon):
                    return GetValueFontIcon();
                case nameof(C1PolygonIcon):
                    return GetValuePolygonIcon();
                case nameof(C1PathIcon):
                    return GetValuePathIcon();
                case nameof(C1CompositeIcon):
                    return GetValueCompositeIcon();
                default:
                    return null;
            }
        }

        /// <summary>
        /// Applies the properties common to all kinds, each only when its child holds a value, so
        /// unset ones keep the icon's own defaults. Size needs both numbers: with Height 16 and
        /// Width 24 the icon gets Size(24, 16); if only one is set, Size is left as it is.
        /// </summary>
        private void DefineC1IconProperties(C1Icon icon)
        {
            // Padding is tested with IsEmpty and read through Value, not through TryGetValue.
            if (!PaddingProp.IsEmpty)
                icon.Padding = PaddingProp.Value;

            string Key;
            if (KeyProp.TryGetValue(out Key))
                icon.Key = Key;

            Color backColor;
            if (BackColorProp.TryGetValue(out backColor))
                icon.BackColor = backColor;

            Color color;
            if (ColorProp.TryGetValue(out color))
                icon.Color = color;

            int height, width;
            if (HeightProp.TryGetValue(out height) && WidthProp.TryGetValue(out width))
                icon.Size = new Size(width, height);
        }

        /// <summary>
        /// Creates the bitmap icon, applies the common properties first, then the image-related
        /// ones below.
        /// </summary>
        private C1BitmapIcon GetValueBitmapIcon()
        {
            C1BitmapIcon icon = new C1BitmapIcon();
            DefineC1IconProperties(icon);

            string ImageList;
            if (ImageListProp.TryGetValue(out ImageList))
                icon.ImageList = ImageList;

            string imageKey;
            if (ImageKeyProp.TryGetValue(out imageKey))
                icon.ImageKey = imageKey;

            int imageIndex;
            if (ImageIndexProp.TryGetValue(out imageIndex))
                icon.ImageIndex = imageIndex;

            ShowAsMonochrome showAsMonochrome;
            // For the two enum children, the value is applied only when TryGetValue succeeds and
            // HasValue is also true.
            if (ShowAsMonochromeProp.TryGetValue(out showAsMonochrome) && ShowAsMonochromeProp.HasValue)
                icon.ShowAsMonochrome = showAsMonochrome;

            Stretch streatch;
            if (StretchProp.TryGetValue(out streatch) && StretchProp.HasValue)
                icon.Stretch = streatch;

            ThemeImage themeImage;
            // Source holds a ThemeImage wrapper; only its Image is assigned to the icon.
            if (SourceProp.TryGetValue(out themeImage))
                icon.Source = themeImage.Image;

            return icon;
        }

        /// <summary>
        /// Font icon: Text comes from TryGetValue, and Font is applied only when the Font child is
        /// not empty.
        /// </summary>
        private C1FontIcon GetValueFontIcon()
        {
            C1FontIcon icon = new C1FontIcon();
            DefineC1IconProperties(icon);

            string Text;
            if (TextProp.TryGetValue(out Text))
                icon.Text = Text;

            if (!FontProp.IsEmpty)
                icon.Font = FontProp.Value;

            return icon;
        }

        /// <summary>
        /// Shared by the polygon and path builders: applies the common properties, then ViewBox,
        /// stroke and smoothing.
        /// </summary>
        private void DefineVectorIconProperties(C1VectorIcon vectorIcon)
        {
            DefineC1IconProperties(vectorIcon);

            if (!ViewBoxProp.IsEmpty)
                vectorIcon.ViewBox = ViewBoxProp.Value;

            double Thickness;
            if (StrokeThicknessProp.TryGetValue(out Thickness))
                vectorIcon.StrokeThickness = Convert.ToSingle(Thickness);

            Color color;
            if (StrokeProp.TryGetValue(out color))
                vectorIcon.Stroke = color;

            bool antialiasing;
            // Applied under the same pair of checks as the bitmap enums: a successful TryGetValue
            // and HasValue.
            if (AllowSmoothingProp.TryGetValue(out antialiasing) && AllowSmoothingProp.HasValue)
                vectorIcon.AllowSmoothing = antialiasing;
        }

        private C1PolygonIcon GetValuePolygonIcon()
        {
            C1PolygonIcon icon = new C1PolygonIcon();
            DefineVectorIconProperties(icon);

            string Points;
            PointF[] points;
            // Both conditions must hold: a stored string and a successful parse into a PointF
            // array.
            if (PointsProp.TryGetValue(out Points) && Utils.Utils.TryPointsFromString(Points, out points))
                icon.Points = points;

            bool isClosed;
            if (IsClosedProp.TryGetValue(out isClosed) && IsClosedProp.HasValue)
                icon.IsClosed = isClosed;

            return icon;
        }

        /// <summary>
        /// The path's Data string is copied as is; it is not parsed here.
        /// </summary>
        private C1PathIcon GetValuePathIcon()
        {
            C1PathIcon icon = new C1PathIcon();
            DefineVectorIconProperties(icon);

            string Data;
            if (DataProp.TryGetValue(out Data))
                icon.Data = Data;

            return icon;
        }

        /// <summary>
        /// Sets the common properties inline, with the same checks as DefineC1IconProperties, then
        /// builds the parts from Icons.
        /// </summary>
        private C1CompositeIcon GetValueCompositeIcon()
        {
            C1CompositeIcon icon = new C1CompositeIcon();

            if (!PaddingProp.IsEmpty)
                icon.Padding = PaddingProp.Value;

            string Key;
            if (KeyProp.TryGetValue(out Key))
                icon.Key = Key;

            Color backColor;
            if (BackColorProp.TryGetValue(out backColor))
                icon.BackColor = backColor;

            Color color;
            if (ColorProp.TryGetValue(out color))
                icon.Color = color;

            int height, width;
            if (HeightProp.TryGetValue(out height) && WidthProp.TryGetValue(out width))
                icon.Size = new Size(width, height);

            // The foreach casts each item to C1IconProp, and each child's Value is cast to C1Icon,
            // so the collection must hold only icon props. Parts are added in collection order.
            foreach (C1IconProp childIconProp in Icons)
            {
                icon.Icons.Add((C1Icon)childIconProp.Value);
            }

            return icon;
        }

        #endregion

        #region props
        // common
        private StringProp IconTypeProp { get { return (StringProp)Children["IconType"]; } }
        /// <summary>
        /// Each accessor does a name lookup in Children on every call and casts the result. The
        /// string and type must match the registration in InitChildren.
        /// </summary>
        private StringProp KeyProp { get { return (StringProp)Children["Key"]; } }
        private ColorProp BackColorProp { get { return (ColorProp)Children["BackColor"]; } }
        /// <summary>
        /// This property has the same name as its type. C# resolves "new ColorProp" in InitChildren
        /// to the type and "ColorProp.TryGetValue" in the builders to this property; FontProp below
        /// works the same way.
        /// </summary>
        private ColorProp ColorProp { get { return (ColorProp)Children["Color"]; } }
        private IntProp HeightProp { get { return (IntProp)Children["Height"]; } }
        private IntProp WidthProp { get { return (IntProp)Children["Width"]; } }
        private ThicknessProp PaddingProp { get { return (ThicknessProp)Children["Padding"]; } }

        // FontIcon prop
        private StringProp TextProp { get { return (StringProp)Children["Text"]; } }
        private FontProp FontProp { get { return (FontProp)Children["Font"]; } }

        // PathIcon prop
        private StringProp DataProp { get { return (StringProp)Children["Data"]; } }

        // VectorIcon prop
        private RectangleProp ViewBoxProp { get { return (RectangleProp)Children["ViewBox"]; } }
        private BoolProp AllowSmoothingProp { get { return (BoolProp)Children["AllowSmoothing"]; } }

        // BitmapIcon
        private StringProp ImageListProp { get { return (StringProp)Children["ImageList"]; } }
        private StringProp ImageKeyProp { get { return (StringProp)Children["ImageKey"]; } }
        private IntProp ImageIndexProp { get { return (IntProp)Children["ImageIndex"]; } }
        /// <summary>
        /// Looked up with nameof, the same key InitChildren registers.
        /// </summary>
        private EnumProp<ShowAsMonochrome> ShowAsMonochromeProp { get { return (EnumProp<ShowAsMonochrome>)Children[nameof(C1BitmapIcon.ShowAsMonochrome)]; } }
        private EnumProp<Stretch> StretchProp { get { return (EnumProp<Stretch>)Children[nameof(C1BitmapIcon.Stretch)]; } }

        // DrawingIcon props
        private DoubleProp StrokeThicknessProp { get { return (DoubleProp)Children["StrokeThickness"]; } }
        private ColorProp StrokeProp { get { return (ColorProp)Children["Stroke"]; } }
        private BoolProp IsClosedProp { get { return (BoolProp)Children["IsClosed"]; } }

        private ImageProp SourceProp { get { return (ImageProp)Children["Source"]; } }
        /// <summary>
        /// Holds the text form of the polygon points, as produced by Utils.PointsToString.
        /// </summary>
        private StringProp PointsProp { get { return (StringProp)Children["Points"]; } }

        #endregion

        #region SetValue

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.SerializeWrite#Protected"]'/>
        protected override void SerializeWrite(Serializer serializer)
        {
            // The Icons entry is written only when it has items, so non-composite icons write only
            // the base data.
            if (Icons.Count != 0)
            {
                serializer.WriteObjectProp(IconsName, Icons, false);
            }
            base.SerializeWrite(serializer);
        }

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.SetValue#Protected"]'/>
        protected override void SetValue(object value)
        {
            // A null value raises ArgumentException. A non-null value of none of the five kinds
            // passes every test below and changes nothing.
            if (value == null)
                throw new ArgumentException();

            // Each kind is tested with "as". The matching helper stores the kind name in IconType
            // and fills the children that kind uses.
            C1BitmapIcon bitmapIcon = value as C1BitmapIcon;
            if (bitmapIcon != null)
                SetValueBitmapIcon(bitmapIcon);

            C1FontIcon fontIcon = value as C1FontIcon;
            if (fontIcon != null)
                SetValueFontIcon(fontIcon);

            C1PolygonIcon polygonIcon = value as C1PolygonIcon;
            if (polygonIcon != null)
                SetValuePolygonIcon(polygonIcon);

            C1PathIcon pathIicon = value as C1PathIcon;
            if (pathIicon != null)
                SetValuePathIcon(pathIicon);

            C1CompositeIcon compositeIcon = value as C1CompositeIcon;
            if (compositeIcon != null)
                SetValueCompositeIcon(compositeIcon);
        }

        /// <summary>
        /// Writes the common children and the bitmap ones. Children used only by other kinds are
        /// not touched here.
        /// </summary>
        private void SetValueBitmapIcon(C1BitmapIcon icon)
        {
            IconTypeProp.Value = nameof(C1BitmapIcon);
            PaddingProp.Value = icon.Padding;
            KeyProp.Value = icon.Key;
            BackColorProp.Value = icon.BackColor;
            ColorProp.Value = icon.Color;
            WidthProp.Value = icon.Size.Width;
            HeightProp.Value = icon.Size.Height;

            // Stored as the string returned by ToString(), or null when the icon's ImageList is
            // null.
            ImageListProp.Value = icon.ImageList?.ToString();
            ImageKeyProp.Value = icon.ImageKey;
            ImageIndexProp.Value = icon.ImageIndex;
            ShowAsMonochromeProp.Value = icon.ShowAsMonochrome;
            StretchProp.Value = icon.Stretch;
            // The image is wrapped in a new ThemeImage, which GetValueBitmapIcon unwraps through
            // its Image property.
            SourceProp.Value = new ThemeImage(icon.Source);
        }

        private void SetValueFontIcon(C1FontIcon icon)
        {
            IconTypeProp.Value = nameof(C1FontIcon);
            PaddingProp.Value = icon.Padding;
            KeyProp.Value = icon.Key;
            BackColorProp.Value = icon.BackColor;
            ColorProp.Value = icon.Color;
            WidthProp.Value = icon.Size.Width;
            HeightProp.Value = icon.Size.Height;

            TextProp.Value = icon.Text;
            // The font is wrapped in a ThemeFont before it is stored.
            FontProp.Value = new ThemeFont(icon.Font);
        }

        private void SetValuePolygonIcon(C1PolygonIcon icon)
        {
            IconTypeProp.Value = nameof(C1PolygonIcon);
            PaddingProp.Value = icon.Padding;
            KeyProp.Value = icon.Key;
            BackColorProp.Value = icon.BackColor;
            ColorProp.Value = icon.Color;
            WidthProp.Value = icon.Size.Width;
            HeightProp.Value = icon.Size.Height;

            ViewBoxProp.Value = icon.ViewBox;
            StrokeThicknessProp.Value = icon.StrokeThickness;
            StrokeProp.Value = icon.Stroke;
            AllowSmoothingProp.Value = icon.AllowSmoothing;
            // Turned into text here and parsed back by GetValuePolygonIcon.
            PointsProp.Value = Utils.Utils.PointsToString(icon.Points);
            IsClosedProp.Value = icon.IsClosed;
        }

        private void SetValuePathIcon(C1PathIcon icon)
        {
            IconTypeProp.Value = nameof(C1PathIcon);
            PaddingProp.Value = icon.Padding;
            KeyProp.Value = icon.Key;
            BackColorProp.Value = icon.BackColor;
            ColorProp.Value = icon.Color;
            WidthProp.Value = icon.Size.Width;
            HeightProp.Value = icon.Size.Height;

            ViewBoxProp.Value = icon.ViewBox;
            StrokeThicknessProp.Value = icon.StrokeThickness;
            StrokeProp.Value = icon.Stroke;
            AllowSmoothingProp.Value = icon.AllowSmoothing;
            // Data is stored as the same string the path icon exposes.
            DataProp.Value = icon.Data;
        }

        private void SetValueCompositeIcon(C1CompositeIcon icon)
        {
            // Stores the composite kind and the common properties; the parts go into Icons below.
            IconTypeProp.Value = nameof(C1CompositeIcon);
            PaddingProp.Value = icon.Padding;
            KeyProp.Value = icon.Key;
            BackColorProp.Value = icon.BackColor;
            ColorProp.Value = icon.Color;
            WidthProp.Value = icon.Size.Width;
            HeightProp.Value = icon.Size.Height;

            foreach (C1Icon childIcon in icon.Icons)
            {
                // Each part becomes a new C1IconProp, set through its Value property and added to
                // Icons. GetValueCompositeIcon walks Icons in the same order to rebuild the parts.
                Icons.Add(new C1IconProp { Value = childIcon });
            }
        }

        #endregion

        #region Converter

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Converter#Public"]'/>
        public override ValueConverter Converter
        {
            get
            {
                // Returns the C1Icon converter for this property's value.
                return ValueConverter.C1Icon;
            }
        }

        #endregion
    }

    /// <include file='Doc/C1IconProp.xml' path='docs/doc[@for="C1IconCollection"]'/>
    public class C1IconCollection : System.Collections.Generic.List<ThemeItem>, ISerializable
    {
        /// <summary>
        /// The item whose Attrs decide how Reset and Write behave. It can be null, in which case
        /// the flags count as None.
        /// </summary>
        ThemeItem _owner;

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.ctor"]'/>
        public C1IconCollection(ThemeItem owner)
        {
            _owner = owner;
        }

        private ThemeItemAttrs _Attrs
        {
            get
            {
                // Falls back to None when there is no owner, so an ownerless collection is cleared
                // on Reset and writes every item.
                return _owner != null ? _owner.Attrs : ThemeItemAttrs.None;
            }
        }

        #region ISerializable

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ISerializable.Reset#Private"]'/>
        void ISerializable.Reset()
        {
            // Clears only when the owner lacks the InitChildren flag. A C1IconProp owner returns
            // InitChildren, so its collection keeps its items here.
            if ((_Attrs & ThemeItemAttrs.InitChildren) != ThemeItemAttrs.InitChildren)
                Clear();
        }

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ISerializable.ReadProp#Private"]'/>
        void ISerializable.ReadProp(Serializer serializer, string propName, Type type, string objectName)
        {
            // Each property read yields one object, which is appended in read order. A result that
            // is not a ThemeItem, null included, raises SerializerException with the reader.
            ThemeItem icon = serializer.ReadObject() as ThemeItem;
            if (icon == null)
                throw new SerializerException(serializer.Reader);
            Add(icon);
        }

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ISerializable.Write#Private"]'/>
        void ISerializable.Write(Serializer serializer)
        {
            // With InitChildren set, only items whose tree is not empty are written. Otherwise
            // every item is written.
            if ((_Attrs & ThemeItemAttrs.InitChildren) == ThemeItemAttrs.InitChildren)
            {
                foreach (ThemeItem theme in this)
                {
                    // write prop that changed
                    if (!theme.IsTreeEmpty())
                        serializer.WriteObjectProp(null, theme, false);
                }
            }
            else
            {
                // native collection
                foreach (ThemeItem theme in this)
                {
                    // write all
                    serializer.WriteObjectProp(null, theme, false);
                }
            }
        }

        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ISerializable.AfterDeserialization#Private"]'/>
        void ISerializable.AfterDeserialization(Serializer serializer)
        {

        }
        #endregion
    }
}
