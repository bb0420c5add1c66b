// Stand-in for ComponentOne C1InputPanel (not served by any registry): a panel that lays out its input items
// (labels, text, numeric, check, radio, combo, date, track bar, image, button items and group headers) in
// groups, columns and rows as WinForms controls and raises the items' events; written from the callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Text;
using System.Linq;
using System.Windows.Forms;
using C1.Framework;

namespace C1.Win.C1InputPanel
{
    public enum BreakType { None, Row, Column, Group }
    public enum Visibility { Visible, Hidden, Collapsed, Invisible }
    public enum InputContentAlignment { Near, Center, Far, Spread, Middle = Center }
    public enum InputComboBoxStyle { DropDown, DropDownList }
    public enum InputNumberFormat { NoStandardFormat, NoBuiltInFormat, C, Decimal, E, F, G, N, P, X }
    public enum InputImageAlignment { ImageWest, ImageEast, ImageNorth, ImageSouth, Close, Far, Center }
    public enum InputImageScaling { None, Fit, Stretch, Clip }
    public enum VisualStyle { Custom, System, Office, Office2007Blue, Office2007Black, Office2007Silver, Office2010Blue, Office2010Black, Office2010Silver, Windows7 }
    public enum ToolTipGradient { None, Vertical, Horizontal, Office2007, SkyBlue, Highlight }
    public enum StyleConst { Background, Border, Padding }
    public enum StyleFont { Default, Input, Label, Header, Button }

    public class SpinButtonClickEventArgs : EventArgs
    {
        public SpinButtonClickEventArgs(bool up) { Up = up; }
        /// <summary>True for the up button, False for the down button.</summary>
        public bool Up { get; }
    }
    public delegate void SpinButtonClickEventHandler(object sender, SpinButtonClickEventArgs e);

    public class InputComponentCollection : Collection<InputComponent>
    {
        private readonly object _owner;
        internal InputComponentCollection(object owner) { _owner = owner; }
        /// <summary>Adds an option with the given text and returns its index.</summary>
        public int AddText(string text) { Add(new InputOption(text)); return Count - 1; }
        protected override void InsertItem(int index, InputComponent item) { base.InsertItem(index, item); item.Owner = _owner; Changed(); }
        protected override void SetItem(int index, InputComponent item) { this[index].Detach(); base.SetItem(index, item); item.Owner = _owner; Changed(); }
        protected override void RemoveItem(int index) { this[index].Detach(); base.RemoveItem(index); Changed(); }
        protected override void ClearItems() { foreach (var i in this.ToList()) i.Detach(); base.ClearItems(); Changed(); }
        private void Changed()
        {
            if (_owner is C1InputPanel p) p.RequestLayout();
            else if (_owner is InputComponent c) c.SyncNow();
        }
    }

    /// <summary>Base of the input panel items; holds their state and builds the control that shows them.</summary>
    [ToolboxItem(false)]
    public class InputComponent : Component, IBindableComponent
    {
        private string _text = "";
        private bool _enabled = true;
        private Visibility _visibility;
        private int _width = -1, _height = -1, _elementHeight = -1;
        internal int _elementWidth = -1;
        private BreakType _break;
        private Font _font;
        private Color _foreColor = Color.Empty;
        private Padding _padding;
        internal object Owner;
        internal Control ItemControl;
        private ControlBindingsCollection _bindings;

        public InputComponent() { }
        internal InputComponent(BreakType defaultBreak) { _break = defaultBreak; }

        public string Name { get; set; } = "";
        public object Tag { get; set; }
        public string ToolTipText { get; set; } = "";
        public bool AutoEllipsis { get; set; }
        public bool WordWrap { get; set; } = true;
        public bool FontPadding { get; set; }
        public bool ReadOnly { get; set; }
        public InputContentAlignment HorizontalAlign { get; set; }
        public InputContentAlignment VerticalAlign { get; set; }

        public virtual string Text { get { return _text; } set { if (_text != (value ?? "")) { _text = value ?? ""; SyncNow(); OnTextChanged(EventArgs.Empty); } } }
        public bool Enabled { get { return _enabled; } set { _enabled = value; SyncNow(); } }
        public Visibility Visibility { get { return _visibility; } set { _visibility = value; Relayout(); } }
        public int Width { get { return _width; } set { _width = value; Relayout(); } }
        public int Height { get { return _height; } set { _height = value; Relayout(); } }
        /// <summary>The width the element is shown in: as set, else the item's Width, else its control's.</summary>
        public int ElementWidth { get { return _elementWidth > 0 ? _elementWidth : _width > 0 ? _width : ItemControl != null ? ItemControl.Width : 0; } set { _elementWidth = value; Relayout(); } }
        public int ElementHeight { get { return _elementHeight; } set { _elementHeight = value; Relayout(); } }
        public BreakType Break { get { return _break; } set { _break = value; Relayout(); } }
        public Font Font { get { return _font ?? InputPanel?.Font ?? Control.DefaultFont; } set { _font = value; SyncNow(); } }
        public Color ForeColor { get { return _foreColor; } set { _foreColor = value; SyncNow(); } }
        public Padding Padding { get { return _padding; } set { _padding = value; Relayout(); } }

