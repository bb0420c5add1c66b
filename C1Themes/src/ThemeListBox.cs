/*
 * A list-box counterpart of ThemeComboBox, used inside the property drop-down. It has the same
 * owner-drawn, variable-height theme items, ShowDefaultItem and SelectedName, and it is filled
 * through ThemeListHelper. Setting SelectedName also scrolls the chosen item into view with
 * BringItemToView. Because rows differ in height, that method works out TopIndex from the real
 * item heights.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Windows.Forms.Design;
using System.Windows.Forms.Design.Behavior;
using System.ComponentModel.Design;
using System.Drawing.Design;

internal class ThemeListBox : ListBox
{
    private bool _useDefaultTheme;

    public ThemeListBox()
    {
        this.DrawMode = DrawMode.OwnerDrawVariable;
        this.IntegralHeight = false;

        if (this.Site == null)
        {
            // We have to initialize list manually because we can't
            //   load state for windows control.
            RefreshItems();
        }
    }

    #region Implementation

    /// <summary>
    /// Scrolls only as far as needed: an item above the top becomes the top row, an item whose top
    /// is already in view stays put, and otherwise the item is placed at the bottom of the view.
    /// </summary>
    private void BringItemToView(int itemIndex)
    {
        if (itemIndex == this.TopIndex)
            return;

        if (itemIndex < this.TopIndex)
        {
            this.TopIndex = itemIndex;
            return;
        }

        int height = this.ClientSize.Height;
        int itemsHeight = 0;
        int index = this.TopIndex;
        // Sums the heights of the rows from TopIndex down to the target, stopping early once the
        // client height is filled.
        while ((index < this.ThemeItems.Count) && ((index < itemIndex) && (itemsHeight < height)))
        {
            itemsHeight += this.GetItemHeight(index);
            index++;
        }

        if ((index == itemIndex) && (itemsHeight <= height))
            return;

        index = itemIndex;
        itemsHeight = this.GetItemHeight(index);
        // An item at least as tall as the view can only be shown as the top row.
        if (itemsHeight >= height)
        {
            this.TopIndex = itemIndex;
            return;
        }

        index--;
        // Walks upward, adding rows above the item until they fill the view.
        while ((index >= 0) && (itemsHeight < height))
        {
            itemsHeight += this.GetItemHeight(index);
            index--;
        }

        // With a client height of 40, rows of 15 and target 5: the sums 15, 30, 45 stop at index
        // 2; since 45 > 40, the top becomes 4, showing rows 4 and 5.
        this.TopIndex = (itemsHeight <= height) ? (index + 1) : (index + 2);
    }

    #endregion

    #region Event overrides

    protected override void OnMeasureItem(MeasureItemEventArgs e)
    {
        ThemeListHelper.MeasureItem(ThemeItems, this.Font, e);

        base.OnMeasureItem(e);
    }

    protected override void OnDrawItem(DrawItemEventArgs e)
    {
        ThemeListHelper.DrawItem(ThemeItems, this.Font, e);

        base.OnDrawItem(e);
    }

    #endregion

    #region Public members

    public void RefreshItems()
    {
        this.BeginUpdate();
        ThemeListHelper.PopulateThemeList(ThemeItems, _useDefaultTheme);
        this.EndUpdate();
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public bool ShowDefaultItem
    {
        get
        {
            return _useDefaultTheme;
        }
        set
        {
            if (_useDefaultTheme == value) return;
            _useDefaultTheme = value;

            RefreshItems();
        }
    }

    [Browsable(false)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public string SelectedName
    {
        get
        {
            return ThemeListHelper.GetItemName(ThemeItems, SelectedIndex);
        }
        set
        {
            // Scrolls only when a match was found; -1 leaves the scroll position unchanged.
            SelectedIndex = ThemeListHelper.FindItemIndex(ThemeItems, value);

            if (SelectedIndex >= 0)
            {
                BringItemToView(SelectedIndex);
            }
        }
    }

    [Browsable(false)]
    [EditorBrowsable(EditorBrowsableState.Never)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public ListBox.ObjectCollection ThemeItems
    {
        get { return Items; }
    }

    #endregion
}
