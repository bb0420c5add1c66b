/*
 * Declares theme property bags: each class registers a fixed set of named children, such as
 * colors, images, thicknesses, fonts, integers and further bags, in InitChildren, and reports
 * InitChildren from Attrs. The multi-select classes form an inheritance chain.
 * C1MultiSelectBasePropStylesPropBag registers Background, Border and BorderColor, and
 * C1MultiSelectBaseContentStylesPropBag adds ForeColor. The drop-down and tag editor bags extend
 * that chain. The radial menu bags nest instead: a style bag holds state bags named Default, Hot,
 * Pressed or Disabled, and those hold the actual colors and images.
 */
using System.ComponentModel;

namespace C1.Win.C1Themes
{
    #region C1MultiSelectBaseContentStylesPropBag
    /// <summary>
    /// Through its base chain this bag starts with Background, Border, BorderColor and ForeColor.
    /// It then adds Corners, Width, Image, Margins, Padding and four state bags.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1MultiSelectDropDownButtonStylesPropBag : C1MultiSelectBaseContentStylesPropBag
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            // Runs the content bag's InitChildren, which in turn runs the base prop bag's, so the
            // inherited children are registered ahead of the ones below.
            base.InitChildren();
            
            // Corners and Width are plain integers, while Margins and Padding below are thickness
            // values.
            Children.AddInt(new IntProp()
            { 
                Name = "Corners"
            });
            Children.AddInt(new IntProp()
            { 
                Name = "Width"
            });
            Children.AddInt(new ImageProp()
            { 
                Name = "Image"
            });
            Children.AddInt(new ThicknessProp()
            { 
                Name = "Margins"
            });
            Children.AddInt(new ThicknessProp()
            { 
                Name = "Padding"
            });
            // Each of Hot, Pressed, HotPressed and Disabled is a content bag of its own, so every
            // state carries its own Background, Border, BorderColor and ForeColor.
            Children.AddInt(new C1MultiSelectBaseContentStylesPropBag()
            { 
                Name = "Hot"
            });
            Children.AddInt(new C1MultiSelectBaseContentStylesPropBag()
            { 
                Name = "Pressed"
            });
            Children.AddInt(new C1MultiSelectBaseContentStylesPropBag()
            { 
                Name = "HotPressed"
            });
            Children.AddInt(new C1MultiSelectBaseContentStylesPropBag()
            { 
                Name = "Disabled"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            // Every class in this file returns this same flag from Attrs.
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Extends the content bag with Corners, Font, a border style enum, Margins, Padding, and Hot
    /// and Disabled state bags.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1TagEditorCommonStylesPropBag : C1MultiSelectBaseContentStylesPropBag
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new IntProp()
            { 
                Name = "Corners"
            });
            Children.AddInt(new FontProp()
            { 
                Name = "Font"
            });
            // This is the Windows Forms BorderStyle enum. It is separate from the inherited Border
            // thickness and BorderColor.
            Children.AddInt(new EnumProp<System.Windows.Forms.BorderStyle>()
            { 
                Name = "BorderStyle"
            });
            Children.AddInt(new ThicknessProp()
            { 
                Name = "Margins"
            });
            Children.AddInt(new ThicknessProp()
            { 
                Name = "Padding"
            });
            // Unlike the state bags of the drop-down, tag and remove-button bags, these states use
            // the base prop bag, so Hot and Disabled have Background, Border and BorderColor but
            // no ForeColor.
            Children.AddInt(new C1MultiSelectBasePropStylesPropBag()
            { 
                Name = "Hot"
            });
            Children.AddInt(new C1MultiSelectBasePropStylesPropBag()
            { 
                Name = "Disabled"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Same content-bag base as the drop-down bag, but with Corners, Margins and Padding only. It
    /// has Hot, Pressed and Disabled states and no Width, Image or HotPressed.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1TagEditorTagStylesPropBag : C1MultiSelectBaseContentStylesPropBag
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new IntProp()
            { 
                Name = "Corners"
            });
            Children.AddInt(new ThicknessProp()
            { 
                Name = "Margins"
            });
            Children.AddInt(new ThicknessProp()
            { 
                Name = "Padding"
            });
            // Each state is a content bag, so each state has its own four inherited children.
            Children.AddInt(new C1MultiSelectBaseContentStylesPropBag()
            { 
                Name = "Hot"
            });
            Children.AddInt(new C1MultiSelectBaseContentStylesPropBag()
            { 
                Name = "Pressed"
            });
            Children.AddInt(new C1MultiSelectBaseContentStylesPropBag()
            { 
                Name = "Disabled"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Content-bag base plus Corners, an Image, Margins and Padding. It has Hot and Disabled states
    /// only.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1TagEditorRemoveButtonStylesPropBag : C1MultiSelectBaseContentStylesPropBag
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new IntProp()
            { 
                Name = "Corners"
            });
            // The image is a single child at this level, so it does not vary by state.
            Children.AddInt(new ImageProp()
            { 
                Name = "Image"
            });
            Children.AddInt(new ThicknessProp()
            { 
                Name = "Margins"
            });
            Children.AddInt(new ThicknessProp()
            { 
                Name = "Padding"
            });
            Children.AddInt(new C1MultiSelectBaseContentStylesPropBag()
            { 
                Name = "Hot"
            });
            Children.AddInt(new C1MultiSelectBaseContentStylesPropBag()
            { 
                Name = "Disabled"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Derives from ThemeItem directly and does not call base.InitChildren, so its children are
    /// only ForeColor and Background.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1CheckListNodeStylesPropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {

            Children.AddInt(new ColorProp()
            { 
                Name = "ForeColor"
            });
            Children.AddInt(new BackgroundProp()
            { 
                Name = "Background"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Middle link of the multi-select chain. It is the base of the drop-down, tag editor common,
    /// tag and remove-button bags, and the type of most of their state bags.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1MultiSelectBaseContentStylesPropBag : C1MultiSelectBasePropStylesPropBag
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            // The base registers Background, Border and BorderColor first, and ForeColor is
            // appended, giving four children.
            base.InitChildren();
            
            Children.AddInt(new ColorProp()
            { 
                Name = "ForeColor"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Root of the multi-select chain. It derives from ThemeItem and, unlike the radial menu bags,
    /// does not call base.InitChildren.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1MultiSelectBasePropStylesPropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            Children.AddInt(new BackgroundProp()
            { 
                Name = "Background"
            });
            // Border is a thickness value, and its color is the separate BorderColor child.
            Children.AddInt(new ThicknessProp()
            { 
                Name = "Border"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "BorderColor"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Holds Default and Disabled window state bags, each with BackColor and BorderColor.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1RadialMenuWindowStylePropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            // The radial menu bags call ThemeItem's InitChildren before adding their own children.
            base.InitChildren();
            
            Children.AddInt(new C1RadialMenuWindowStateStylePropBag()
            { 
                Name = "Default"
            });
            Children.AddInt(new C1RadialMenuWindowStateStylePropBag()
            { 
                Name = "Disabled"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Leaf bag for one window state: only a background color and a border color.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1RadialMenuWindowStateStylePropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new ColorProp()
            { 
                Name = "BackColor"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "BorderColor"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// BorderWidth at this level applies to all three position bags, and each of those holds four
    /// state bags, so a value sits three levels down, for example Top, then Hot, then BackColor.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1RadialMenuNavigationButtonStylesPropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new IntProp()
            { 
                Name = "BorderWidth"
            });
            Children.AddInt(new C1RadialMenuNavigationButtonStylePropBag()
            { 
                Name = "Collapsed"
            });
            Children.AddInt(new C1RadialMenuNavigationButtonStylePropBag()
            { 
                Name = "Top"
            });
            Children.AddInt(new C1RadialMenuNavigationButtonStylePropBag()
            { 
                Name = "Nested"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// One position's bag: Default, Hot, Pressed and Disabled state bags, all of the same type.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1RadialMenuNavigationButtonStylePropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new C1RadialMenuNavigationButtonStateStylePropBag()
            { 
                Name = "Default"
            });
            Children.AddInt(new C1RadialMenuNavigationButtonStateStylePropBag()
            { 
                Name = "Hot"
            });
            Children.AddInt(new C1RadialMenuNavigationButtonStateStylePropBag()
            { 
                Name = "Pressed"
            });
            Children.AddInt(new C1RadialMenuNavigationButtonStateStylePropBag()
            { 
                Name = "Disabled"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Leaf bag for one button state: Image, BackColor and BorderColor, so the image can differ per
    /// state.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1RadialMenuNavigationButtonStateStylePropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new ImageProp()
            { 
                Name = "Image"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "BackColor"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "BorderColor"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// A flat bag with no nested children: integers for border width and padding, a font and three
    /// colors.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1RadialMenuTooltipStylePropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new IntProp()
            { 
                Name = "BorderWidth"
            });
            // Padding is held as two separate integers for vertical and horizontal, not as a
            // thickness value.
            Children.AddInt(new IntProp()
            { 
                Name = "PaddingVertical"
            });
            Children.AddInt(new IntProp()
            { 
                Name = "PaddingHorizontal"
            });
            Children.AddInt(new FontProp()
            { 
                Name = "Font"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "BackColor"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "ForeColor"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "BorderColor"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// SubMenuImage is set once at this level, while the colors and fonts live in the four state
    /// bags below.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1RadialMenuItemStylePropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new ImageProp()
            { 
                Name = "SubMenuImage"
            });
            Children.AddInt(new C1RadialMenuItemStateStylePropBag()
            { 
                Name = "Default"
            });
            Children.AddInt(new C1RadialMenuItemStateStylePropBag()
            { 
                Name = "Hot"
            });
            Children.AddInt(new C1RadialMenuItemStateStylePropBag()
            { 
                Name = "Pressed"
            });
            Children.AddInt(new C1RadialMenuItemStateStylePropBag()
            { 
                Name = "Disabled"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }

    /// <summary>
    /// Leaf settings for one item state: six colors, two integer widths, a nested border style bag
    /// and a font.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class C1RadialMenuItemStateStylePropBag : ThemeItem
    {
        #region InitChildren
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.InitChildren#Protected"]' />
        protected override void InitChildren()
        {
            base.InitChildren();
            
            Children.AddInt(new ColorProp()
            { 
                Name = "AccentColor"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "BackColor"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "ForeColor"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "SubmenuArrowColor"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "CheckedHighlightColor"
            });
            Children.AddInt(new ColorProp()
            { 
                Name = "HoveredHighlightColor"
            });
            // These integer widths go with the CheckedHighlightColor and HoveredHighlightColor
            // children above.
            Children.AddInt(new IntProp()
            { 
                Name = "CheckedHighlightWidth"
            });
            Children.AddInt(new IntProp()
            { 
                Name = "HoveredHighlightWidth"
            });
            // Here BorderStyle names a nested bag of type C1RadialMenuItemBorderStylePropBag, not
            // the enum used by the tag editor common bag.
            Children.AddInt(new C1RadialMenuItemBorderStylePropBag()
            { 
                Name = "BorderStyle"
            });
            Children.AddInt(new FontProp()
            { 
                Name = "Font"
            });
        }
        #endregion
        #region Attrs
        /// <include file='Doc/HelpDoc.xml' path='docs/doc[@for="ThemeItem.Attrs#Public"]' />
        public override ThemeItemAttrs Attrs
        {
            get
            {
                return ThemeItemAttrs.InitChildren;
            }
        }
        #endregion
    }
    #endregion
}