        /// <summary>The panel that shows this item.</summary>
        public C1InputPanel InputPanel
        {
            get
            {
                object o = Owner;
                while (o is InputComponent c) o = c.Owner;
                return o as C1InputPanel;
            }
        }
        /// <summary>Where the item is laid out in the panel, also while the panel or a parent is hidden.</summary>
        public Rectangle Bounds { get { return ItemControl != null ? ItemControl.Bounds : Rectangle.Empty; } }
        public bool Focused { get { return ItemControl != null && ItemControl.ContainsFocus; } }
        public bool Focus() { return ItemControl != null && ItemControl.Focus(); }

        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event EventHandler TextChanged;
        public event EventHandler GotFocus;
        public event EventHandler LostFocus;
        public event EventHandler ChangeCommitted;
        public event KeyEventHandler KeyUp;
        public event MouseEventHandler MouseUp;
        protected virtual void OnClick(EventArgs e) { Click?.Invoke(this, e); }
        protected virtual void OnTextChanged(EventArgs e) { OnBoundValueChanged(); if (!Quiet) TextChanged?.Invoke(this, e); }
        /// <summary>True while the panel that holds the item is being initialized (designer code): changes
        /// of values made there raise no change events.</summary>
        protected bool Quiet { get { var p = InputPanel; return p != null && p.Initializing; } }
        protected void OnChangeCommitted() { ChangeCommitted?.Invoke(this, EventArgs.Empty); }
        internal void RaiseClick() { OnClick(EventArgs.Empty); }

        /// <summary>The value a data binding reads and writes (the text, or the value of value items).</summary>
        public object BoundValue { get { return GetBoundValue(); } set { _pushing = true; try { SetBoundValue(value); } finally { _pushing = false; } } }
        internal virtual object GetBoundValue() { return Text; }
        internal virtual void SetBoundValue(object value) { Text = value == null || value is DBNull ? "" : Convert.ToString(value); }
        private bool _pushing;
        public event EventHandler BoundValueChanged;
        /// <summary>A change of the value (not one the binding itself makes) is written to the bound data at once.</summary>
        protected void OnBoundValueChanged()
        {
            BoundValueChanged?.Invoke(this, EventArgs.Empty);
            if (!_pushing && _bindings != null) foreach (Binding b in _bindings) if (b.IsBinding) b.WriteValue();
        }
        /// <summary>Attaches the bindings not yet bound (the panel now has its binding context); those bound to
        /// the panel's old data source move to the new one.</summary>
        internal void Rebind(object oldSource, object newSource)
        {
            if (_bindings == null) return;
            foreach (var b in _bindings.Cast<Binding>().ToList())
            {
                bool move = oldSource != null && newSource != null && b.DataSource == oldSource;
                if (!move && b.IsBinding) continue;
                _bindings.Remove(b);
                _bindings.Add(move ? new Binding(b.PropertyName, newSource, b.BindingMemberInfo.BindingMember, b.FormattingEnabled, b.DataSourceUpdateMode, b.NullValue, b.FormatString, b.FormatInfo) : b);
            }
        }

        // Data binding as the designer sets it up.
        public ControlBindingsCollection DataBindings { get { return _bindings ?? (_bindings = new ControlBindingsCollection(this)); } }
        private BindingContext _context;
        public BindingContext BindingContext { get { return _context ?? InputPanel?.BindingContext; } set { _context = value; } }

        /// <summary>Builds the control that shows the item.</summary>
        internal virtual Control CreateControl() { return new Label { AutoSize = true }; }
        /// <summary>Copies the state into the control.</summary>
        internal virtual void SyncControl(Control c)
        {
            if (!(c is TextBoxBase) && !(c is NumericUpDown) && !(c is ComboBox) && !(c is DateTimePicker) && !(c is TrackBar)) c.Text = Text;
            c.Enabled = Enabled;
            if (_font != null) c.Font = _font;
            if (!_foreColor.IsEmpty) c.ForeColor = _foreColor;
        }
        /// <summary>The default size of the control when neither Width nor Height is set.</summary>
        internal virtual Size DefaultSize(Control c) { return c.PreferredSize; }
        /// <summary>The height of a one-line edit box in the item's font.</summary>
        internal static int EditHeight(Control c) { return Math.Max(c.PreferredSize.Height, c.Font.Height + 8); }

        /// <summary>
        /// In this stub every item, labels and group headers included, is shown by a WinForms
        /// control of its own that the panel adds as a child, whereas the library's panel paints
        /// its items itself and hosts WinForms controls only through InputControlHost.
        /// </summary>
        internal Control EnsureControl()
        {
            if (ItemControl == null || ItemControl.IsDisposed)
            {
                var c = CreateControl();
                c.Tag = this;
                c.Click += (s, e) => { if (!(c is ButtonBase) && !(c is ComboBox)) OnClick(e); };
                c.DoubleClick += (s, e) => DoubleClick?.Invoke(this, e);
                c.Enter += (s, e) => GotFocus?.Invoke(this, e);
                c.Leave += (s, e) => LostFocus?.Invoke(this, e);
                c.KeyUp += (s, e) => KeyUp?.Invoke(this, e);
                c.MouseUp += (s, e) => MouseUp?.Invoke(this, e);
                ItemControl = c;
                SyncControl(c);
            }
            return ItemControl;
        }
        internal void SyncNow()
        {
            var c = ItemControl;
            if (c != null && !c.IsDisposed) SyncControl(c);
            Relayout();
        }
        protected void Relayout() { InputPanel?.RequestLayout(); }
        internal void Detach()
        {
            Owner = null;
            if (ItemControl != null) { ItemControl.Dispose(); ItemControl = null; }
        }
        protected override void Dispose(bool disposing) { if (disposing) Detach(); base.Dispose(disposing); }
    }

