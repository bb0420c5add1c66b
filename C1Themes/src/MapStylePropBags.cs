/*
 * Declares three internal theme property bags built in InitChildren. BoxStylePropBag holds two
 * back colors, a nested border bag, a fore color and a gradient style. CornersStylePropBag extends
 * it with a Corners integer. BorderStylePropBag holds a color, a dash style and a width.
 */
using System.ComponentModel;
using C1.Win.C1Themes;

[EditorBrowsable(EditorBrowsableState.Never)]
internal class CornersStylePropBag : BoxStylePropBag
{
    #region InitChildren
    protected override void InitChildren()
    {
        // Registers the five box children before Corners.
        base.InitChildren();

        Children.AddInt(new IntProp()
        {
            Name = "Corners"
        });
    }
    #endregion
    #region Attrs
    public override ThemeItemAttrs Attrs
    {
        get
        {
            return ThemeItemAttrs.InitChildren;
        }
    }
    #endregion
}

[EditorBrowsable(EditorBrowsableState.Never)]
internal class BoxStylePropBag : ThemeItem
{
    #region InitChildren
    protected override void InitChildren()
    {
        // BackColor and BackColor2 are separate colors, next to a GradientStyle enum child.
        Children.AddInt(new ColorProp()
        {
            Name = "BackColor"
        });
        Children.AddInt(new ColorProp()
        {
            Name = "BackColor2"
        });
        // Border is a nested BorderStylePropBag, so its color, style and width sit one level down.
        Children.AddInt(new BorderStylePropBag()
        {
            Name = "Border"
        });
        Children.AddInt(new ColorProp()
        {
            Name = "ForeColor"
        });
        Children.AddInt(new EnumProp<C1MapGradientStyle>()
        {
            Name = "GradientStyle"
        });
    }
    #endregion
    #region Attrs
    public override ThemeItemAttrs Attrs
    {
        get
        {
            return ThemeItemAttrs.InitChildren;
        }
    }
    #endregion
}

[EditorBrowsable(EditorBrowsableState.Never)]
internal class BorderStylePropBag : ThemeItem
{
    #region InitChildren
    protected override void InitChildren()
    {
        Children.AddInt(new ColorProp()
        {
            Name = "Color"
        });
        Children.AddInt(new EnumProp<C1MapDashStyle>()
        {
            Name = "Style"
        });
        // The width is a double here, not an integer.
        Children.AddInt(new DoubleProp()
        {
            Name = "Width"
        });
    }
    #endregion
    #region Attrs
    public override ThemeItemAttrs Attrs
    {
        get
        {
            return ThemeItemAttrs.InitChildren;
        }
    }
    #endregion
}
