/*
 * Reads theme documents and upgrades them after loading. A static table pairs theme item,
 * property, style bag and background value types with names and factories, and the overrides add
 * version checks, path-based references and type-name rewriting to the base Serializer. After base
 * reference resolution, ResolveReferences may turn old background property groups into single
 * background values (formats before 1.1), merge a loaded C1Theme with C1Theme.Template, and apply
 * conversion tables (formats before 1.1.1). CreateTemplate builds that template from embedded
 * ThemeTemplate XML resources. The type table and conversion tables are static and shared by all
 * instances.
 */
using C1.Win.C1Themes.Utils;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Xml;

namespace C1.Win.C1Themes.Serialization
{
    /// <summary>
    /// Serializer for trees of ThemeItem objects. All instances share s_TypeInfoTable; the
    /// per-instance state used here is MergeEmptyValues plus the base members Obj, DocVersion and
    /// the log written through AddLog.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    public class ThemeSerializer : Serializer
    {
        #region Fields [TypeInfoTable, conversiontables]

        /// <summary>
        /// Filled once by the static constructor and afterwards only read. TypeInfoTable and
        /// DefaultTypeInfoTable both hand out this same instance, so a registration added here is
        /// seen by every serializer.
        /// </summary>
        protected static readonly TypeInfoTable s_TypeInfoTable;

        // convertion tables
        static ThemeOperationList conversionTables;

        /// <summary>
        /// Used by CreateTemplate to find the base-properties resource. The other template
        /// resources are matched by the literal ".ThemeTemplate." instead, so changing this
        /// constant does not change which of those are picked up.
        /// </summary>
        private const string ThemeTemplateName = "ThemeTemplate";

        #endregion

        #region Constructors

        /// <summary>
        /// Initializes the type info table of the <see cref="ThemeSerializer"/> class.
        /// </summary>
        static ThemeSerializer()
        {
            #region Configure TypeInfoTable
            // A static constructor runs once, before the first use of ThemeSerializer, so the
            // table is complete before any serializer reads it. Each Register call pairs a type
            // with a name string and a delegate that returns a new, empty instance of that type.
            // The name need not equal the type name: ThemeItem, for one, is registered as "Node".
            s_TypeInfoTable = new TypeInfoTable();
            s_TypeInfoTable.Register(typeof(ThemeItem), "Node", delegate()
            {
                return new ThemeItem();
            });

            // properties
            s_TypeInfoTable.Register(typeof(FontProp), "Font", delegate()
            {
                return new FontProp();
            });
            s_TypeInfoTable.Register(typeof(StylePropBag), "Style", delegate()
            {
                return new StylePropBag();
            });
            s_TypeInfoTable.Register(typeof(BaseThemePropertiesPropBag), "BaseThemeProperties", delegate()
            {
                return new BaseThemePropertiesPropBag();
            });
            s_TypeInfoTable.Register(typeof(ProductPropBag), "ProductNode", delegate()
            {
                return new ProductPropBag();
            });

            s_TypeInfoTable.Register(typeof(IntProp), "Int", delegate()
            {
                return new IntProp();
            });
            s_TypeInfoTable.Register(typeof(DoubleProp), "Double", delegate()
            {
                return new DoubleProp();
            });
            s_TypeInfoTable.Register(typeof(ColorProp), "Color", delegate()
            {
                return new ColorProp();
            });
            s_TypeInfoTable.Register(typeof(BoolProp), "Bool", delegate()
            {
                return new BoolProp();
            });
            s_TypeInfoTable.Register(typeof(StringProp), "String", delegate()
            {
                return new StringProp();
            });
            s_TypeInfoTable.Register(typeof(ImageProp), "Image", delegate()
            {
                return new ImageProp();
            });
            // EnumProp<> is registered as an open generic type with no factory delegate, because
            // an open generic type cannot be instantiated without a type argument;
            // ThemeEnumValue<> further down is handled the same way.
            s_TypeInfoTable.Register(typeof(EnumProp<>), "Enum", null);

            s_TypeInfoTable.Register(typeof(GradientCenterProp), "GradientCenter", delegate()
            {
                return new GradientCenterProp();
            });

            s_TypeInfoTable.Register(typeof(ThicknessProp), "Thickness", delegate()
            {
                return new ThicknessProp();
            });
            s_TypeInfoTable.Register(typeof(FontSizeProp), "FontSize", delegate()
            {
                return new FontSizeProp();
            });
            s_TypeInfoTable.Register(typeof(FontNameProp), "FontName", delegate()
            {
                return new FontNameProp();
            });

            s_TypeInfoTable.Register(typeof(BackgroundProp), "Background", delegate()
            {
                return new BackgroundProp();
            });

            s_TypeInfoTable.Register(typeof(ThemeImage), "ThemeImage", delegate()
            {
                return new ThemeImage();
            });
            s_TypeInfoTable.Register(typeof(RectangleProp), "Rectangle", delegate()
            {
                return new RectangleProp();
            });

            s_TypeInfoTable.Register(typeof(ThemeBlendItem), "BlendItem", delegate()
            {
                return new ThemeBlendItem();
            });
            s_TypeInfoTable.Register(typeof(ThemeBlend), "ThemeBlend", delegate()
            {
                return new ThemeBlend();
            });
            s_TypeInfoTable.Register(typeof(BlendProp), "Blend", delegate()
            {
                return new BlendProp();
            });

            s_TypeInfoTable.Register(typeof(ThemeColorBlendItem), "ColorBlendItem", delegate()
            {
                return new ThemeColorBlendItem();
            });
            s_TypeInfoTable.Register(typeof(ThemeColorBlend), "ThemeColorBlend", delegate()
            {
                return new ThemeColorBlend();
            });
            s_TypeInfoTable.Register(typeof(ColorBlendProp), "ColorBlend", delegate()
            {
                return new ColorBlendProp();
            });

            #region C1TrueDBGrid
            // Style bags for individual controls follow, grouped by region. The regions only group
            // lines and have no effect on the table; what counts is each type and name pair.
            s_TypeInfoTable.Register(typeof(StateElementStylePropBag), "StateElementStyle", delegate()
            {
                return new StateElementStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(TextBoxElementStylePropBag), "TextBoxElementStyle", delegate()
            {
                return new TextBoxElementStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(TextElementStylePropBag), "TextElementStyle", delegate()
            {
                return new TextElementStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(ClickableElementStylePropBag), "ClickableElementStyle", delegate()
            {
                return new ClickableElementStylePropBag();
            });
            #endregion

            s_TypeInfoTable.Register(typeof(C1IconProp), "C1Icon", delegate()
            {
                return new C1IconProp();
            });

            #region C1TrueDBGrid
            s_TypeInfoTable.Register(typeof(C1TrueDBGridStylePropBag), "C1TrueDBGridStyle", delegate()
            {
                return new C1TrueDBGridStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1TrueDBGridBordersPropBag), "C1TrueDBGridBorders", delegate()
            {
                return new C1TrueDBGridBordersPropBag();
            });
            #endregion

            #region C1Framework
            s_TypeInfoTable.Register(typeof(C1FrameworkStylePropBag), "C1FrameworkStyle", delegate()
            {
                return new C1FrameworkStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FrameworkStateStylePropBag), "C1FrameworkStateStyle", delegate()
            {
                return new C1FrameworkStateStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FrameworkBorderPropBag), "C1FrameworkBorder", delegate()
            {
                return new C1FrameworkBorderPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FrameworkCornersPropBag), "C1FrameworkCorners", delegate()
            {
                return new C1FrameworkCornersPropBag();
            });
            #endregion    

            #region C1FlexGrid
            s_TypeInfoTable.Register(typeof(C1FlexGridStylePropBag), "C1FlexGridStyle", delegate()
            {
                return new C1FlexGridStylePropBag();
            }); 
            #endregion

            #region C1GanttView
            s_TypeInfoTable.Register(typeof(C1GanttViewBarStylePropBag), "C1GanttViewBarStyle", delegate()
            {
                return new C1GanttViewBarStylePropBag();
            });
            #endregion

            #region C1TreeView
            s_TypeInfoTable.Register(typeof(C1TreeViewStylesPropBag), "C1TreeViewStyles", delegate()
            {
                return new C1TreeViewStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1TreeViewColumnHeaderStylePropBag), "C1TreeViewColumnHeaderStyle", delegate()
            {
                return new C1TreeViewColumnHeaderStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1TreeViewNodeCellStylePropBag), "C1TreeViewNodeCellStyle", delegate()
            {
                return new C1TreeViewNodeCellStylePropBag();
            });
            #endregion

            #region C1CalendarView
            s_TypeInfoTable.Register(typeof(C1CalendarViewStylesPropBag), "C1CalendarViewStyles", delegate()
            {
                return new C1CalendarViewStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CalendarViewCommonStylesPropBag), "C1CalendarViewCommonStyles", delegate()
            {
                return new C1CalendarViewCommonStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CalendarViewDayStylesPropBag), "C1CalendarViewDayStyles", delegate()
            {
                return new C1CalendarViewDayStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CalendarViewDaysStylesPropBag), "C1CalendarViewDaysStyles", delegate()
            {
                return new C1CalendarViewDaysStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CalendarViewNavigationButtonsStylesPropBag), "C1CalendarViewNavigationButtonsStyles", delegate()
            {
                return new C1CalendarViewNavigationButtonsStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CalendarViewArrowStylesPropBag), "C1CalendarViewArrowStyles", delegate()
            {
                return new C1CalendarViewArrowStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CalendarViewBaseArrowStylesPropBag), "C1CalendarViewBaseArrowStyles", delegate()
            {
                return new C1CalendarViewBaseArrowStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CalendarViewTitlesStylesPropBag), "C1CalendarViewTitlesStyles", delegate()
            {
                return new C1CalendarViewTitlesStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CalendarViewMonthTitleStylesPropBag), "C1CalendarViewMonthTitleStyles", delegate()
            {
                return new C1CalendarViewMonthTitleStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CalendarViewBaseTitleStylesPropBag), "C1CalendarViewBaseTitleStyles", delegate()
            {
                return new C1CalendarViewBaseTitleStylesPropBag();
            });
            #endregion

            #region C1ExpressionEditor
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorPanelStylesPropBag), "C1ExpressionEditorPanelStyles", delegate()
            {
                return new C1ExpressionEditorPanelStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorOperandsStylesPropBag), "C1ExpressionEditorOperandsStyles", delegate()
            {
                return new C1ExpressionEditorOperandsStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorDescriptionsStylesPropBag), "C1ExpressionEditorDescriptionsStyles", delegate()
            {
                return new C1ExpressionEditorDescriptionsStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorBaseTextStylesPropBag), "C1ExpressionEditorBaseTextStyles", delegate()
            {
                return new C1ExpressionEditorBaseTextStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorButtonPanelStylesPropBag), "C1ExpressionEditorButtonPanelStyles", delegate()
            {
                return new C1ExpressionEditorButtonPanelStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorImageButtonStylesPropBag), "C1ExpressionEditorImageButtonStyles", delegate()
            {
                return new C1ExpressionEditorImageButtonStylesPropBag();
            });

            s_TypeInfoTable.Register(typeof(C1ExpressionEditorBaseStylesPropBag), "C1ExpressionEditorBaseStyles", delegate()
            {
                return new C1ExpressionEditorBaseStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorItemsOperandsStylesPropBag), "C1ExpressionEditorItemsOperandsStyles", delegate()
            {
                return new C1ExpressionEditorItemsOperandsStylesPropBag();
            });

            s_TypeInfoTable.Register(typeof(C1ExpressionEditorBaseScrollStylesPropBag), "C1ExpressionEditorBaseScrollStyles", delegate()
            {
                return new C1ExpressionEditorBaseScrollStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorScrollThumbStylesPropBag), "C1ExpressionEditorScrollThumbStyles", delegate()
            {
                return new C1ExpressionEditorScrollThumbStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorScrollButtonsStateStylesPropBag), "C1ExpressionEditorScrollButtonsStateStyles", delegate()
            {
                return new C1ExpressionEditorScrollButtonsStateStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorScrollButtonsStylesPropBag), "C1ExpressionEditorScrollButtonsStyles", delegate()
            {
                return new C1ExpressionEditorScrollButtonsStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorScrollBarStylesPropBag), "C1ExpressionEditorScrollBarStyles", delegate()
            {
                return new C1ExpressionEditorScrollBarStylesPropBag();
            });

            s_TypeInfoTable.Register(typeof(C1ExpressionEditorBaseItemStylesPropBag), "C1ExpressionEditorBaseItemStyles", delegate()
            {
                return new C1ExpressionEditorBaseItemStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorPopupItemStylesPropBag), "C1ExpressionEditorPopupItemStyles", delegate()
            {
                return new C1ExpressionEditorPopupItemStylesPropBag();
            });

            s_TypeInfoTable.Register(typeof(C1ExpressionEditorStylesPropBag), "C1ExpressionEditorStyles", delegate()
            {
                return new C1ExpressionEditorStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1ExpressionEditorSyntaxStylesPropBag), "C1ExpressionEditorSyntaxStyles", delegate()
            {
                return new C1ExpressionEditorSyntaxStylesPropBag();
            });

            s_TypeInfoTable.Register(typeof(C1ExpressionEditorPopupStylesPropBag), "C1ExpressionEditorPopupStyles", delegate()
            {
                return new C1ExpressionEditorPopupStylesPropBag();
            });

            s_TypeInfoTable.Register(typeof(C1ExpressionEditorSyntaxTextStylesPropBag), "C1ExpressionEditorSyntaxTextStyles", delegate()
            {
                return new C1ExpressionEditorSyntaxTextStylesPropBag();
            });
            #endregion

            #region C1MultiSelect
            s_TypeInfoTable.Register(typeof(C1MultiSelectDropDownButtonStylesPropBag), "C1MultiSelectDropDownButtonStyles", delegate()
            {
                return new C1MultiSelectDropDownButtonStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1CheckListNodeStylesPropBag), "C1CheckListNodeStyles", delegate()
            {
                return new C1CheckListNodeStylesPropBag();
            });
            // Names in this group drop the trailing s of the type name, for example
            // C1TagEditorCommonStylesPropBag becomes "C1TagEditorCommonStyle", so a name string
            // cannot be derived from its type name.
            s_TypeInfoTable.Register(typeof(C1TagEditorCommonStylesPropBag), "C1TagEditorCommonStyle", delegate()
            {
                return new C1TagEditorCommonStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1TagEditorTagStylesPropBag), "C1TagEditorTagStyle", delegate()
            {
                return new C1TagEditorTagStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1TagEditorRemoveButtonStylesPropBag), "C1TagEditorRemoveButtonStyle", delegate()
            {
                return new C1TagEditorRemoveButtonStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1MultiSelectBaseContentStylesPropBag), "C1MultiSelectBaseContentStyle", delegate()
            {
                return new C1MultiSelectBaseContentStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1MultiSelectBasePropStylesPropBag), "C1MultiSelectBasePropStyle", delegate()
            {
                return new C1MultiSelectBasePropStylesPropBag();
            });
            #endregion

            #region C1FlexGridGroupPanel
            s_TypeInfoTable.Register(typeof(C1FlexGridGroupPanelCommonStylesPropBag), "C1FlexGridGroupPanelCommonStyle", delegate()
            {
                return new C1FlexGridGroupPanelCommonStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FlexGridGroupPanelGroupStylesPropBag), "C1FlexGridGroupPanelGroupStyle", delegate()
            {
                return new C1FlexGridGroupPanelGroupStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FlexGridGroupPanelClearButtonStylesPropBag), "C1FlexGridGroupPanelClearButtonStyle", delegate()
            {
                return new C1FlexGridGroupPanelClearButtonStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FlexGridGroupPanelBaseContentStylesPropBag), "C1FlexGridGroupPanelBaseContentStyle", delegate()
            {
                return new C1FlexGridGroupPanelBaseContentStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FlexGridGroupPanelBasePropStylesPropBag), "C1FlexGridGroupPanelBasePropStyle", delegate()
            {
                return new C1FlexGridGroupPanelBasePropStylesPropBag();
            });
            #endregion

            #region C1Dashboard
            s_TypeInfoTable.Register(typeof(C1DashboardStylesPropBag), "C1DashboardStyles", delegate()
            {
                return new C1DashboardStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DashboardCueStylePropBag), "C1DashboardCueStyle", delegate()
            {
                return new C1DashboardCueStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DashboardCuesStylePropBag), "C1DashboardCuesStyle", delegate()
            {
                return new C1DashboardCuesStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DashboardCommonStylePropBag), "C1DashboardCommonStyle", delegate()
            {
                return new C1DashboardCommonStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DashboardItemContainerStylePropBag), "C1DashboardItemContainerStyle", delegate()
            {
                return new C1DashboardItemContainerStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DashboardBaseItemContainerStylePropBag), "C1DashboardBaseItemContainerStyle", delegate()
            {
                return new C1DashboardBaseItemContainerStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DashboardContainerHeaderStylePropBag), "C1DashboardContainerHeaderStyle", delegate()
            {
                return new C1DashboardContainerHeaderStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DashboardContainerHeaderIconStylePropBag), "C1DashboardContainerHeaderIconStyle", delegate()
            {
                return new C1DashboardContainerHeaderIconStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DashboardBaseContainerHeaderStylePropBag), "C1DashboardBaseContainerHeaderStyle", delegate()
            {
                return new C1DashboardBaseContainerHeaderStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DashboardBaseContainerHeaderIconStylePropBag), "C1DashboardBaseContainerHeaderIconStyle", delegate()
            {
                return new C1DashboardBaseContainerHeaderIconStylePropBag();
            });
            #endregion

            #region C1DataFilter
            s_TypeInfoTable.Register(typeof(C1DataFilterStylesPropBag), "C1DataFilterStyles", delegate()
            {
                return new C1DataFilterStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterCaptionStylePropBag), "C1DataFilterCaptionStyle", delegate()
            {
                return new C1DataFilterCaptionStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterCaptionGlyphStylePropBag), "C1DataFilterCaptionGlyphStyle", delegate()
            {
                return new C1DataFilterCaptionGlyphStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterClearGlyphStylePropBag), "C1DataFilterClearGlyphStyle", delegate()
            {
                return new C1DataFilterClearGlyphStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterCheckBoxStylePropBag), "C1DataFilterCheckBoxStyle", delegate()
            {
                return new C1DataFilterCheckBoxStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterCheckBoxGlyphStylePropBag), "C1DataFilterCheckBoxGlyphStyle", delegate()
            {
                return new C1DataFilterCheckBoxGlyphStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterButtonStylePropBag), "C1DataFilterButtonStyle", delegate()
            {
                return new C1DataFilterButtonStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterEditorStylePropBag), "C1DataFilterEditorStyle", delegate()
            {
                return new C1DataFilterEditorStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterTextStylePropBag), "C1DataFilterTextStyle", delegate()
            {
                return new C1DataFilterTextStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterElementStylePropBag), "C1DataFilterElementStyle", delegate()
            {
                return new C1DataFilterElementStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterItemStylePropBag), "C1DataFilterItemStyle", delegate()
            {
                return new C1DataFilterItemStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterSubItemStylePropBag), "C1DataFilterSubItemStyle", delegate()
            {
                return new C1DataFilterSubItemStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterScrollBarStylePropBag), "C1DataFilterScrollBarStyle", delegate()
            {
                return new C1DataFilterScrollBarStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterScrollButtonsStylePropBag), "C1DataFilterScrollButtonsStyle", delegate()
            {
                return new C1DataFilterScrollButtonsStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterScrollButtonsStateStylePropBag), "C1DataFilterScrollButtonsStateStyle", delegate()
            {
                return new C1DataFilterScrollButtonsStateStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterScrollThumbStylePropBag), "C1DataFilterScrollThumbStyle", delegate()
            {
                return new C1DataFilterScrollThumbStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterBaseScrollStylePropBag), "C1DataFilterBaseScrollStyle", delegate()
            {
                return new C1DataFilterBaseScrollStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1DataFilterRangeSliderStylePropBag), "C1DataFilterRangeSliderStyle", delegate()
            {
                return new C1DataFilterRangeSliderStylePropBag();
            });
            #endregion

            #region C1FilterEditor
            s_TypeInfoTable.Register(typeof(C1FilterEditorStylesPropBag), "C1FilterEditorStyles", delegate()
            {
                return new C1FilterEditorStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorCommonStylePropBag), "C1FilterEditorCommonStyle", delegate()
            {
                return new C1FilterEditorCommonStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorCombinationNodeStylePropBag), "C1FilterEditorCombinationNodeStyle", delegate()
            {
                return new C1FilterEditorCombinationNodeStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorOperationNodeStylePropBag), "C1FilterEditorOperationNodeStyle", delegate()
            {
                return new C1FilterEditorOperationNodeStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorTextStylePropBag), "C1FilterEditorTextStyle", delegate()
            {
                return new C1FilterEditorTextStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorTextBoxStylePropBag), "C1FilterEditorTextBoxStyle", delegate()
            {
                return new C1FilterEditorTextBoxStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorDropDownListStylePropBag), "C1FilterEditorDropDownListStyle", delegate()
            {
                return new C1FilterEditorDropDownListStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorDropDownItemStylePropBag), "C1FilterEditorDropDownItemStyle", delegate()
            {
                return new C1FilterEditorDropDownItemStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorNodeStylePropBag), "C1FilterEditorNodeStyle", delegate()
            {
                return new C1FilterEditorNodeStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorItemStylePropBag), "C1FilterEditorItemStyle", delegate()
            {
                return new C1FilterEditorItemStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1FilterEditorDropDownStylePropBag), "C1FilterEditorDropDownStyle", delegate()
            {
                return new C1FilterEditorDropDownStylePropBag();
            });
            #endregion

            #region C1BulletGraph
            s_TypeInfoTable.Register(typeof(C1BulletGraphStylePropBag), "C1BulletGraphStyle", delegate()
            {
                return new C1BulletGraphStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1BulletGraphRangesStylePropBag), "C1BulletGraphRangesStyle", delegate()
            {
                return new C1BulletGraphRangesStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1BulletGraphMarksStylePropBag), "C1BulletGraphMarksStyle", delegate()
            {
                return new C1BulletGraphMarksStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1BulletGraphLabelsStylePropBag), "C1BulletGraphLabelsStyle", delegate()
            {
                return new C1BulletGraphLabelsStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1BulletGraphCommonStylePropBag), "C1BulletGraphCommonStyle", delegate()
            {
                return new C1BulletGraphCommonStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1BulletGraphLabelStylePropBag), "C1BulletGraphLabelStyle", delegate()
            {
                return new C1BulletGraphLabelStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1BulletGraphMarkStylePropBag), "C1BulletGraphMarkStyle", delegate()
            {
                return new C1BulletGraphMarkStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1BulletGraphShapeStylePropBag), "C1BulletGraphShapeStyle", delegate()
            {
                return new C1BulletGraphShapeStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1BulletGraphBorderStylePropBag), "C1BulletGraphBorderStyle", delegate()
            {
                return new C1BulletGraphBorderStylePropBag();
            });
            #endregion

            #region C1FlexPivotSlicer
            // The registered name carries a C1 prefix that the type name lacks.
            s_TypeInfoTable.Register(typeof(FlexPivotSlicerButtonStateStylesPropBag), "C1FlexPivotSlicerButtonStateStyles", delegate()
            {
                return new FlexPivotSlicerButtonStateStylesPropBag();
            });
            #endregion

            #region C1RulesManager
            s_TypeInfoTable.Register(typeof(C1RulesManagerStylePropBag), "C1RulesManagerStyle", delegate()
            {
                return new C1RulesManagerStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RulesManagerCommonStylePropBag), "C1RulesManagerCommonStyle", delegate()
            {
                return new C1RulesManagerCommonStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RulesManagerTextBoxesStylePropBag), "C1RulesManagerTextBoxesStyle", delegate()
            {
                return new C1RulesManagerTextBoxesStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RulesManagerButtonsStylePropBag), "C1RulesManagerButtonsStyle", delegate()
            {
                return new C1RulesManagerButtonsStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RulesManagerRuleItemStylePropBag), "C1RulesManagerRuleItemStyle", delegate()
            {
                return new C1RulesManagerRuleItemStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RulesManagerStringsStylePropBag), "C1RulesManagerStringsStyle", delegate()
            {
                return new C1RulesManagerStringsStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RulesManagerDropDownsStylePropBag), "C1RulesManagerDropDownsStyle", delegate()
            {
                return new C1RulesManagerDropDownsStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RulesManagerListStylePropBag), "C1RulesManagerListStyle", delegate()
            {
                return new C1RulesManagerListStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RulesManagerPanelStylePropBag), "C1RulesManagerPanelStyle", delegate()
            {
                return new C1RulesManagerPanelStylePropBag();
            });
            // UnderlineStylePropBag and the four bags after it sit in the C1RulesManager group but
            // are registered without a C1RulesManager prefix in their names.
            s_TypeInfoTable.Register(typeof(UnderlineStylePropBag), "UnderlineStyle", delegate()
            {
                return new UnderlineStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(StateUnderlineStylePropBag), "StateUnderlineStyle", delegate()
            {
                return new StateUnderlineStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(RulesManagerItemsStateElementStylePropBag), "RulesManagerItemsStateElementStyle", delegate()
            {
                return new RulesManagerItemsStateElementStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(SelectedStateElementStylePropBag), "SelectedStateElementStyle", delegate()
            {
                return new SelectedStateElementStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(IconsStylePropBag), "IconsStyle", delegate()
            {
                return new IconsStylePropBag();
            });
            #endregion

            #region C1Map
            // These three use lambda syntax instead of anonymous delegates, which registers the
            // same way. Their names, such as "C1MapLineStyle", share nothing with the
            // general-purpose type names they are paired with.
            s_TypeInfoTable.Register(typeof(BorderStylePropBag), "C1MapLineStyle", () => { return new BorderStylePropBag(); });
            s_TypeInfoTable.Register(typeof(CornersStylePropBag), "C1MapButtonStyle", () => { return new CornersStylePropBag(); });
            s_TypeInfoTable.Register(typeof(BoxStylePropBag), "C1MapStyle", () => { return new BoxStylePropBag(); });
            #endregion

            #region Backgrounds

            // Brush and background value types. ThemeSolidBackground, ThemeGradientBackground,
            // TwoColorGradient, MultiColorGradient, LinearGradient and RadialGradient are the
            // pieces BackgroundConverter assembles when it turns old background properties into
            // values.
            s_TypeInfoTable.Register(typeof(ThemeSolidBrush), "ThemeSolidBrush", delegate()
            {
                return new ThemeSolidBrush();
            });
            s_TypeInfoTable.Register(typeof(ThemeTwoColorLinearBrush), "ThemeTwoColorLinearBrush", delegate()
            {
                return new ThemeTwoColorLinearBrush();
            });
            s_TypeInfoTable.Register(typeof(ThemeMultiColorLinearBrush), "ThemeMultiColorLinearBrush", delegate()
            {
                return new ThemeMultiColorLinearBrush();
            });
            s_TypeInfoTable.Register(typeof(ThemeTwoColorRadialBrush), "ThemeTwoColorRadialBrush", delegate()
            {
                return new ThemeTwoColorRadialBrush();
            });
            s_TypeInfoTable.Register(typeof(ThemeMultiColorRadialBrush), "ThemeMultiColorRadialBrush", delegate()
            {
                return new ThemeMultiColorRadialBrush();
            });

            // Registered under the short names "Solid" and "Gradient" rather than their type
            // names.
            s_TypeInfoTable.Register(typeof(ThemeSolidBackground), "Solid", delegate()
            {
                return new ThemeSolidBackground();
            });
            s_TypeInfoTable.Register(typeof(ThemeGradientBackground), "Gradient", delegate()
            {
                return new ThemeGradientBackground();
            });

            s_TypeInfoTable.Register(typeof(TwoColorGradient), "TwoColorGradient", delegate()
            {
                return new TwoColorGradient();
            });
            s_TypeInfoTable.Register(typeof(MultiColorGradient), "MultiColorGradient", delegate()
            {
                return new MultiColorGradient();
            });

            s_TypeInfoTable.Register(typeof(LinearGradient), "LinearGradient", delegate()
            {
                return new LinearGradient();
            });
            s_TypeInfoTable.Register(typeof(RadialGradient), "RadialGradient", delegate()
            {
                return new RadialGradient();
            });

            #endregion

            // Value wrapper types. ThemeColorValue, ThemeBlendValue, ThemeColorBlendValue,
            // ThemeGradientCenterValue and ThemeEnumValue<> all appear inside the gradients built
            // by convertBackgroundAttrs.
            s_TypeInfoTable.Register(typeof(ThemeFloatValue), "FloatValue", delegate()
            {
                return new ThemeFloatValue();
            });

            s_TypeInfoTable.Register(typeof(ThemeDoubleValue), "DoubleValue", delegate()
            {
                return new ThemeDoubleValue();
            });

            s_TypeInfoTable.Register(typeof(ThemeColorValue), "ColorValue", delegate()
            {
                return new ThemeColorValue();
            });

            // Open generic again, so no factory, as with EnumProp<>.
            s_TypeInfoTable.Register(typeof(ThemeEnumValue<>), "EnumValue", null);

            s_TypeInfoTable.Register(typeof(ThemeGradientCenterValue), "GradientCenterValue", delegate()
            {
                return new ThemeGradientCenterValue();
            });

            s_TypeInfoTable.Register(typeof(ThemeBlendValue), "BlendValue", delegate()
            {
                return new ThemeBlendValue();
            });

            s_TypeInfoTable.Register(typeof(ThemeColorBlendValue), "ColorBlendValue", delegate()
            {
                return new ThemeColorBlendValue();
            });

            #region C1Chart
            s_TypeInfoTable.Register(typeof(C1ChartStylePropBag), "C1ChartStyle", delegate()
            {
                return new C1ChartStylePropBag();
            });
            #endregion

            #region C1RadialMenu
            s_TypeInfoTable.Register(typeof(C1RadialMenuWindowStylePropBag), "C1RadialMenuWindowStyle", delegate()
            {
                return new C1RadialMenuWindowStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RadialMenuWindowStateStylePropBag), "C1RadialMenuWindowStateStyle", delegate()
            {
                return new C1RadialMenuWindowStateStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RadialMenuNavigationButtonStylesPropBag), "C1RadialMenuNavigationButtonStyles", delegate()
            {
                return new C1RadialMenuNavigationButtonStylesPropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RadialMenuNavigationButtonStylePropBag), "C1RadialMenuNavigationButtonStyle", delegate()
            {
                return new C1RadialMenuNavigationButtonStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RadialMenuNavigationButtonStateStylePropBag), "C1RadialMenuNavigationButtonStateStyle", delegate()
            {
                return new C1RadialMenuNavigationButtonStateStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RadialMenuTooltipStylePropBag), "C1RadialMenuTooltipStyle", delegate()
            {
                return new C1RadialMenuTooltipStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RadialMenuItemStylePropBag), "C1RadialMenuItemStyle", delegate()
            {
                return new C1RadialMenuItemStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RadialMenuItemStateStylePropBag), "C1RadialMenuItemStateStyle", delegate()
            {
                return new C1RadialMenuItemStateStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RadialMenuItemBorderStylePropBag), "C1RadialMenuItemBorderStyle", delegate()
            {
                return new C1RadialMenuItemBorderStylePropBag();
            });
            s_TypeInfoTable.Register(typeof(C1RadialMenuItemBorderStateStylePropBag), "C1RadialMenuItemBorderStateStyle", delegate()
            {
                return new C1RadialMenuItemBorderStateStylePropBag();
            });
            #endregion
            #endregion
        }
        #endregion

        /// <summary>
        /// Collects into a fresh list whatever GetLinkedItems reports for tiSrc, passing true for
        /// both of its flags. mergeItemAttrs only looks at the count of the result.
        /// </summary>
        private List<ThemeItem> GetLinks(ThemeItem tiSrc)
        {
            List<ThemeItem> liLinks = new List<ThemeItem>();
            tiSrc.GetLinkedItems(liLinks, true, true);
            return liLinks;
        }

        /// <summary>
        /// When true, mergeItemAttrs gives a source item that IsEmpty the Ref of its template item,
        /// provided the template item is not empty. It defaults to false, and then empty source
        /// items stay empty.
        /// </summary>
        internal bool MergeEmptyValues { get; set; }

        /// <returns>True if tiSrc has been changed, false otherwise</returns>
        private bool mergeItemAttrs(ThemeItem tiSrc, ThemeItem tiTemplate, bool delMissed)
        {
            // Reshapes tiSrc after tiTemplate, recursively. Children are matched by name, missing
            // ones are cloned in from the template and attributes are copied from the template
            // child. With delMissed set, source children absent from the template are removed and
            // children of a different type are replaced. bRet gathers whether anything changed at
            // any depth.
            bool bRet = false;

            // Source without children: if the template has children they are cloned in wholesale
            // and the method returns true. When both are leaves only the link copy below can
            // change anything; if it does not fire, the rest of the method finds nothing to do and
            // returns false.
            if (!tiSrc.HasChildren)
            {
                if (tiTemplate.HasChildren)
                {
                    foreach (ThemeItem t in tiTemplate.Children)
                        tiSrc.Children.AddInt(t.Clone());
                    bRet = true;
                }

                // insert link if tiTemplate has a link and tiSrc not
                if (MergeEmptyValues && tiSrc.IsEmpty && !tiTemplate.IsEmpty)
                {
                    // The link copy is needed here because the early return below skips the
                    // identical check at the end of the method.
                    tiSrc.Ref = tiTemplate.Ref;
                    bRet = true;
                }

                // Returns once anything changed, so children just cloned from the template are not
                // merged against it a second time.
                if (bRet)
                    return true;
            }
            else if (!tiTemplate.HasChildren)
            {
                // Source has children but the template has none. With delMissed they are all
                // dropped; without it the loop below still walks them.
                if (delMissed)
                {
                    tiSrc.Children.ClearInt();
                    return true;
                }

                // nothing to do
            }

            // Walks source children by index. i is advanced only when the current child stays in
            // place, because RemoveAtInt shifts later children down into slot i. Example: children
            // [A, X, B], X missing from the template, delMissed set: X is removed at i = 1, B
            // moves to index 1 and is examined next with i unchanged.
            int i = 0;
            while (i < tiSrc.Children.Count)
            {
                ThemeItem tiSrcCh = tiSrc.Children[i];
                // Lookup is by name only, so a source child pairs with the template child of the
                // same Name whatever its position.
                ThemeItem tsTemplateCh = tiTemplate.Children.GetItemByPath(tiSrcCh.Name);

                if (tsTemplateCh == null)
                {
                    // Without delMissed, extra source children survive untouched; this is how
                    // mergeBaseThemeProperties keeps entries the template lacks.
                    if (delMissed)
                    {
                        tiSrc.Children.RemoveAtInt(i);
                        bRet = true;
                    }
                    else
                        ++i;

                    continue;
                }

                // Same name, different runtime type.
                if (tiSrcCh.GetType() != tsTemplateCh.GetType())
                {
                    // With delMissed the template's child simply replaces the source child,
                    // discarding its content.
                    if (delMissed)
                    {
                        tiSrc.Children.SetInt(i, tsTemplateCh.Clone());
                        bRet = true;
                        ++i;
                        continue;
                    }

                    // Without delMissed the test uses the links of the parent template item
                    // tiTemplate, not of the child. If it has any, the child is replaced by a
                    // template clone in both branches below, with a warning logged first when the
                    // source child has links of its own. If tiTemplate has none, execution goes on
                    // to merge attributes into the source child although its type differs.
                    List<ThemeItem> liSrcLinks = GetLinks(tiSrcCh);
                    if (GetLinks(tiTemplate).Count > 0)
                    {
                        if (liSrcLinks.Count > 0)
                        {
                            // Logged under "Warnings" and keyed by the item's full name; the
                            // message names both types.
                            AddLog("Warnings", tiSrcCh.FullName, "Type of item [{0}] differs from same item in theme template and both items has linked items, type of item was changed from [{1}] to [{2}].",
                                tiSrcCh.FullName, tiSrcCh.GetType().FullName, tsTemplateCh.GetType().FullName);
                            tiSrc.Children.SetInt(i, tsTemplateCh.Clone());
                            bRet = true;
                            ++i;
                            continue;
                        }

                        tiSrc.Children.SetInt(i, tsTemplateCh.Clone());
                        bRet = true;
                        ++i;
                        continue;
                    }
                }

                // When the template hides a child that the source shows, the source value is wiped
                // with MakeEmpty before attributes are copied, so no value is kept for a property
                // the template hides.
                if (!tiSrcCh.Hidden && tsTemplateCh.Hidden)
                    tiSrcCh.MakeEmpty();
                // Attributes come from the template child; the recursion then merges the
                // grandchildren with the same delMissed, and its result is ORed in so that a
                // change at any depth reports true.
                tiSrcCh.AssignAttrsFrom(tsTemplateCh);
                bRet |= mergeItemAttrs(tiSrcCh, tsTemplateCh, delMissed);
                ++i;
            }

            // Second pass: every template child the source lacks is cloned in at the template's
            // index j. Example: template [A, B, C] and source [A, C] after the first pass: at j =
            // 1 B is missing and is inserted at index 1, giving [A, B, C].
            for (int j = 0; j < tiTemplate.Children.Count; ++j)
            {
                ThemeItem tiTemplateCh = tiTemplate.Children[j];
                if (tiSrc.Children.GetItemByPath(tiTemplateCh.Name) == null)
                {
                    tiSrc.Children.InsertInt(j, tiTemplateCh.Clone());
                    bRet = true;
                }
            }

            // if tiSrc has no children and has no links and no constant values, insert link to constant value found in tiTemplate
            if (MergeEmptyValues && tiSrc.IsEmpty && !tiTemplate.IsEmpty)
            {
                // Final link copy for a source item still empty after merging; with
                // MergeEmptyValues false it never fires.
                tiSrc.Ref = tiTemplate.Ref;
                bRet = true;
            }
            return bRet;
        }

        /// <summary>
        /// Merges the theme-wide BaseThemeProperties bag with delMissed false, so entries present
        /// only in the source are kept while template entries missing from the source are still
        /// added.
        /// </summary>
        private bool mergeBaseThemeProperties(BaseThemePropertiesPropBag tiSrc, BaseThemePropertiesPropBag tiTemplate)
        {
            return mergeItemAttrs(tiSrc, tiTemplate, false);
        }

        /// <summary>
        /// Merges one product bag. Its own attributes are taken from the template first, then its
        /// subtree is merged with delMissed true, so anything the template does not define is
        /// removed and mismatched types are replaced. The return value reflects only the subtree
        /// merge, not the AssignAttrsFrom call.
        /// </summary>
        private bool mergeProduct(ProductPropBag prodSrc, ProductPropBag prodTemplate)
        {
            prodSrc.AssignAttrsFrom(prodTemplate);
            return mergeItemAttrs(prodSrc, prodTemplate, true);
        }

        /// <summary>
        /// Aligns a loaded theme with the template at the top level and returns whether anything
        /// changed; ResolveReferences stores the result in ChangedAfterLoading.
        /// </summary>
        private bool mergeThemeItems(C1Theme themeSrc, C1Theme themeTemplate)
        {
            bool bRet = false;

            // make sure that source theme has BaseThemeProperties prop bag
            BaseThemePropertiesPropBag prodSrc = themeSrc.Children.GetItemByType(typeof(BaseThemePropertiesPropBag)) as BaseThemePropertiesPropBag;
            BaseThemePropertiesPropBag prodTemplate = themeTemplate.Children.GetItemByType(typeof(BaseThemePropertiesPropBag)) as BaseThemePropertiesPropBag;
            // BaseThemeProperties is located by type, not by name. A missing bag is cloned from
            // the template and inserted at index 0, an existing one is merged, and nothing happens
            // when the template has none.
            if (prodSrc == null)
            {
                if (prodTemplate != null)
                {
                    themeSrc.Children.InsertInt(0, prodTemplate.Clone());
                    bRet = true;
                }
            }
            else
            {
                // merge BaseThemeProperties bag
                if (prodTemplate != null)
                    bRet = mergeBaseThemeProperties(prodSrc, prodTemplate);
            }

            // merge products and delete products which are missed in template
            int ci = 0;
            // Products are matched by name. A product with no ProductPropBag of that name in the
            // template is removed, and ci is not advanced because the next child moves into its
            // slot; children that are not products are stepped over.
            while (ci < themeSrc.Children.Count)
            {
                ProductPropBag prodSrc2 = themeSrc.Children[ci] as ProductPropBag;
                if (prodSrc2 == null)
                {
                    ++ci;
                    continue;
                }

                ProductPropBag prodTemplate2 = themeTemplate.Children.GetItemByPath(prodSrc2.Name) as ProductPropBag;
                if (prodTemplate2 == null)
                {
                    themeSrc.Children.RemoveAtInt(ci);
                    bRet = true;
                    continue;
                }

                bRet |= mergeProduct(prodSrc2, prodTemplate2);
                ++ci;
            }

            // insert missed products
            for (int ti = 0; ti < themeTemplate.Children.Count; ++ti)
            {
                // Reverse direction: each template product without a same-named ProductPropBag in
                // the source is cloned in at the template index ti. Exact positions matter little,
                // since the children are sorted by name afterwards.
                ProductPropBag prodTemplate2 = themeTemplate.Children[ti] as ProductPropBag;
                if (prodTemplate2 == null)
                    continue;

                if (!(themeSrc.Children.GetItemByPath(prodTemplate2.Name) is ProductPropBag))
                {
                    themeSrc.Children.InsertInt(ti, prodTemplate2.Clone());
                    bRet = true;
                }
            }

            // Called only after all inserts and removals, so it sees the final set of children,
            // including those cloned from the template.
            themeSrc.RedirectReferences(themeSrc);
            // Sorting by name makes the final order independent of the insert positions used
            // above.
            themeSrc.Children.SortByName();
            return bRet;
        }

        /// <summary>
        /// Supplies C1Theme.Version1_0 to the base Serializer as the default document version.
        /// </summary>
        protected override C1ThemeVersion GetDefDocVersion()
        {
            return C1Theme.Version1_0;
        }

        /// <summary>
        /// Rejects a document whose format version is newer than C1Theme.CurrentVersion, naming the
        /// assembly and the document's assembly version, or older than C1Theme.DefaultVersion. Any
        /// version between the two, both ends included, passes.
        /// </summary>
        protected override void CheckDocVersion()
        {
            if (DocVersion.FormatVersion > C1Theme.CurrentVersion.FormatVersion)
                throw new SerializerException(string.Format(Strings.C1Theme.ThemeXmlUnsupported, C1ThemeController.asmName, DocVersion.AssemblyVersion));
            if (DocVersion.FormatVersion < C1Theme.DefaultVersion.FormatVersion)
                throw new SerializerException(Strings.C1Theme.ThemeXmlTooOld);
        }

        /// <summary>
        /// Root used for resolving reference paths and by the upgrade steps in ResolveReferences;
        /// null when the object being serialized is not a ThemeItem. Being virtual, a subclass can
        /// choose another root.
        /// </summary>
        protected virtual ThemeItem GetTopParentThemeItem()
        {
            return Obj as ThemeItem;
        }

        /// <summary>
        /// Turns a referenced object into its stored path, the item's FullName. Anything that is
        /// not a ThemeItem, null included, yields an empty string, which GetReferenceValue maps
        /// back to null.
        /// </summary>
        protected override string GetReferencePath(object refValue)
        {
            ThemeItem ti = refValue as ThemeItem;
            if (ti == null)
                return string.Empty;

            return ti.FullName;
        }

        /// <summary>
        /// Inverse of GetReferencePath: the path is looked up in the children of the top item. A
        /// null or empty path, a missing root or a root without children all give null. Full names
        /// compared elsewhere here, such as "C1ReportDesigner\TopLeft", start at a top-level child
        /// and use backslashes, which fits a lookup starting in tiTop.Children.
        /// </summary>
        protected override object GetReferenceValue(string refPath)
        {
            if (string.IsNullOrEmpty(refPath))
                return null;

            ThemeItem tiTop = GetTopParentThemeItem();
            if (tiTop == null)
                return null;

            if (!tiTop.HasChildren)
                return null;

            return tiTop.Children.GetItemByPath(refPath);
        }

        /// <summary>
        /// Work record for one background. Source is the old-format BackgroundProp;
        /// convertBackgroundAttrs sets at most one of Result (a newly built background value) and
        /// Reference (an item the property should link to). If both stay null, ApplyBackgrounds
        /// leaves the property empty.
        /// </summary>
        private class BackgroundState
        {
            public BackgroundProp Source;
            public ThemeBackground Result;
            public ThemeItem Reference;
        }

        /// <summary>
        /// Converts old background properties and the references between them into background values.
        /// Changes references and sometimes the type.
        /// </summary>
        internal class BackgroundConverter
        {
            #region internal class

            /// <summary>
            /// One entry per BackgroundProp found by CollectBackgrounds, in traversal order;
            /// ApplyBackgrounds walks the list twice.
            /// </summary>
            private List<BackgroundState> backgrounds = new List<BackgroundState>();

            #endregion

            #region Locals
            /// <summary>
            /// Names of the children EnsureBackgroundChildren guarantees on each BackgroundProp.
            /// convertBackgroundAttrs and ConvertionFunc look the same children up by equal string
            /// literals, so a rename has to change both places.
            /// </summary>
            public const string BackColorKey = "BackColor";
            public const string GradientModeKey = "GradientMode";
            public const string BackColor2Key = "BackColor2";
            public const string BlendKey = "Blend";
            public const string InterpolationColorsKey = "InterpolationColors";
            public const string GradientCenterKey = "GradientCenter";
            public const string GammaCorrectionKey = "GammaCorrection";
            public const string BackImageKey = "BackImage";
            public const string BackImageAlignmentKey = "BackImageAlignment";
            public const string BackImageScalingKey = "BackImageScaling";
            #endregion
            #region Ctor
            public BackgroundConverter()
            {
            }
            #endregion

            /// <summary>
            /// rootItem and owner have to be set before CollectBackgrounds: rootItem is the tree
            /// that gets scanned, and owner receives log entries and is passed to MarkHidden.
            /// </summary>
            public ThemeItem rootItem = null;
            public ThemeSerializer owner;

            /// <summary>
            /// Used when the BackgroundProp sits in a C1FlexGridStylePropBag. Copies BackImage into
            /// the bag that holds the BackgroundProp (ip.Parent.Parent), then folds alignment and
            /// scaling into one Flex_ImageAlignEnum written to that bag's BackImageLayout, which
            /// must be an EnumProp&lt;Flex_ImageAlignEnum&gt; for the cast to succeed.
            /// </summary>
            void convertImageAttrs(ImageProp ip, EnumProp<ImageAlignment> epAlign, EnumProp<ImageScaling> epScal)
            {
                ip.Parent.Parent.Children["BackImage"].AssignFrom(ip);

                // LeftTop is the result when neither alignment nor scaling decides.
                Flex_ImageAlignEnum gimRes = Flex_ImageAlignEnum.LeftTop;
                ImageAlignment ia;
                bool bhasAlign = epAlign.TryGetValue(out ia);

                // A set alignment wins. A value outside the nine listed positions clears
                // bhasAlign, so scaling decides instead.
                if (bhasAlign)
                {
                    switch (ia)
                    {
                        case ImageAlignment.LeftTop:
                            gimRes = Flex_ImageAlignEnum.LeftTop;
                            break;
                        case ImageAlignment.CenterTop:
                            gimRes = Flex_ImageAlignEnum.CenterTop;
                            break;
                        case ImageAlignment.RightTop:
                            gimRes = Flex_ImageAlignEnum.RightTop;
                            break;
                        case ImageAlignment.LeftCenter:
                            gimRes = Flex_ImageAlignEnum.LeftCenter;
                            break;
                        case ImageAlignment.CenterCenter:
                            gimRes = Flex_ImageAlignEnum.CenterCenter;
                            break;
                        case ImageAlignment.RightCenter:
                            gimRes = Flex_ImageAlignEnum.RightCenter;
                            break;
                        case ImageAlignment.LeftBottom:
                            gimRes = Flex_ImageAlignEnum.LeftBottom;
                            break;
                        case ImageAlignment.CenterBottom:
                            gimRes = Flex_ImageAlignEnum.CenterBottom;
                            break;
                        case ImageAlignment.RightBottom:
                            gimRes = Flex_ImageAlignEnum.RightBottom;
                            break;
                        default:
                            bhasAlign = false;
                            break;
                    }
                }

                ImageScaling isca;
                bool bhasScal = epScal.TryGetValue(out isca);
                // Scaling counts only without a usable alignment. Example: alignment unset and
                // scaling Tile gives Tile; alignment CenterTop with scaling Stretch gives
                // CenterTop. Clip, Scale, both one-axis TileStretch modes and Hide all map to
                // Hide, and any other scaling leaves LeftTop.
                if (!bhasAlign && bhasScal)
                {
                    switch (isca)
                    {
                        case ImageScaling.Stretch:
                            gimRes = Flex_ImageAlignEnum.Stretch;
                            break;
                        case ImageScaling.Tile:
                            gimRes = Flex_ImageAlignEnum.Tile;
                            break;
                        case ImageScaling.TileStretch:
                            gimRes = Flex_ImageAlignEnum.TileStretch;
                            break;
                        case ImageScaling.Clip:
                        case ImageScaling.Scale:
                        case ImageScaling.TileStretchHorizontal:
                        case ImageScaling.TileStretchVertical:
                        case ImageScaling.Hide:
                            gimRes = Flex_ImageAlignEnum.Hide;
                            break;
                        default:
                            break;
                    }
                }

                ((EnumProp<Flex_ImageAlignEnum>)ip.Parent.Parent.Children["BackImageLayout"]).Value = gimRes;
            }

            /// <summary>
            /// Used for C1TrueDBGridStylePropBag parents. Copies BackImage the same way but ignores
            /// alignment. Only a set scaling changes the bag's BackImageDrawMode: Stretch and Tile
            /// map to their namesakes, Scale to Fill, every other scaling to Center. Without a
            /// scaling value BackImageDrawMode is left alone.
            /// </summary>
            void convertImageAttrs2(ImageProp ip, EnumProp<ImageAlignment> epAlign, EnumProp<ImageScaling> epScal)
            {
                ip.Parent.Parent.Children["BackImage"].AssignFrom(ip);
                ImageScaling isca;
                if (epScal.TryGetValue(out isca))
                {
                    BackgroundPictureDrawModeEnum bpg = BackgroundPictureDrawModeEnum.Center;
                    switch (isca)
                    {
                        case ImageScaling.Stretch:
                            bpg = BackgroundPictureDrawModeEnum.Stretch;
                            break;
                        case ImageScaling.Tile:
                            bpg = BackgroundPictureDrawModeEnum.Tile;
                            break;
                        case ImageScaling.Scale:
                            bpg = BackgroundPictureDrawModeEnum.Fill;
                            break;
                        default:
                            bpg = BackgroundPictureDrawModeEnum.Center;
                            break;
                    }

                    ((EnumProp<BackgroundPictureDrawModeEnum>)ip.Parent.Parent.Children["BackImageDrawMode"]).Value = bpg;
                }
            }

            /// <summary>
            /// Copies one image-related child of a BackgroundProp onto the same-named property of
            /// the bag that holds the BackgroundProp.
            /// </summary>
            void mergeImageProp(ThemePropBase pr)
            {
                ThemeItem tiSrc = pr.Parent.Parent.Children.GetItemByPath(pr.Name);

                // No such property in the bag: hidden properties are dropped silently, as are
                // those whose bag is exactly the side-caption path or lies under
                // BaseThemeProperties or the radial menu; any other case is logged and skipped.
                if (tiSrc == null)
                {
                    if (!pr.Hidden)
                    {
                        string strTiells = pr.Parent.Parent.FullName;
                        if (strTiells == @"C1Command\C1CommandMenu\Bar\SideCaption")
                            return;

                        if (strTiells.StartsWith("BaseThemeProperties"))
                            return;

                        if (strTiells.StartsWith(@"C1Command\C1RadialMenu"))
                            return;

                        owner.AddLog("Background convertion", pr.Parent.FullName, "Parent of BackgroundProp has no image property [{0}]", pr.Name);
                    }
                    return;
                }

                // A target of another runtime type is logged and left unchanged rather than
                // assigned.
                if (pr.GetType() != tiSrc.GetType())
                {
                    owner.AddLog("Background convertion", pr.Parent.FullName, "Type of image property [{0}] in parent of BackgroundProp does not match type of this property in BackgroundProp", pr.Name);
                    return;
                }

                tiSrc.AssignFrom(pr);
                // When the hidden flags differ, the target takes the source's flag and MarkHidden
                // is called on the bag with owner.
                if (tiSrc.Hidden != pr.Hidden)
                {
                    tiSrc.Hidden = pr.Hidden;
                    pr.Parent.Parent.MarkHidden(owner);
                }
            }

            /// <summary>
            /// Builds a solid background from BackColor; if that cannot be resolved, the last color
            /// of a valid InterpolationColors blend is used. Example: BackColor unset and a blend
            /// of three colors gives a solid of the third color. With neither, the failure is
            /// logged and null returned, so the property ends up empty.
            /// </summary>
            private ThemeBackground createSolidBack(BackgroundProp bp, ColorProp clr, ColorBlendProp cbp)
            {
                Color clSolid;
                if (!getSolidColor(clr, out clSolid))
                {
                    ThemeColorBlend tcb;
                    if (cbp.TryGetValue(out tcb) && tcb != null && tcb.Valid)
                    {
                        clSolid = tcb[tcb.Count - 1].Color.Value;
                        return new ThemeSolidBackground(clSolid);
                    }
                    else
                    {
                        owner.AddLog("Background convertion", bp.FullName, "Can not build solid background");
                        return null;
                    }
                }

                return new ThemeSolidBackground(clSolid);
            }

            /// <summary>
            /// Returns the set value of a color property. An unset color still counts as resolved,
            /// as Color.Transparent, when the bag holding the BackgroundProp (clr.Parent.Parent) is
            /// a C1FrameworkStateStylePropBag; otherwise it fails.
            /// </summary>
            private bool getSolidColor(ColorProp clr, out Color solidColor)
            {
                if (clr.TryGetValue(out solidColor))
                    return true;

                if (!(clr.Parent.Parent is C1FrameworkStateStylePropBag))
                    return false;

                solidColor = Color.Transparent;
                return true;
            }

            /// <summary>
            /// Decides what one old BackgroundProp becomes: a link (cdata.Reference), a new
            /// background value (cdata.Result) or nothing. It first records allowed types and flags
            /// on the property and moves image settings to the bag, then tries in order: keep the
            /// property's own link, stay empty, link through BackColor, solid background, gradient
            /// background.
            /// </summary>
            private void convertBackgroundAttrs(BackgroundState cdata)
            {
                // The ten children are looked up by name and are expected to exist with these
                // types; EnsureBackgroundChildren adds them with these types when they are
                // missing.
                ColorProp clr = cdata.Source.Children.GetItemByPath("BackColor") as ColorProp;
                EnumProp<GradientMode> egm = cdata.Source.Children.GetItemByPath("GradientMode") as EnumProp<GradientMode>;
                ColorProp clr2 = cdata.Source.Children.GetItemByPath("BackColor2") as ColorProp;
                BlendProp bp = cdata.Source.Children.GetItemByPath("Blend") as BlendProp;
                ColorBlendProp cbp = cdata.Source.Children.GetItemByPath("InterpolationColors") as ColorBlendProp;
                GradientCenterProp gc = cdata.Source.Children.GetItemByPath("GradientCenter") as GradientCenterProp;
                BoolProp gammaProp = cdata.Source.Children.GetItemByPath("GammaCorrection") as BoolProp;
                ImageProp ip = cdata.Source.Children.GetItemByPath("BackImage") as ImageProp;
                EnumProp<ImageAlignment> alignProp = cdata.Source.Children.GetItemByPath("BackImageAlignment") as EnumProp<ImageAlignment>;
                EnumProp<ImageScaling> scalProp = cdata.Source.Children.GetItemByPath("BackImageScaling") as EnumProp<ImageScaling>;

                // Associated alignment and scaling are cleared before the image settings are moved
                // to the bag below.
                cdata.Source.AssociatedImageAlignment = null;
                cdata.Source.AssociatedImageScaling = null;

                // AllowedTypes starts from All: a hidden InterpolationColors removes multi-color
                // gradients and a hidden GradientMode removes both solid shapes. Example: both
                // hidden leaves All without MultiColorGradient, SolidRectangle and SolidEllipse.
                cdata.Source.AllowedTypes = ThemeBackgroundType.All;
                if (cbp.Hidden)
                    cdata.Source.AllowedTypes &= ~ThemeBackgroundType.MultiColorGradient;
                if (egm.Hidden)
                    cdata.Source.AllowedTypes &= ~(ThemeBackgroundType.SolidRectangle | ThemeBackgroundType.SolidEllipse);

                cdata.Source.Flags = BackgroundFlags.None;
                // AllowTransparent on BackColor carries over as a background flag.
                if (clr.AllowTransparent)
                    cdata.Source.Flags |= BackgroundFlags.AllowTransparent;

                // Image settings leave the background before its value is built. FlexGrid and
                // TrueDBGrid bags use the two conversions above, the bag at
                // "C1ReportDesigner\TopLeft" receives clones of the three image properties as
                // extra children, and any other bag gets them merged into its existing properties.
                if (cdata.Source.Parent is C1FlexGridStylePropBag)
                    convertImageAttrs(ip, alignProp, scalProp);
                else if (cdata.Source.Parent is C1TrueDBGridStylePropBag)
                    convertImageAttrs2(ip, alignProp, scalProp);
                else if (cdata.Source.Parent.FullName == "C1ReportDesigner\\TopLeft")
                {
                    cdata.Source.Parent.Children.AddInt(ip.Clone());
                    cdata.Source.Parent.Children.AddInt(alignProp.Clone());
                    cdata.Source.Parent.Children.AddInt(scalProp.Clone());
                }
                else
                {
                    mergeImageProp(ip);
                    mergeImageProp(alignProp);
                    mergeImageProp(scalProp);
                }

                // If the BackgroundProp itself links somewhere, the link is kept only when every
                // non-image child is non-constant and links to a child of that same target, so the
                // whole group mirrors one other background. A ParentRef then returns with both
                // Reference and Result null; any other kind becomes cdata.Reference. A child
                // breaking the rule sends execution on to building a value.
                RefInfo r = cdata.Source.GetReference();
                if (r.Reference != null)
                {
                    bool res = true;
                    foreach (ThemePropBase themeProp in cdata.Source.Children)
                    {
                        if (themeProp != ip && themeProp != alignProp && themeProp != scalProp)
                        {
                            if (themeProp.IsValueConst)
                            {
                                res = false;
                                break;
                            }
                            RefInfo riTmp = themeProp.GetReference();
                            if (riTmp.Reference == null || r.Reference != riTmp.Reference.Parent)
                            {
                                res = false;
                                break;
                            }
                        }
                    }

                    if (res)
                    {
                        if (r.Type == RefType.ParentRef)
                            return;
                        cdata.Reference = r.Reference;
                        return;
                    }
                }
                else
                {
                    // check if used background values are empty
                    bool res = true;
                    // Without a link of its own, a background whose non-image children are all
                    // empty converts to nothing.
                    foreach (ThemePropBase themeProp in cdata.Source.Children)
                    {
                        if (themeProp != ip && themeProp != alignProp && themeProp != scalProp && !themeProp.IsEmpty)
                        {
                            res = false;
                            break;
                        }
                    }

                    if (res)
                        return;
                }

                // Only BackColor visible, all else hidden, and BackColor linked: the background
                // gets a link rather than a value, pointing at the BackgroundProp owning the
                // linked color when there is one, otherwise at the linked item itself.
                if (!clr.Hidden && egm.Hidden && clr2.Hidden && bp.Hidden && cbp.Hidden && gammaProp.Hidden && gc.Hidden && clr.Ref != null)
                {
                    if (clr.Ref.Parent is BackgroundProp)
                        cdata.Reference = clr.Ref.Parent;
                    else
                        cdata.Reference = clr.Ref;
                    return;
                }

                // A hidden GradientMode always means solid, whatever mode value is stored.
                if (egm.Hidden)
                {
                    cdata.Result = createSolidBack(cdata.Source, clr, cbp);
                    return;
                }

                GradientMode gm;
                // An unset mode counts as None and also gives a solid background.
                if (!egm.TryGetValue(out gm))
                    gm = GradientMode.None;

                if (gm == GradientMode.None)
                {
                    cdata.Result = createSolidBack(cdata.Source, clr, cbp);
                    return;
                }

                // Blend and interpolation colors are used only when present and Valid; otherwise
                // they stay null.
                Blend bl = null;
                ThemeBlend tb;
                if (bp.TryGetValue(out tb) && tb != null && tb.Valid)
                    bl = tb.ToBlend();

                ColorBlend cbl = null;
                ThemeColorBlend tcb;
                if (cbp.TryGetValue(out tcb) && tcb != null && tcb.Valid)
                    cbl = tcb.ToColorBlend();

                // Gradient colors. With BackColor resolved it is the first color and BackColor2
                // the second; if BackColor2 fails, both ends come from the interpolation blend's
                // first and last colors, while solidColor keeps BackColor. Without BackColor the
                // blend supplies both ends and the solid color is its first. A missing blend in
                // either fallback logs and returns with no Result.
                Color solidColor, gradientColor1, gradientColor2;
                if (getSolidColor(clr, out solidColor))
                {
                    gradientColor1 = solidColor;
                    if (!getSolidColor(clr2, out gradientColor2))
                    {
                        if (cbl != null)
                        {
                            gradientColor1 = cbl.Colors[0];
                            gradientColor2 = cbl.Colors[cbl.Colors.Length - 1];
                        }
                        else
                        {
                            owner.AddLog("Background convertion", cdata.Source.FullName, "Can not get gradient colors");
                            return;
                        }
                    }
                }
                else
                {
                    if (cbl != null)
                    {
                        gradientColor1 = cbl.Colors[0];
                        gradientColor2 = cbl.Colors[cbl.Colors.Length - 1];
                        solidColor = gradientColor1;
                    }
                    else
                    {
                        owner.AddLog("Background convertion", cdata.Source.FullName, "Can not get gradient colors");
                        return;
                    }
                }

                GradientColors gc2;
                // A visible, valid interpolation blend yields a multi-color gradient, with a
                // Transparent solid color replaced by the blend's first color; otherwise a
                // two-color gradient is built with the Blend, or ThemeBlendValue.Default when
                // there is none. A solid color that differs from the first gradient color is
                // logged but not changed.
                if (cbl != null && !cbp.Hidden)
                {
                    if (solidColor == Color.Transparent)
                        solidColor = cbl.Colors[0];
                    if (solidColor != cbl.Colors[0])
                        owner.AddLog("Background convertion", cdata.Source.FullName, "Solid color does not match first interpolation color");
                    gc2 = new MultiColorGradient(new ThemeColorBlendValue((ThemeColorBlend)cbl));
                }
                else
                {
                    if (solidColor != gradientColor1)
                        owner.AddLog("Background convertion", cdata.Source.FullName, "Solid color does not match first gradient color");
                    gc2 = new TwoColorGradient(new ThemeColorValue(gradientColor1), new ThemeColorValue(gradientColor2),
                        bl == null ? ThemeBlendValue.Default : new ThemeBlendValue((ThemeBlend)bl));
                }

                GradientModeBase gmb;
                // Radial mode uses GradientCenter when set, else RadialGradient.Default. Every
                // other mode is cast to LinearGradientMode by its numeric value, so the two enums
                // need matching values for this to hold.
                if (gm == GradientMode.Radial)
                {
                    Point cp;
                    if (gc.TryGetValue(out cp))
                        gmb = new RadialGradient(new ThemeGradientCenterValue(cp));
                    else
                        gmb = RadialGradient.Default;
                }
                else
                    gmb = new LinearGradient(new ThemeEnumValue<LinearGradientMode>((LinearGradientMode)gm));

                // The result bundles solid color, gradient colors and mode; ApplyBackgrounds
                // stores it as the property's value.
                cdata.Result = new ThemeGradientBackground(new ThemeColorValue(solidColor), gc2, gmb);
            }

            /// <summary>
            /// Runs over the whole tree after all backgrounds are converted and repoints links into
            /// the children of a BackgroundProp, which ApplyBackgrounds is about to empty. Nodes
            /// inside a BackgroundProp, nodes without links and links to anything else are passed
            /// over. Returns true in every case.
            /// </summary>
            bool ConvertionFunc(ThemeItem node, object data)
            {
                if (node.Parent is BackgroundProp)
                    return true;
                // skip items without links
                if (node.Ref == null)
                    return true;

                // skip links which are not from BackgroundProp
                if (!(node.Ref.Parent is BackgroundProp))
                    return true;

                ColorProp clrp = node as ColorProp;
                // A color linked to a BackColor now links to the owning BackgroundProp, whose
                // value carries that color.
                if (clrp != null && clrp.Ref.Name == "BackColor")
                {
                    clrp.Ref = (BackgroundProp)clrp.Ref.Parent;
                    return true;
                }

                // Links to image settings move to the same-named property in the bag, which now
                // holds those settings, provided it exists and is visible.
                if (node.Ref.Name == "BackImage" || node.Ref.Name == "BackImageAlignment" || node.Ref.Name == "BackImageScaling")
                {
                    ThemePropBase tp = node.Ref.Parent.Parent.Children.GetItemByPath(node.Ref.Name) as ThemePropBase;
                    if (tp != null && !tp.Hidden)
                    {
                        node.Ref = tp;
                        return true;
                    }
                }

                // Any other link is cut: the linked value is read first, then the node is emptied
                // and given that value as a constant. A link to a property without a value leaves
                // the node just empty.
                owner.AddLog("Background convertion", node.FullName, "Reference to property [{0}] within BackgroundProp was replaced with constant vaue", node.Ref.Name);

                if (((ThemePropBase)node.Ref).HasValue)
                {
                    object val = ((ThemePropBase)node.Ref).Value;
                    node.MakeEmpty();
                    ((ThemePropBase)node).Value = val;
                }
                else
                    node.MakeEmpty();

                return true;
            }

            /// <summary>
            /// Iteration callback for CollectBackgrounds: each BackgroundProp gets its missing
            /// children and a work record; other nodes pass through.
            /// </summary>
            bool BackgroundSolverFunc(ThemeItem node, object data)
            {
                BackgroundProp bp = node as BackgroundProp;
                if (bp == null)
                    return true;

                EnsureBackgroundChildren(bp);
                backgrounds.Add(new BackgroundState() { Source = bp });
                return true;
            }

            /// <summary>
            /// Called before base.ResolveReferences, so the children EnsureBackgroundChildren adds
            /// are in the tree while references are resolved, and the work records are ready for
            /// ApplyBackgrounds.
            /// </summary>
            public void CollectBackgrounds()
            {
                rootItem.Children.IterateItems<object>(new ThemeItemIterate<object>(BackgroundSolverFunc), null);
            }

            /// <summary>
            /// Called after base.ResolveReferences, since the conversion reads resolved links.
            /// Every background is converted first, then links into background children are
            /// rewritten, and only then are the sources emptied, because both earlier steps read
            /// values from those children.
            /// </summary>
            public void ApplyBackgrounds()
            {
                foreach (BackgroundState cdata in backgrounds)
                    convertBackgroundAttrs(cdata);

                rootItem.Children.IterateItems<object>(new ThemeItemIterate<object>(ConvertionFunc), null);

                foreach (BackgroundState cdata in backgrounds)
                {
                    // Each source is emptied and then gets the chosen link, the built value, or
                    // neither; a null Reference casts to a null Ref.
                    cdata.Source.MakeEmpty();
                    cdata.Source.Ref = (ThemePropBase)cdata.Reference;
                    if (cdata.Result != null)
                        cdata.Source.Value = cdata.Result;
                    // to force possible background reference redirection
                    cdata.Source.OnAfterLoading();
                }
            }

            /// <summary>
            /// Adds, by name, whichever of the ten expected children are missing, each as a new
            /// empty property of the expected type. Existing children are left as they are, so a
            /// second call adds nothing. CheckStruct runs afterwards on the completed bag.
            /// </summary>
            public static void EnsureBackgroundChildren(BackgroundProp bp)
            {
                if (!bp.Children.Contains(BackColorKey))
                    bp.Children.AddInt(new ColorProp() { Name = BackColorKey });
                if (!bp.Children.Contains(BackColor2Key))
                    bp.Children.AddInt(new ColorProp() { Name = BackColor2Key });
                if (!bp.Children.Contains(BackImageKey))
                    bp.Children.AddInt(new ImageProp() { Name = BackImageKey });
                if (!bp.Children.Contains(BackImageAlignmentKey))
                    bp.Children.AddInt(new EnumProp<ImageAlignment>() { Name = BackImageAlignmentKey });
                if (!bp.Children.Contains(BackImageScalingKey))
                    bp.Children.AddInt(new EnumProp<ImageScaling>() { Name = BackImageScalingKey });
                if (!bp.Children.Contains(BlendKey))
                    bp.Children.AddInt(new BlendProp() { Name = BlendKey });
                if (!bp.Children.Contains(GammaCorrectionKey))
                    bp.Children.AddInt(new BoolProp() { Name = GammaCorrectionKey });
                if (!bp.Children.Contains(GradientCenterKey))
                    bp.Children.AddInt(new GradientCenterProp() { Name = GradientCenterKey });
                if (!bp.Children.Contains(GradientModeKey))
                    bp.Children.AddInt(new EnumProp<GradientMode>() { Name = GradientModeKey });
                if (!bp.Children.Contains(InterpolationColorsKey))
                    bp.Children.AddInt(new ColorBlendProp() { Name = InterpolationColorsKey });
                bp.CheckStruct();
            }
        }

        /// <summary>
        /// Extends base reference resolution with the upgrade steps; which ones run depends on the
        /// document's format version and on the root being a C1Theme.
        /// </summary>
        protected override void ResolveReferences()
        {
            BackgroundConverter bsolver = null;
            ThemeItem tiParent = GetTopParentThemeItem();
            // Background conversion applies only to documents older than format 1.1 whose root has
            // children.
            if (tiParent != null && DocVersion.FormatVersion < C1Theme.Version1_1.FormatVersion && tiParent.HasChildren)
            {
                bsolver = new BackgroundConverter();
                bsolver.owner = this;
                bsolver.rootItem = tiParent;
                bsolver.CollectBackgrounds();
            }

            // Base resolution runs between collecting and applying backgrounds.
            base.ResolveReferences();

            if (bsolver != null)
                bsolver.ApplyBackgrounds();


            C1Theme themeOldVersion = null;

            // The remaining steps need a C1Theme root; any other root stops after the background
            // step.
            C1Theme theme = tiParent as C1Theme;
            // merge current theme with theme template
            if (theme != null)
            {
                if (C1Theme.Template != null)
                {
                    // For documents older than the current format, a copy taken before the
                    // template merge is kept as themeOldVersion for the conversion tables;
                    // otherwise it stays null.
                    if (DocVersion.FormatVersion < C1Theme.CurrentVersion.FormatVersion)
                        themeOldVersion = (C1Theme)theme.Clone();
                    theme.ChangedAfterLoading = mergeThemeItems(theme, C1Theme.Template);
                }

                // Conversion tables apply to documents older than 1.1.1 and receive the pre-merge
                // copy and the merged theme; the first such use loads the tables.
                if (DocVersion.FormatVersion < C1Theme.Version1_1_1.FormatVersion)
                    ConversionTables.ApplyAll(themeOldVersion, theme);

                // OriginalThemeVersion keeps the version the document was written in.
                if (theme != null)
                    theme.OriginalThemeVersion = this.DocVersion;
            }
        }

        /// <summary>
        /// For documents older than format 1.1.2, while the current format is 1.1.2 or later, every
        /// "C1.Win.C1" in a stored type name becomes "C1.Win." before lookup; for example
        /// "C1.Win.C1Themes.ThemeItem" is looked up as "C1.Win.Themes.ThemeItem". Null or empty
        /// names go straight to the base.
        /// </summary>
        public override System.Type GetTypeByTypeName(string typeName)
        {
            if (C1Theme.CurrentVersion.FormatVersion >= C1Theme.Version1_1_2.FormatVersion &&
                DocVersion.FormatVersion < C1Theme.Version1_1_2.FormatVersion &&
                !string.IsNullOrEmpty(typeName))
            {
                typeName = typeName.Replace("C1.Win.C1", "C1.Win.");
            }
            return base.GetTypeByTypeName(typeName);
        }

        /// <summary>
        /// Copies one embedded resource of the themes assembly into the writer as raw text without
        /// parsing it, so each resource has to be XML that fits at that point of the document. A
        /// name with no matching resource gives a null stream, which StreamReader rejects with
        /// ArgumentNullException.
        /// </summary>
        private static void AppendTheme(XmlWriter xw, string resName)
        {
            using (StreamReader stReader = new StreamReader(typeof(C1Theme).Assembly.GetManifestResourceStream(resName)))
            {
                string strTheme = stReader.ReadToEnd();
                xw.WriteRaw(strTheme);//Write the xml to output
            }
        }

        /// <summary>
        /// Builds the template in memory: a C1Theme root carrying C1Theme.ThemeVersion and the name
        /// "Template", with a Children element holding first the resource whose name contains
        /// "ThemeTemplate.BaseThemeProperties.xml" and then every other resource containing
        /// ".ThemeTemplate.", in the order the assembly lists them. The document is then loaded
        /// into a new C1Theme.
        /// </summary>
        internal static C1Theme CreateTemplate()
        {
            using (MemoryStream ms = new MemoryStream())
            {
                using (XmlWriter w = CreateXmlWriter(ms))
                {
                    w.WriteStartDocument();
                    w.WriteStartElement(typeof(C1Theme).Name);
                    w.WriteAttributeString(Serializer.c_DocVersionAttrName, C1Theme.ThemeVersion.ToString());
                    w.WriteAttributeString(Serializer.c_NameAttrName, "Template");

                    w.WriteStartElement("Children");

                    string[] arRes = typeof(C1Theme).Assembly.GetManifestResourceNames();

                    // Find returns the first matching name; without one the template cannot be
                    // built and an exception is thrown.
                    string str = arRes.ToList().Find(c => c.Contains(ThemeTemplateName + ".BaseThemeProperties.xml"));
                    if (string.IsNullOrEmpty(str))
                        throw new System.Exception(string.Format("Can not find '{0}.BaseThemeProperties.xml' resource.", ThemeTemplateName));

                    AppendTheme(w, str);

                    foreach (string resName in arRes)
                    {
                        // Skipped here because it was already written first.
                        if (resName == str)
                            continue;

                        // find only theme template files
                        if (!resName.Contains(".ThemeTemplate."))
                            continue;

                        AppendTheme(w, resName);
                    }

                    w.WriteEndElement();//Children End

                    w.WriteEndElement();//Root End
                    w.WriteEndDocument();
                    // Flush pushes buffered output into the stream before it is rewound and read;
                    // the writer is still open while the theme loads.
                    w.Flush();
                    ms.Seek(0, SeekOrigin.Begin);
                    try
                    {
                        C1Theme theme = new C1Theme();
                        theme.Load(ms);
                        return theme;
                    }
                    catch (System.Exception)
                    {
                        // Load errors are rethrown unchanged.
                        throw;
                    }
                }
            }
        }

        /// <summary>
        /// Overrides the base property with the shared static table.
        /// </summary>
        public override TypeInfoTable TypeInfoTable
        {
            get { return s_TypeInfoTable; }
        }

        /// <summary>
        /// Static access to the same table, with no serializer instance needed.
        /// </summary>
        public static TypeInfoTable DefaultTypeInfoTable
        {
            get { return s_TypeInfoTable; }
        }

        /// <summary>
        /// Loaded from the embedded RibbonTable resource on first access and cached in
        /// conversionTables for later calls.
        /// </summary>
        internal static ThemeOperationList ConversionTables
        {
            get
            {
                if (conversionTables == null)
                    conversionTables = ThemeOperationList.LoadFromResource("C1.Win.C1Themes.Serialization.ConvertionTables.RibbonTable.xml");
                return conversionTables;
            }
        }
    }
}