    public class InputLabel : InputComponent
    {
        public InputLabel() : base(BreakType.None) { }
        internal override Control CreateControl() { return new Label { AutoSize = false, TextAlign = ContentAlignment.MiddleLeft }; }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            var l = (Label)c;
            l.AutoEllipsis = AutoEllipsis || !WordWrap;
            l.TextAlign = Align(HorizontalAlign, VerticalAlign);
            l.Padding = Padding;
        }
        internal static ContentAlignment Align(InputContentAlignment h, InputContentAlignment v)
        {
            int row = v == InputContentAlignment.Near ? 0 : v == InputContentAlignment.Far ? 2 : 1;
            int col = h == InputContentAlignment.Center ? 1 : h == InputContentAlignment.Far ? 2 : 0;
            return (ContentAlignment)(1 << (row * 4 + col));
        }
        internal override Size DefaultSize(Control c)
        {
            var s = TextRenderer.MeasureText(Text ?? "", c.Font);
            return new Size(s.Width + Padding.Horizontal + 4, Math.Max(20, s.Height + Padding.Vertical + 4));
        }
    }

    /// <summary>
    /// This stub shows the text as a plain label, turning br tags into line breaks and dropping
    /// every other tag, whereas the library's HTML label renders the markup with its formatting.
    /// </summary>
    public class InputHtmlLabel : InputLabel
    {
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            c.Text = System.Text.RegularExpressions.Regex.Replace(System.Text.RegularExpressions.Regex.Replace(Text ?? "", @"<br\s*/?>", "\n", System.Text.RegularExpressions.RegexOptions.IgnoreCase), "<[^>]+>", "");
        }
    }

    public class InputButton : InputComponent
    {
        private Image _image;
        public InputButton() : base(BreakType.Row) { }
        public Image Image { get { return _image; } set { _image = value; SyncNow(); } }
        public InputImageAlignment ImageAlign { get; set; }
        /// <summary>
        /// ImageScaling is kept but never read in this stub, so only a set ImageSize resizes the
        /// image; the library's button uses the scaling mode to fit the image.
        /// </summary>
        public InputImageScaling ImageScaling { get; set; }
        public Size ImageSize { get; set; }
        internal override Control CreateControl()
        {
            var b = new Button { UseVisualStyleBackColor = true };
            b.Click += (s, e) => OnClick(e);
            return b;
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            var b = (Button)c;
            var img = _image;
            if (img != null && !ImageSize.IsEmpty && img.Size != ImageSize) img = new Bitmap(img, ImageSize);
            b.Image = img;
            b.TextImageRelation = string.IsNullOrEmpty(Text) ? TextImageRelation.Overlay
                : ImageAlign == InputImageAlignment.ImageEast || ImageAlign == InputImageAlignment.Far ? TextImageRelation.TextBeforeImage
                : ImageAlign == InputImageAlignment.ImageNorth ? TextImageRelation.ImageAboveText
                : ImageAlign == InputImageAlignment.ImageSouth ? TextImageRelation.TextAboveImage : TextImageRelation.ImageBeforeText;
            b.TextAlign = InputLabel.Align(HorizontalAlign, InputContentAlignment.Center);
        }
        internal override Size DefaultSize(Control c) { var s = c.PreferredSize; return new Size(Math.Max(s.Width, 75), Math.Max(s.Height, 24)); }
    }

    public class InputTextBox : InputComponent
    {
        private bool _syncing;
        public InputTextBox() : base(BreakType.Row) { }
        public bool Multiline { get; set; }
        public bool AcceptsReturn { get; set; }
        public int MaxLength { get; set; } = 32767;
        public HorizontalAlignment TextAlign { get; set; }
        internal override Control CreateControl()
        {
            var t = new TextBox();
            t.TextChanged += (s, e) => { if (!_syncing) Text = t.Text; };
            t.Leave += (s, e) => { if (t.Modified) { t.Modified = false; OnChangeCommitted(); } };
            t.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter && !t.Multiline) { t.Modified = false; OnChangeCommitted(); } };
            return t;
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            var t = (TextBox)c;
            _syncing = true;
            t.Multiline = Multiline; t.AcceptsReturn = AcceptsReturn; t.MaxLength = MaxLength; t.ReadOnly = ReadOnly;
            t.TextAlign = TextAlign; t.WordWrap = WordWrap;
            if (Multiline) t.ScrollBars = ScrollBars.Vertical;
            if (t.Text != Text) t.Text = Text;
            _syncing = false;
        }
        internal override Size DefaultSize(Control c) { return new Size(120, Multiline ? 60 : EditHeight(c)); }
    }

    /// <summary>An up-down box that shows its value with a format and a unit symbol.</summary>
    internal class NumericEdit : NumericUpDown
    {
        internal InputNumericBox Item;
        public override void UpButton() { Item?.OnSpin(true); base.UpButton(); }
        public override void DownButton() { Item?.OnSpin(false); base.DownButton(); }
        protected override void UpdateEditText() { Text = Item == null ? Value.ToString() : Item.FormatValue(Value); }
        protected override void ValidateEditText()
        {
            if (Item != null)
            {
                decimal d;
                if (Item.TryParse(Text, out d)) Value = Math.Max(Minimum, Math.Min(Maximum, d));
                UserEdit = false;
                UpdateEditText();
            }
            else base.ValidateEditText();
        }
    }

    public class InputNumericBox : InputComponent
    {
        private decimal _value, _min, _max = 100, _inc = 1;
        private int _decimals;
        private bool _isNull, _syncing;
        public InputNumericBox() : base(BreakType.Row) { }
        public string CurrencySymbol { get; set; } = "";
        public string Format { get; set; } = "";
        public InputNumberFormat StandardFormat { get; set; }
        public int PositivePattern { get; set; }
        public string OutOfRangeErrorText { get; set; } = "";
        public HorizontalAlignment TextAlign { get; set; }
        public decimal Minimum { get { return _min; } set { _min = value; SyncNow(); } }
        public decimal Maximum { get { return _max; } set { _max = value; SyncNow(); } }
        public decimal Increment { get { return _inc; } set { _inc = value; SyncNow(); } }
        public int DecimalPlaces { get { return _decimals; } set { _decimals = value; SyncNow(); } }
        public bool ValueIsNull { get { return _isNull; } set { _isNull = value; SyncNow(); } }
        public decimal Value
        {
            get { return _value; }
            set
            {
                bool changed = _value != value || _isNull;
                _value = value; _isNull = false;
                if (changed) { SyncNow(); if (!Quiet) ValueChanged?.Invoke(this, EventArgs.Empty); OnTextChanged(EventArgs.Empty); }
            }
        }
        public override string Text
        {
            get { return _isNull ? "" : FormatValue(_value); }
            set
            {
                decimal d;
                if (TryParse(value, out d)) Value = d; else if (Strip(value).Length == 0) ValueIsNull = true;
            }
        }
        /// <summary>Reads a number as the box shows it: without its unit, percent or per-mille sign, and in the
        /// scale of its format (with the format "p", "25 %" is 0.25).</summary>
        internal bool TryParse(string text, out decimal d)
        {
            decimal one;
            bool ok = decimal.TryParse(Strip(text), out d);
            if (ok && decimal.TryParse(Strip(FormatValue(1)), out one) && one != 0) d /= one;
            return ok;
        }
        private string Strip(string s)
        {
            var nf = System.Globalization.NumberFormatInfo.CurrentInfo;
            s = s ?? "";
            foreach (var symbol in new[] { CurrencySymbol, nf.PercentSymbol, nf.PerMilleSymbol })
                if (!string.IsNullOrEmpty(symbol)) s = s.Replace(symbol, "");
            return s.Trim();
        }
        internal string FormatValue(decimal v)
        {
            string s;
            if (StandardFormat == InputNumberFormat.C)
            {
                var nfi = (System.Globalization.NumberFormatInfo)System.Globalization.CultureInfo.CurrentCulture.NumberFormat.Clone();
                nfi.CurrencySymbol = CurrencySymbol ?? "";
                return v.ToString("C" + Math.Max(0, _decimals), nfi).Trim();
            }
            try { s = !string.IsNullOrEmpty(Format) && StandardFormat == InputNumberFormat.NoStandardFormat ? v.ToString(Format) : v.ToString("F" + Math.Max(0, _decimals)); }
            catch (FormatException) { s = v.ToString("F" + Math.Max(0, _decimals)); }
            return string.IsNullOrEmpty(CurrencySymbol) || s.Contains(CurrencySymbol) ? s : s + " " + CurrencySymbol;
        }
        internal override object GetBoundValue() { return _isNull ? (object)DBNull.Value : _value; }
        internal override void SetBoundValue(object value) { if (value == null || value is DBNull) ValueIsNull = true; else Value = Convert.ToDecimal(value); }
        public event EventHandler ValueChanged;
        public event SpinButtonClickEventHandler SpinButtonClick;
        internal void OnSpin(bool up) { SpinButtonClick?.Invoke(this, new SpinButtonClickEventArgs(up)); }

        internal override Control CreateControl()
        {
            var n = new NumericEdit { Item = this };
            n.ValueChanged += (s, e) => { if (!_syncing) Value = n.Value; };
            n.Leave += (s, e) => OnChangeCommitted();
            n.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) OnChangeCommitted(); };
            return n;
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            var n = (NumericEdit)c;
            _syncing = true;
            n.Minimum = Math.Min(_min, _max); n.Maximum = Math.Max(_min, _max);
            n.DecimalPlaces = Math.Max(0, Math.Min(28, _decimals)); n.Increment = _inc;
            n.Value = Math.Max(n.Minimum, Math.Min(n.Maximum, _value));
            n.ReadOnly = ReadOnly; n.TextAlign = TextAlign;
            if (_isNull) n.Text = "";
            _syncing = false;
        }
        internal override Size DefaultSize(Control c) { return new Size(80, EditHeight(c)); }
    }

    public class InputCheckBox : InputComponent
    {
        private bool _checked;
        public InputCheckBox() : base(BreakType.Row) { }
        public bool Checked { get { return _checked; } set { if (_checked != value) { _checked = value; SyncNow(); OnBoundValueChanged(); if (!Quiet) CheckedChanged?.Invoke(this, EventArgs.Empty); } } }
        internal override object GetBoundValue() { return _checked; }
        internal override void SetBoundValue(object value) { Checked = value != null && !(value is DBNull) && Convert.ToBoolean(value); }
        public CheckState CheckState { get { return _checked ? CheckState.Checked : CheckState.Unchecked; } set { Checked = value != CheckState.Unchecked; } }
        public event EventHandler CheckedChanged;
        internal override Control CreateControl()
        {
            var cb = new CheckBox { AutoSize = true };
            cb.Click += (s, e) => { Checked = cb.Checked; OnClick(e); };
            return cb;
        }
        internal override void SyncControl(Control c) { base.SyncControl(c); ((CheckBox)c).Checked = _checked; }
    }

    public class InputRadioButton : InputComponent
    {
        private bool _checked;
        public InputRadioButton() : base(BreakType.Row) { }
        public string GroupName { get; set; } = "";
        public bool Checked
        {
            get { return _checked; }
            set
            {
                if (_checked == value) return;
                var group = GroupMembers();
                int before = group.FindIndex(r => r._checked);
                _checked = value;
                if (value) foreach (var r in group) if (r != this && r._checked) { r._checked = false; r.SyncNow(); r.RaiseCheckedChanged(); }
                SyncNow();
                RaiseCheckedChanged();
                if (group.FindIndex(r => r._checked) != before && !Quiet) foreach (var r in group) r.SelectedIndexChanged?.Invoke(r, EventArgs.Empty);
            }
        }
        /// <summary>The index of the checked button among the buttons of the same group (-1: none).</summary>
        public int SelectedIndex
        {
            get { return GroupMembers().FindIndex(r => r._checked); }
            set
            {
                var group = GroupMembers();
                if (value >= 0 && value < group.Count) group[value].Checked = true;
                else foreach (var r in group) r.Checked = false;
            }
        }
        private List<InputRadioButton> GroupMembers()
        {
            var panel = InputPanel;
            var all = panel != null ? panel.AllItems().OfType<InputRadioButton>().Where(r => r.GroupName == GroupName).ToList() : new List<InputRadioButton>();
            if (!all.Contains(this)) all.Add(this);
            return all;
        }
        public event EventHandler CheckedChanged;
        public event EventHandler SelectedIndexChanged;
        private void RaiseCheckedChanged() { if (!Quiet) CheckedChanged?.Invoke(this, EventArgs.Empty); }
        internal override Control CreateControl()
        {
            var rb = new RadioButton { AutoSize = true, AutoCheck = false };
            rb.Click += (s, e) => { Checked = true; OnClick(e); };
            return rb;
        }
        internal override void SyncControl(Control c) { base.SyncControl(c); ((RadioButton)c).Checked = _checked; }
    }

    /// <summary>An entry of an input combo box.</summary>
    public class InputOption : InputComponent
    {
        public InputOption() : base(BreakType.Row) { }
        public InputOption(string text) : this() { Text = text; }
        internal object DataItem;
        public override string ToString() { return Text; }
    }

    public class InputComboBox : InputComponent
    {
        private int _index = -1;
        private bool _syncing;
        private object _dataSource;
        public InputComboBox() : base(BreakType.Row) { Items = new InputComponentCollection(this); }
        public InputComponentCollection Items { get; }
        public InputComboBoxStyle DropDownStyle { get; set; }
        public bool DisableOnNoData { get; set; } = true;
        public string DisplayMember { get; set; } = "";
        public string ValueMember { get; set; } = "";

        /// <summary>Fills the list from the items of a list (text from DisplayMember, value from ValueMember).</summary>
        public object DataSource
        {
            get { return _dataSource; }
            set
            {
                _dataSource = value;
                Items.Clear();
                _index = -1;
                if (value is IEnumerable list)
                    foreach (var o in list) Items.Add(new InputOption(Member(o, DisplayMember)?.ToString() ?? "") { DataItem = o });
                SyncNow();
            }
        }
        private static object Member(object o, string name)
        {
            if (o == null || string.IsNullOrEmpty(name)) return o;
            var p = TypeDescriptor.GetProperties(o).Find(name, true);
            return p != null ? p.GetValue(o) : o;
        }
        public object SelectedValue
        {
            get { var o = SelectedItem as InputOption; return o == null ? null : o.DataItem != null ? Member(o.DataItem, ValueMember) : o.Tag; }
            set
            {
                for (int i = 0; i < Items.Count; i++)
                {
                    var o = Items[i] as InputOption;
                    var v = o == null ? null : o.DataItem != null ? Member(o.DataItem, ValueMember) : o.Tag;
                    if (Equals(v, value) || (v != null && value != null && v.ToString() == value.ToString())) { SelectedIndex = i; return; }
                }
            }
        }

        public int SelectedIndex
        {
            get { return _index < Items.Count ? _index : -1; }
            set
            {
                if (value < -1 || value >= Items.Count) throw new ArgumentOutOfRangeException(nameof(value));
                if (_index == value) return;
                _index = value;
                if (value >= 0) base.Text = Items[value].Text;
                SyncNow();
                if (!Quiet) SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public InputComponent SelectedItem { get { return SelectedIndex >= 0 ? Items[SelectedIndex] : null; } set { SelectedIndex = value == null ? -1 : Items.IndexOf(value); } }
        public InputComponent SelectedOption { get { return SelectedItem; } set { SelectedItem = value; } }
        public override string Text
        {
            get { return base.Text; }
            set
            {
                base.Text = value;
                int i = Items.ToList().FindIndex(o => o.Text == value);
                if (i >= 0 && i != _index) SelectedIndex = i;
            }
        }
        public event EventHandler SelectedIndexChanged;

        internal override Control CreateControl()
        {
            var cb = new ComboBox();
            cb.SelectionChangeCommitted += (s, e) =>
            {
                if (_syncing) return;
                SelectedIndex = cb.SelectedIndex;
                SelectedItem?.RaiseClick();
                OnChangeCommitted();
            };
            cb.TextChanged += (s, e) => { if (!_syncing && DropDownStyle == InputComboBoxStyle.DropDown && cb.SelectedIndex < 0) base.Text = cb.Text; };
            cb.Leave += (s, e) => { if (DropDownStyle == InputComboBoxStyle.DropDown) OnChangeCommitted(); };
            return cb;
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            var cb = (ComboBox)c;
            _syncing = true;
            cb.DropDownStyle = DropDownStyle == InputComboBoxStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
            var texts = Items.Select(i => i.Text).ToArray();
            if (!cb.Items.Cast<object>().Select(o => o.ToString()).SequenceEqual(texts)) { cb.Items.Clear(); cb.Items.AddRange(texts); }
            cb.SelectedIndex = SelectedIndex;
            if (SelectedIndex < 0 && cb.DropDownStyle == ComboBoxStyle.DropDown) cb.Text = Text;
            if (DisableOnNoData && Items.Count == 0 && DataSource != null) cb.Enabled = false;
            _syncing = false;
        }
        internal override Size DefaultSize(Control c) { return new Size(120, EditHeight(c)); }
    }

    public class InputDatePicker : InputComponent
    {
        private DateTime _value = DateTime.Today;
        private bool _syncing;
        public InputDatePicker() : base(BreakType.None) { }
        public DateTime Value { get { return _value; } set { if (_value != value) { _value = value; SyncNow(); OnBoundValueChanged(); if (!Quiet) ValueChanged?.Invoke(this, EventArgs.Empty); } } }
        internal override object GetBoundValue() { return _value; }
        internal override void SetBoundValue(object value) { if (value != null && !(value is DBNull)) Value = Convert.ToDateTime(value); }
        public event EventHandler ValueChanged;
        internal override Control CreateControl()
        {
            var d = new DateTimePicker { Format = DateTimePickerFormat.Short };
            d.ValueChanged += (s, e) => { if (!_syncing) Value = d.Value; };
            d.CloseUp += (s, e) => OnChangeCommitted();
            d.Leave += (s, e) => OnChangeCommitted();
            return d;
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            var d = (DateTimePicker)c;
            _syncing = true;
            d.Value = _value < d.MinDate ? d.MinDate : _value > d.MaxDate ? d.MaxDate : _value;
            _syncing = false;
        }
        internal override Size DefaultSize(Control c) { return new Size(110, EditHeight(c)); }
    }

    public class InputTrackBar : InputComponent
    {
        private int _value, _min, _max = 10;
        private bool _syncing;
        public InputTrackBar() : base(BreakType.Row) { }
        public int Minimum { get { return _min; } set { _min = value; SyncNow(); } }
        public int Maximum { get { return _max; } set { _max = value; SyncNow(); } }
        public int Value { get { return _value; } set { if (_value != value) { _value = value; SyncNow(); if (!Quiet) ValueChanged?.Invoke(this, EventArgs.Empty); } } }
        public event EventHandler ValueChanged;
        public event EventHandler Scroll;
        internal override Control CreateControl()
        {
            var t = new TrackBar { AutoSize = false, Height = 28, TickStyle = TickStyle.BottomRight };
            t.ValueChanged += (s, e) => { if (!_syncing) Value = t.Value; };
            t.Scroll += (s, e) => Scroll?.Invoke(this, e);
            return t;
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            var t = (TrackBar)c;
            _syncing = true;
            t.Minimum = Math.Min(_min, _max); t.Maximum = Math.Max(_min, _max);
            t.Value = Math.Max(t.Minimum, Math.Min(t.Maximum, _value));
            _syncing = false;
        }
        internal override Size DefaultSize(Control c) { return new Size(100, 28); }
    }

    public class InputGroupHeader : InputComponent
    {
        private bool _collapsed;
        public InputGroupHeader() : base(BreakType.Row) { }
        public bool Collapsible { get; set; }
        public bool Collapsed
        {
            get { return _collapsed; }
            set { if (_collapsed != value) { _collapsed = value; SyncNow(); if (!Quiet) CollapsedChanged?.Invoke(this, EventArgs.Empty); } }
        }
        public Color BackColor { get { return ItemControl?.BackColor ?? SystemColors.Control; } }
        public event EventHandler CollapsedChanged;
        internal override Control CreateControl()
        {
            var l = new Label { AutoSize = false, TextAlign = ContentAlignment.MiddleLeft, Height = 24 };
            l.Click += (s, e) => { if (Collapsible) Collapsed = !Collapsed; };
            l.Paint += (s, e) => e.Graphics.DrawLine(SystemPens.ControlDark, 0, l.Height - 2, l.Width, l.Height - 2);
            return l;
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            c.Text = (Collapsible ? (_collapsed ? "▸ " : "▾ ") : "") + Text;
            c.Font = new Font(Font, FontStyle.Bold);
        }
    }

    public class InputSeparator : InputComponent
    {
        public InputSeparator() : base(BreakType.Row) { }
        internal override Control CreateControl()
        {
            var l = new Label { AutoSize = false };
            l.Paint += (s, e) =>
            {
                if (l.Width >= l.Height) e.Graphics.DrawLine(SystemPens.ControlDark, 0, l.Height / 2, l.Width, l.Height / 2);
                else e.Graphics.DrawLine(SystemPens.ControlDark, l.Width / 2, 0, l.Width / 2, l.Height);
            };
            return l;
        }
        internal override void SyncControl(Control c) { c.Enabled = Enabled; }
        internal override Size DefaultSize(Control c) { return new Size(Width > 0 ? Width : 2, Height >= 0 ? Height : 8); }
    }

    public class InputImage : InputComponent
    {
        private Image _image;
        public InputImage() : base(BreakType.Row) { }
        public Image Image { get { return _image; } set { _image = value; SyncNow(); } }
        internal override Control CreateControl() { return new PictureBox { SizeMode = PictureBoxSizeMode.Zoom }; }
        internal override void SyncControl(Control c) { base.SyncControl(c); ((PictureBox)c).Image = _image; }
        internal override Size DefaultSize(Control c) { return _image != null ? _image.Size : new Size(32, 32); }
    }

    /// <summary>Shows any WinForms control as an input panel item.</summary>
    public class InputControlHost : InputComponent
    {
        private readonly Control _control;
        public InputControlHost() : this(null) { }
        public InputControlHost(Control control) : base(BreakType.Row) { _control = control; }
        public Control Control { get { return _control; } }
        internal override Control CreateControl() { return _control ?? new Panel(); }
        internal override void SyncControl(Control c) { c.Enabled = Enabled; }
        internal override Size DefaultSize(Control c) { return c.Size; }
    }

    public class InputMenu : InputComponent
    {
        public InputMenu() : base(BreakType.Row) { Items = new InputComponentCollection(this); }
        public InputComponentCollection Items { get; }
        internal override Control CreateControl()
        {
            var b = new Button { UseVisualStyleBackColor = true };
            b.Click += (s, e) =>
            {
                OnClick(e);
                var menu = new ContextMenuStrip();
                foreach (var i in Items)
                {
                    var it = i;
                    menu.Items.Add(new ToolStripMenuItem(i.Text, null, (s2, e2) => it.RaiseClick()) { Enabled = i.Enabled });
                }
                if (menu.Items.Count > 0) menu.Show(b, new Point(0, b.Height));
            };
            return b;
        }
        internal override Size DefaultSize(Control c) { var s = c.PreferredSize; return new Size(Math.Max(s.Width, 75), Math.Max(s.Height, 24)); }
    }

    /// <summary>Buttons that move through and edit the records of a binding source.</summary>
    public class InputDataNavigator : InputComponent
    {
        /// <summary>
        /// This stub builds only the first, previous, next, last, add, delete, apply, cancel and
        /// reload buttons, so EditImage, SaveImage and their tool tips are stored but never shown,
        /// while the library's navigator also offers edit and save buttons.
        /// </summary>
        public InputDataNavigator() : base(BreakType.Row) { }
        public BindingSource DataSource { get; set; }
        public Image MoveFirstImage { get; set; }
        public Image MovePreviousImage { get; set; }
        public Image MoveNextImage { get; set; }
        public Image MoveLastImage { get; set; }
        public Image AddNewImage { get; set; }
        public Image DeleteImage { get; set; }
        public Image EditImage { get; set; }
        public Image ApplyImage { get; set; }
        public Image CancelImage { get; set; }
        public Image ReloadImage { get; set; }
        public Image SaveImage { get; set; }
        public string MoveFirstToolTip { get; set; } = "";
        public string MovePreviousToolTip { get; set; } = "";
        public string MoveNextToolTip { get; set; } = "";
        public string MoveLastToolTip { get; set; } = "";
        public string AddNewToolTip { get; set; } = "";
        public string DeleteToolTip { get; set; } = "";
        public string EditToolTip { get; set; } = "";
        public string ApplyToolTip { get; set; } = "";
        public string CancelToolTip { get; set; } = "";
        public string ReloadToolTip { get; set; } = "";
        public string SaveToolTip { get; set; } = "";
        internal override Control CreateControl()
        {
            var p = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            var tips = new ToolTip();
            p.Disposed += (s, e) => tips.Dispose();
            Action<string, Image, string, Action<BindingSource>> add = (text, img, tip, act) =>
            {
                var b = new Button { Text = img == null ? text : "", Image = img, Width = 28, Height = 24, UseVisualStyleBackColor = true };
                b.Click += (s, e) => { if (DataSource != null) act(DataSource); };
                if (!string.IsNullOrEmpty(tip)) tips.SetToolTip(b, tip);
                p.Controls.Add(b);
            };
            add("|<", MoveFirstImage, MoveFirstToolTip, d => d.MoveFirst());
            add("<", MovePreviousImage, MovePreviousToolTip, d => d.MovePrevious());
            add(">", MoveNextImage, MoveNextToolTip, d => d.MoveNext());
            add(">|", MoveLastImage, MoveLastToolTip, d => d.MoveLast());
            add("+", AddNewImage, AddNewToolTip, d => d.AddNew());
            add("x", DeleteImage, DeleteToolTip, d => { if (d.Current != null) d.RemoveCurrent(); });
            add("✓", ApplyImage, ApplyToolTip, d => d.EndEdit());
            add("↶", CancelImage, CancelToolTip, d => d.CancelEdit());
            add("↻", ReloadImage, ReloadToolTip, d => d.ResetBindings(false));
            return p;
        }
        internal override void SyncControl(Control c) { c.Enabled = Enabled; }
    }

    /// <summary>The font of one kind of input panel text.</summary>
    public class InputFontSetting
    {
        private readonly InputStyleSettings _owner;
        private Font _font;
        internal InputFontSetting(InputStyleSettings owner) { _owner = owner; }
        public Font SpecificFont { get { return _font; } set { _font = value; _owner.Changed(); } }
    }

    /// <summary>Number settings of the panel's style, set through their kind (ConstSet(kind) = value).</summary>
    public class InputStyleConstants
    {
        private readonly Dictionary<StyleConst, object> _values = new Dictionary<StyleConst, object>();
        private readonly InputStyleSettings _owner;
        internal InputStyleConstants(InputStyleSettings owner) { _owner = owner; }
        public object this[StyleConst kind]
        {
            get { object v; return _values.TryGetValue(kind, out v) ? v : null; }
            set { _values[kind] = value; _owner.Changed(); }
        }
    }

    public class InputStyleSettings
    {
        private readonly C1InputPanel _panel;
        private readonly Dictionary<StyleFont, InputFontSetting> _fonts = new Dictionary<StyleFont, InputFontSetting>();
        private int _updating;
        internal InputStyleSettings(C1InputPanel panel) { _panel = panel; ConstSet = new InputStyleConstants(this); }
        public void BeginUpdate() { _updating++; }
        public void EndUpdate() { if (--_updating <= 0) { _updating = 0; Changed(); } }
        public InputFontSetting FontSet(StyleFont kind)
        {
            InputFontSetting f;
            if (!_fonts.TryGetValue(kind, out f)) _fonts[kind] = f = new InputFontSetting(this);
            return f;
        }
        public InputStyleConstants ConstSet { get; }
        internal Font Get(StyleFont kind) { InputFontSetting f; return _fonts.TryGetValue(kind, out f) ? f.SpecificFont : null; }
        /// <summary>
        /// In this stub a change only sets the Input font on the items' controls, group headers
        /// excepted, and lays the panel out again; the background constant is read but not applied,
        /// and the other fonts and constants have no effect, whereas the library's style settings
        /// restyle the whole panel with them.
        /// </summary>
        internal void Changed()
        {
            if (_updating > 0) return;
            var bg = ConstSet[StyleConst.Background];
            var font = Get(StyleFont.Input);
            foreach (var i in _panel.AllItems())
                if (i.ItemControl != null && font != null && !(i is InputGroupHeader)) i.ItemControl.Font = font;
            _panel.RequestLayout();
        }
    }

    /// <summary>
    /// Only Active is read in this stub, copied to the panel's tooltip at each layout; gradient,
    /// font, maximum width and shadow are kept but do not change the tooltips, which the library
    /// draws with these settings.
    /// </summary>
    public class InputToolTipSettings
    {
        public bool Active { get; set; } = true;
        public ToolTipGradient BackgroundGradient { get; set; }
        public Font Font { get; set; }
        public int MaximumWidth { get; set; } = 300;
        public bool Shadow { get; set; } = true;
    }

    /// <summary>The input panel: lays its items out in groups (headers, Break = Group), columns and rows.</summary>
    public class C1InputPanel : ScrollableControl, ISupportInitialize
    {
        private bool _initializing, _layoutPending;
        private readonly ToolTip _tips = new ToolTip();

        public C1InputPanel()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            Items = new InputComponentCollection(this);
            InputStyle = new InputStyleSettings(this);
            ToolTipSettings = new InputToolTipSettings();
            AutoScroll = true;
            BackColor = SystemColors.Window;
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
        }

        public InputComponentCollection Items { get; }
        public InputStyleSettings InputStyle { get; }
        public InputToolTipSettings ToolTipSettings { get; }
        public AutoSizeElement AutoSizeElement { get; set; }
        public float DesignScaleFactor { get; set; } = 1f;
        /// <summary>
        /// VisualStyle and TextRenderingHint are only stored in this stub and change neither
        /// drawing nor layout, whereas the library's panel themes itself and renders its text with
        /// them.
        /// </summary>
        public VisualStyle VisualStyle { get; set; }
        public TextRenderingHint TextRenderingHint { get; set; }
        private object _dataSource;
        /// <summary>The data the items' bindings read; setting it moves the bindings made to the old source.</summary>
        public object DataSource { get { return _dataSource; } set { var old = _dataSource; _dataSource = value; RebindItems(old, value); } }
        private void RebindItems(object oldSource, object newSource) { foreach (var i in AllItems().ToList()) i.Rebind(oldSource, newSource); }
        protected override void OnBindingContextChanged(EventArgs e) { base.OnBindingContextChanged(e); RebindItems(null, null); }
        protected override void OnParentChanged(EventArgs e) { base.OnParentChanged(e); RebindItems(null, null); }
        public Size ChildSpacing { get; set; } = new Size(4, 4);
        public int GroupIndent { get; set; } = 8;
        public int BorderThickness { get; set; } = 1;

        /// <summary>The item shown at a point of the panel, or Nothing.</summary>
        public Component GetItemAt(Point pt)
        {
            foreach (var i in AllItems())
                if (i.ItemControl != null && i.ItemControl.Visible && i.ItemControl.Bounds.Contains(pt)) return i;
            return null;
        }

        internal IEnumerable<InputComponent> AllItems() { return Items; }

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; RequestLayout(); }
        internal bool Initializing { get { return _initializing; } }

        internal void RequestLayout()
        {
            if (_initializing || _layoutPending || IsDisposed) return;
            if (!IsHandleCreated) return;
            _layoutPending = true;
            BeginInvoke((Action)ArrangeItems);
        }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); RebindItems(null, null); ArrangeItems(); }
        protected override void OnResize(EventArgs e) { base.OnResize(e); RequestLayout(); }

        /// <summary>Places the items' controls: Break None keeps the row, Row starts a new row, Column a new
        /// column at the top of the group, Group a new group; a group header starts a group of its own and,
        /// when collapsed, hides the items up to the next header.</summary>
        internal void ArrangeItems()
        {
            _layoutPending = false;
            if (IsDisposed || _initializing) return;
            SuspendLayout();
            var sp = ChildSpacing;
            var scroll = AutoScrollPosition;
            int left = Padding.Left + sp.Width + scroll.X, width = Math.Max(50, ClientSize.Width - Padding.Horizontal - 2 * sp.Width);
            int groupTop = Padding.Top + sp.Height + scroll.Y, groupBottom = groupTop, colX = left, x = left, rowY = groupTop, rowH = 0, colRight = left;
            bool hiddenGroup = false;
            var inputFont = InputStyle.Get(StyleFont.Input);
            _tips.Active = ToolTipSettings.Active;
            foreach (var item in Items.ToList())
            {
                var c = item.EnsureControl();
                if (c.Parent != this) { if (inputFont != null && !(item is InputGroupHeader)) c.Font = inputFont; Controls.Add(c); }
                if (!string.IsNullOrEmpty(item.ToolTipText)) _tips.SetToolTip(c, item.ToolTipText);
                var header = item as InputGroupHeader;
                if (header != null) hiddenGroup = false;
                bool shown = !hiddenGroup && (item.Visibility == Visibility.Visible || item.Visibility == Visibility.Invisible);
                c.Visible = !hiddenGroup && item.Visibility == Visibility.Visible;
                if (!shown) { if (item.Break == BreakType.Group) hiddenGroup = false; continue; }
                if (header != null)
                {
                    int top = Math.Max(groupBottom, rowY + rowH) + (groupBottom > Padding.Top + sp.Height + scroll.Y ? sp.Height : 0);
                    c.SetBounds(left, top, width, item.Height > 0 ? item.Height : 24);
                    groupTop = groupBottom = rowY = top + c.Height + sp.Height;
                    colX = x = colRight = left + GroupIndent;
                    rowH = 0;
                    hiddenGroup = header.Collapsed;
                    continue;
                }
                var def = item.DefaultSize(c);
                int w = item.Width > 0 ? item.Width : item._elementWidth > 0 ? item._elementWidth : def.Width;
                int h = item.Height > 0 ? item.Height : item.ElementHeight > 0 ? item.ElementHeight : def.Height;
                if (item is InputSeparator && item.Break != BreakType.Column && item.Width <= 0) w = Math.Max(2, left + width - x);
                c.SetBounds(x + item.Padding.Left, rowY + item.Padding.Top, Math.Max(1, w), Math.Max(1, h));
                x += w + item.Padding.Horizontal + sp.Width;
                rowH = Math.Max(rowH, h + item.Padding.Vertical);
                colRight = Math.Max(colRight, x);
                groupBottom = Math.Max(groupBottom, rowY + rowH);
                switch (item.Break)
                {
                    case BreakType.Row: rowY += rowH + sp.Height; x = colX; rowH = 0; break;
                    case BreakType.Column: colX = x = colRight; rowY = groupTop; rowH = 0; break;
                    case BreakType.Group:
                        groupTop = rowY = groupBottom + sp.Height;
                        colX = x = colRight = left; rowH = 0; break;
                }
            }
            ResumeLayout(false);
            AutoScrollMinSize = new Size(0, Math.Max(groupBottom, rowY + rowH) - scroll.Y + sp.Height);
            Invalidate();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _tips.Dispose();
            base.Dispose(disposing);
        }
    }
}
