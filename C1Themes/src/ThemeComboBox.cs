/*
 * A drop-down-list combo box that lists theme names through ThemeListHelper, measuring and drawing
 * each item itself with variable heights, and that can serve as a DataGridView editing control.
 * Items differ in height because group headers are taller, so it sizes the native drop-down list
 * itself. OnDropDown sets a flag, and the next WM_CTLCOLORLISTBOX message, which comes just before
 * the list appears, sums the item heights and clips the list to the screen. Selection is exposed
 * by name, and while hosted in a grid a selection change marks the current cell dirty.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Windows.Forms.Design;
using System.Windows.Forms.Design.Behavior;
using System.ComponentModel.Design;
using System.Drawing.Design;
using C1.Util.Win;

internal class ThemeComboBox : ComboBox, IDataGridViewEditingControl
{
    private const int WM_CTLCOLORLISTBOX = 0x0134;
    private const uint SWP_NOZORDER_NOACTIVATE_FRAMECHANGED_NOOWNERZORDER = 0x0234;

    private bool _useDefaultTheme;
    private DataGridView _dataGridView;
    private int _rowIndex;
    private bool _valueChanged;

    public ThemeComboBox()
    {
        this.DrawMode = DrawMode.OwnerDrawVariable;
        this.DropDownStyle = ComboBoxStyle.DropDownList;
        this.IntegralHeight = false;

        // Fills the list only when not sited; ShowDefaultItem starts false, so the list holds
        // "(none)" followed by the registered themes.
        if (this.Site == null)
        {
            // We have to initialize list manually because we can't
            //   load state for windows control.
            RefreshItems();
        }
    }

    #region Event overrides

    protected override void OnDropDown(EventArgs e)
    {
        base.OnDropDown(e);

        // Adjust the drop-down when the drop-down is shown.
        _adjustDropDownListHeight = true;
    }

    // Set when the drop-down opens; the list's height is adjusted
    //   once, right before the list is shown.
    private bool _adjustDropDownListHeight;

    protected override void WndProc(ref Message m)
    {
        // The flag limits the resize to once per opening; later colour messages for the list pass
        // straight to the base.
        if (m.Msg == WM_CTLCOLORLISTBOX &&
            _adjustDropDownListHeight)
        {
            // First, clear the flag.
            _adjustDropDownListHeight = false;

            // This message occurs immediately before the drop-down list is shown.
            IntPtr hwndList = m.LParam;

            Win32.RECT bounds = new Win32.RECT();
            Win32.GetWindowRect(hwndList, ref bounds);

            // With a 13-pixel font, a plain item adds 1+13+1 = 15 and a header item adds 15 plus
            // 2*2+13 = 32.
            int height = 2;   // The border's width.
            for (int i = 0; i < ThemeItems.Count; ++i)
            {
                height += ThemeListHelper.MeasureItemHeight((ThemeListItem)ThemeItems[i], this.Font);
            }

            Rectangle screen = Screen.FromHandle(Handle).Bounds;

            // Caps the list so it ends at the bottom of the screen that holds the combo; a list
            // top at 700 on a 768-high screen gets at most 68 pixels.
            if (height > screen.Bottom - bounds.top)
            {
                height = screen.Bottom - bounds.top;
            }

            // Keeps the list's current position and uses DropDownWidth as its width; only the
            // height is recomputed.
            Win32.SetWindowPos(
                hwndList, IntPtr.Zero, bounds.left, bounds.top, DropDownWidth, height, SWP_NOZORDER_NOACTIVATE_FRAMECHANGED_NOOWNERZORDER);
        }

        base.WndProc(ref m);
    }

    protected override void OnSelectedIndexChanged(EventArgs e)
    {
        // The grid field is set only through EditingControlDataGridView; notifying the grid makes
        // it treat the cell as edited so the value gets committed.
        if (_dataGridView != null)
        {
            _dataGridView.NotifyCurrentCellDirty(true);
            _valueChanged = true;
        }

        base.OnSelectedIndexChanged(e);
    }

    protected override void OnMeasureItem(MeasureItemEventArgs e)
    {
        // Uses the same height formula as the WndProc sum, so the drop-down height matches what is
        // drawn.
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

    /// <summary>
    /// Rebuilds from the current theme registry, which clears the current selection; BeginUpdate
    /// and EndUpdate suppress repainting during the clear and refill.
    /// </summary>
    public void RefreshItems()
    {
        this.BeginUpdate();
        ThemeListHelper.PopulateThemeList(ThemeItems, _useDefaultTheme);
        this.EndUpdate();
    }

    [DefaultValue(false)]
    public bool ShowDefaultItem
    {
        get
        {
            return _useDefaultTheme;
        }
        set
        {
            // Refills only on a real change, since each refill loses the selection.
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
            // Returns null when nothing is selected.
            return ThemeListHelper.GetItemName(ThemeItems, SelectedIndex);
        }
        set
        {
            // A null, empty or unknown name gives -1 and clears the selection; a changed index
            // goes through OnSelectedIndexChanged, so inside a grid it also marks the cell dirty.
            SelectedIndex = ThemeListHelper.FindItemIndex(ThemeItems, value);
        }
    }

    [Browsable(false)]
    [EditorBrowsable(EditorBrowsableState.Never)]
    [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
    public ComboBox.ObjectCollection ThemeItems
    {
        get { return Items; }
    }

    #endregion

    #region DataGridView Control Hosting

    #region IDataGridViewEditingControl Members

    void IDataGridViewEditingControl.ApplyCellStyleToEditingControl(DataGridViewCellStyle dataGridViewCellStyle)
    {
    }

    DataGridView IDataGridViewEditingControl.EditingControlDataGridView
    {
        get
        {
            return _dataGridView;
        }
        set
        {
            _dataGridView = value;
        }
    }

    object IDataGridViewEditingControl.EditingControlFormattedValue
    {
        get
        {
            return SelectedName;
        }
        set
        {
            // A value that is not a string becomes null, which clears the selection.
            SelectedName = value as string;
        }
    }

    int IDataGridViewEditingControl.EditingControlRowIndex
    {
        get
        {
            return _rowIndex;
        }
        set
        {
            _rowIndex = value;
        }
    }

    bool IDataGridViewEditingControl.EditingControlValueChanged
    {
        get
        {
            return this._valueChanged;
        }
        set
        {
            this._valueChanged = value;
        }
    }

    bool IDataGridViewEditingControl.EditingControlWantsInputKey(Keys key, bool dataGridViewWantsInputKey)
    {
        // Let the ComboBox handle the keys listed.
        if (key == (Keys.Alt | Keys.Back | Keys.Space))
            return true;

        // Apart from the check above, the combo takes only the keys the grid does not want.
        return !dataGridViewWantsInputKey;
    }

    Cursor IDataGridViewEditingControl.EditingPanelCursor
    {
        get
        {
            return this.Cursor;
        }
    }

    object IDataGridViewEditingControl.GetEditingControlFormattedValue(DataGridViewDataErrorContexts context)
    {
        return SelectedName;
    }

    void IDataGridViewEditingControl.PrepareEditingControlForEdit(bool selectAll)
    {
    }

    /// <summary>
    /// The control keeps its bounds when the value changes.
    /// </summary>
    bool IDataGridViewEditingControl.RepositionEditingControlOnValueChange
    {
        get
        {
            return false;
        }
    }

    #endregion

    #endregion
}
