// Stand-in for ComponentOne C1Ribbon, C1.Win.Ribbon namespace (not served by any registry): a ribbon control
// that shows its tabs, groups and items as WinForms controls and raises the items' events, the ribbon form
// and the status bar, written from the callers in 008, 009 and 025.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using C1.Framework;

namespace C1.Win.Ribbon
{
    /// <summary>
    /// Ribbon parts keep their state in components, and the ribbon or status bar turns them into
    /// ordinary WinForms controls whenever it rebuilds. Adding, removing or hiding a part sets its
    /// Parent link and asks the nearest IRibbonHost up that chain, searched for at most 50 steps,
    /// to rebuild. Requests are merged into one BeginInvoke call to Rebuild, which disposes the old
    /// child controls and builds new ones; no request is queued before the host's handle exists.
    /// BuildControl links each item to its control through ItemControl and the control's Tag, and
    /// later property changes reach that control through Sync, posted with BeginInvoke when called
    /// off its thread. Values typed into the controls flow back into the items, and several editors
    /// set a _syncing flag while the item writes to them so the write does not loop back. Between
    /// BeginInit and EndInit the ribbon queues no rebuilds, and most items raise no change events.
    /// </summary>
    public enum RibbonComboBoxStyle { DropDown, DropDownList }
    public enum StyleFont { Default, Button, Group, Icon, MetroLButton, MetroLGroup, Tab }
    public enum SupportedGroupSizing { Any, LargeOnly, SmallOnly, LargeAndSmall }
    public enum ToolTipGradient { None, Vertical, Horizontal, Office2007, SkyBlue, Highlight }

    /// <summary>A control that shows ribbon items and builds their controls anew when they change.</summary>
    internal interface IRibbonHost { void RequestRebuild(); }

    /// <summary>A list of ribbon parts that tells its owner when it changes.</summary>
    public class RibbonCollection<T> : Collection<T> where T : RibbonItem
    {
        internal readonly object Owner;
        internal RibbonCollection(object owner) { Owner = owner; }
        /// <summary>True where the list only links items that live elsewhere (quick access tool bar).</summary>
        internal bool Links;
        protected virtual void Attach(T item)
        {
            if (Links) return;
            item.Parent = Owner;
            item.OwnerCollection = this as RibbonItemCollection;
        }
        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); Attach(item); Changed(); }
        protected override void SetItem(int index, T item) { base.SetItem(index, item); Attach(item); Changed(); }
        protected override void RemoveItem(int index) { if (!Links) this[index].Parent = null; base.RemoveItem(index); Changed(); }
        protected override void ClearItems() { if (!Links) foreach (var i in this) i.Parent = null; base.ClearItems(); Changed(); }
        internal void Changed() { RibbonItem.RootHost(Owner)?.RequestRebuild(); }
    }

    public class RibbonItemCollection : RibbonCollection<RibbonItem>
    {
        internal RibbonItemCollection(object owner) : base(owner) { }
        public new void Add(RibbonItem item) { base.Add(item); }
        /// <summary>Adds a button with the given text (a combo box list entry) and returns it.</summary>
        public RibbonItem Add(string text) { var b = new RibbonButton(text); base.Add(b); return b; }
    }

    public class RibbonGroupCollection : RibbonCollection<RibbonGroup>
    {
        internal RibbonGroupCollection(object owner) : base(owner) { }
    }

    public class RibbonTabCollection : RibbonCollection<RibbonTab>
    {
        internal RibbonTabCollection(object owner) : base(owner) { }
        public void ClearAndDisposeTabs()
        {
            var tabs = this.ToList();
            Clear();
            foreach (var t in tabs) t.Dispose();
        }
    }

    /// <summary>Base of every ribbon part. Holds the state; the ribbon builds a control for it when shown.</summary>
    [ToolboxItem(false)]
    public class RibbonItem : Component
    {
        private string _text = "";
        private bool _enabled = true, _visible = true;
        private Image _large, _small;
        private IconSet _iconSet;
        internal object Parent;
        internal Control ItemControl;

        public RibbonItem() { }
        public RibbonItem(string text) { _text = text ?? ""; }

        public string Name { get; set; } = "";
        public object Tag { get; set; }
        public string Description { get; set; } = "";
        public string ToolTip { get; set; } = "";
        public bool AllowImageScaling { get; set; } = true;
        public bool IsDisposed { get; private set; }
        public RibbonItemCollection OwnerCollection { get; internal set; }

        public virtual string Text
        {
            get { return _text; }
            set { if (_text != (value ?? "")) { _text = value ?? ""; Sync(); OnTextChanged(EventArgs.Empty); } }
        }
        public virtual bool Enabled { get { return _enabled; } set { _enabled = value; Sync(); } }
        public virtual bool Visible { get { return _visible; } set { if (_visible != value) { _visible = value; RootHost(this)?.RequestRebuild(); } } }
        public virtual bool Pressed { get; set; }
        public Image LargeImage { get { return _large; } set { _large = value; Sync(); } }
        public Image SmallImage { get { return _small; } set { _small = value; Sync(); } }
        public IconSet IconSet
        {
            get
            {
                if (_iconSet == null) { _iconSet = new IconSet(); _iconSet.Changed += (s, e) => Sync(); }
                return _iconSet;
            }
        }

        /// <summary>The ribbon that shows this item, if it is in one.</summary>
        public C1Ribbon Ribbon { get { return RootRibbon(this); } }

        internal static C1Ribbon RootRibbon(object o) { return RootHost(o) as C1Ribbon; }
        internal static IRibbonHost RootHost(object o)
        {
            for (int n = 0; o != null && n < 50; n++)
            {
                if (o is IRibbonHost h) return h;
                o = (o as RibbonItem)?.Parent;
            }
            return null;
        }

        /// <summary>The parts under this one (groups of a tab, items of a group or tool bar).</summary>
        internal virtual IEnumerable<RibbonItem> Children { get { yield break; } }
        internal IEnumerable<RibbonItem> Descendants()
        {
            foreach (var c in Children) { yield return c; foreach (var d in c.Descendants()) yield return d; }
        }

        public event EventHandler Click;
        public event EventHandler MouseEnter;
        public event EventHandler TextChanged;
        protected internal virtual void OnClick(EventArgs e) { Click?.Invoke(this, e); }
        protected internal virtual void OnMouseEnter(EventArgs e) { MouseEnter?.Invoke(this, e); }
        protected virtual void OnTextChanged(EventArgs e) { if (!Quiet) TextChanged?.Invoke(this, e); }
        /// <summary>True while the ribbon that holds the item is being initialized (designer code): changes
        /// of values made there raise no change events.</summary>
        protected bool Quiet { get { var r = RootRibbon(this); return r != null && r.Initializing; } }

        /// <summary>The small image: the set image, else the nearest icon of the set.</summary>
        internal Image SmallShown { get { return _small ?? (_iconSet != null && _iconSet.Count > 0 ? _iconSet.GetImage(16) : null); } }
        internal Image LargeShown { get { return _large ?? (_iconSet != null && _iconSet.Any(i => i.Size.Height >= 32) ? _iconSet.GetImage(32) : null); } }

        /// <summary>Builds the control that shows this item in a ribbon group (large: full group height).</summary>
        internal virtual Control CreateControl(bool large)
        {
            return new Label { AutoSize = true, Text = Text, Image = SmallShown, ImageAlign = ContentAlignment.MiddleLeft, Padding = new Padding(SmallShown != null ? 18 : 0, 3, 0, 3) };
        }
        /// <summary>Copies the item's state into its control.</summary>
        internal virtual void SyncControl(Control c) { c.Text = Text; c.Enabled = Enabled; }
        protected void Sync()
        {
            var c = ItemControl;
            if (c != null && !c.IsDisposed)
            {
                if (c.InvokeRequired) c.BeginInvoke((Action)(() => SyncControl(c))); else SyncControl(c);
            }
        }
        internal Control BuildControl(bool large)
        {
            var c = CreateControl(large);
            ItemControl = c;
            c.Tag = this;
            c.MouseEnter += (s, e) => OnMouseEnter(e);
            SyncControl(c);
            return c;
        }

        protected override void Dispose(bool disposing)
        {
            IsDisposed = true;
            if (disposing && ItemControl != null) { ItemControl.Dispose(); ItemControl = null; }
            base.Dispose(disposing);
        }
    }

    /// <summary>The flat button that shows a ribbon command (not a tab stop).</summary>
    internal class RibbonFlatButton : Button
    {
        public RibbonFlatButton()
        {
            FlatStyle = FlatStyle.Flat;
            FlatAppearance.BorderSize = 0;
            TabStop = false;
            Margin = new Padding(1);
            AutoSize = true;
            AutoSizeMode = AutoSizeMode.GrowAndShrink;
        }
    }

    public class RibbonIconItem : RibbonItem
    {
        public RibbonIconItem() { }
        public RibbonIconItem(string text) : base(text) { }
        public TextImageRelation TextImageRelation { get; set; } = TextImageRelation.ImageBeforeText;
        public SupportedGroupSizing SupportedGroupSizing { get; set; }

        internal override Control CreateControl(bool large)
        {
            var b = new RibbonFlatButton();
            b.Click += (s, e) => OnControlClick();
            return b;
        }
        internal virtual void OnControlClick() { OnClick(EventArgs.Empty); }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            if (c is Button b)
            {
                bool large = b.Height > 40 || (b.MinimumSize.Height > 40);
                var img = large ? (LargeShown ?? SmallShown) : (SmallShown ?? LargeShown);
                if (img != null && !large && img.Height > 20) img = new Bitmap(img, 16, 16);
                b.Image = img;
                b.TextImageRelation = large ? TextImageRelation.ImageAboveText : TextImageRelation.ImageBeforeText;
            }
        }
    }

    public class RibbonButton : RibbonIconItem
    {
        public RibbonButton() { }
        public RibbonButton(string text) : base(text) { }
        internal override Control CreateControl(bool large)
        {
            var b = (Button)base.CreateControl(large);
            if (large && LargeShown != null && SupportedGroupSizing != SupportedGroupSizing.SmallOnly) b.MinimumSize = new Size(48, 66);
            return b;
        }
    }

    public class RibbonToggleButton : RibbonButton
    {
        private bool _pressed;
        public RibbonToggleButton() { }
        public string ToggleGroupName { get; set; } = "";

        public override bool Pressed
        {
            get { return _pressed; }
            set
            {
                if (_pressed == value) return;
                _pressed = value;
                Sync();
                if (!Quiet) OnPressedChanged(EventArgs.Empty);
                if (!string.IsNullOrEmpty(ToggleGroupName))
                {
                    var group = GroupMembers().ToList();
                    if (value) foreach (var t in group) if (t != this && t._pressed) t.Pressed = false;
                    if ((value || !group.Any(t => t._pressed)) && !Quiet)
                        foreach (var t in group) t.OnPressedButtonChanged(EventArgs.Empty);
                }
            }
        }

        /// <summary>The pressed button of this button's toggle group.</summary>
        public RibbonToggleButton PressedButton
        {
            get { return GroupMembers().FirstOrDefault(t => t._pressed); }
            set { if (value != null) value.Pressed = true; else foreach (var t in GroupMembers()) t.Pressed = false; }
        }

        private IEnumerable<RibbonToggleButton> GroupMembers()
        {
            object root = this;
            while (root is RibbonItem ri && ri.Parent != null) root = ri.Parent;
            IEnumerable<RibbonItem> all = root is C1Ribbon r ? r.AllItems() : root is RibbonItem i ? i.Descendants() : Enumerable.Empty<RibbonItem>();
            var found = all.OfType<RibbonToggleButton>().Where(t => t.ToggleGroupName == ToggleGroupName).ToList();
            if (!found.Contains(this)) found.Add(this);
            return found;
        }

        public event EventHandler PressedChanged;
        public event EventHandler PressedButtonChanged;
        protected virtual void OnPressedChanged(EventArgs e) { PressedChanged?.Invoke(this, e); }
        protected virtual void OnPressedButtonChanged(EventArgs e) { PressedButtonChanged?.Invoke(this, e); }

        internal override void OnControlClick()
        {
            if (string.IsNullOrEmpty(ToggleGroupName) || !Pressed) Pressed = !Pressed;
            OnClick(EventArgs.Empty);
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            c.BackColor = _pressed ? Color.FromArgb(255, 214, 140) : Color.Transparent;
        }
    }

    public class RibbonCheckBox : RibbonIconItem
    {
        private bool _checked;
        public RibbonCheckBox() { }
        public bool Checked
        {
            get { return _checked; }
            set { if (_checked != value) { _checked = value; Sync(); if (!Quiet) CheckedChanged?.Invoke(this, EventArgs.Empty); } }
        }
        public event EventHandler CheckedChanged;
        internal override Control CreateControl(bool large)
        {
            var cb = new CheckBox { AutoSize = true, Margin = new Padding(2) };
            cb.Click += (s, e) => { Checked = cb.Checked; OnClick(EventArgs.Empty); };
            return cb;
        }
        internal override void SyncControl(Control c)
        {
            c.Text = Text; c.Enabled = Enabled;
            var cb = (CheckBox)c;
            cb.Checked = _checked;
            cb.Image = SmallShown;
            cb.TextImageRelation = TextImageRelation.ImageBeforeText;
        }
    }

    public class RibbonLabel : RibbonIconItem
    {
        public RibbonLabel() { }
        public int MinTextWidth { get; set; }
        public int MaxTextWidth { get; set; }
        internal override Control CreateControl(bool large)
        {
            var l = new Label { AutoSize = true, Margin = new Padding(2, 4, 2, 4) };
            l.Click += (s, e) => OnClick(e);
            return l;
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            var l = (Label)c;
            l.Image = SmallShown;
            l.ImageAlign = ContentAlignment.MiddleLeft;
            l.Padding = new Padding(SmallShown != null ? SmallShown.Width + 2 : 0, 0, 0, 0);
            if (MinTextWidth > 0) l.MinimumSize = new Size(MinTextWidth, 0);
            if (MaxTextWidth > 0) l.MaximumSize = new Size(MaxTextWidth, 0);
        }
    }

    public class RibbonSeparator : RibbonItem
    {
        public RibbonSeparator() { }
        internal override Control CreateControl(bool large) { return new Label { AutoSize = false, Width = 2, Height = 64, BorderStyle = BorderStyle.Fixed3D, Margin = new Padding(3, 2, 3, 2) }; }
        internal override void SyncControl(Control c) { }
    }

    /// <summary>Base of the items with a label in front of an editing area.</summary>
    public abstract class RibbonEditItem : RibbonIconItem
    {
        public string Label { get; set; } = "";
        public int LabelWidth { get; set; } = -1;
        public int TextAreaWidth { get; set; } = 80;
        public int GapBeforeTextArea { get; set; } = 2;
        public HorizontalAlignment TextAlign { get; set; }
        public bool ReadOnly { get; set; }
        public event EventHandler ChangeCommitted;
        protected void OnChangeCommitted() { ChangeCommitted?.Invoke(this, EventArgs.Empty); }

        internal abstract Control CreateEditor();
        internal override Control CreateControl(bool large)
        {
            var p = new FlowLayoutPanel { AutoSize = true, WrapContents = false, Margin = new Padding(1), Padding = Padding.Empty };
            if (!string.IsNullOrEmpty(Label) || SmallShown != null)
            {
                var l = new Label { Text = Label, Image = SmallShown, ImageAlign = ContentAlignment.MiddleLeft, TextAlign = ContentAlignment.MiddleLeft, Margin = new Padding(0, 3, GapBeforeTextArea, 0), Padding = new Padding(SmallShown != null ? 18 : 0, 0, 0, 0) };
                if (LabelWidth >= 0) { l.AutoSize = false; l.Width = LabelWidth + l.Padding.Left; l.Height = 20; } else l.AutoSize = true;
                p.Controls.Add(l);
            }
            var ed = CreateEditor();
            ed.Width = TextAreaWidth;
            ed.Margin = Padding.Empty;
            ed.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) OnChangeCommitted(); };
            p.Controls.Add(ed);
            return p;
        }
        internal Control Editor { get { return ItemControl?.Controls.Count > 0 ? ItemControl.Controls[ItemControl.Controls.Count - 1] : null; } }
        internal override void SyncControl(Control c) { var ed = Editor; if (ed != null) { ed.Enabled = Enabled; SyncEditor(ed); } }
        internal abstract void SyncEditor(Control editor);
    }

    public class RibbonTextBox : RibbonEditItem
    {
        private TextBox _box;
        public RibbonTextBox() { }
        public int MaxLength { get; set; } = 32767;
        /// <summary>The edit box (made when first asked for, so its colours can be set before the ribbon shows).</summary>
        public TextBox TextBox { get { return _box ?? (_box = new TextBox()); } }
        internal override Control CreateEditor()
        {
            var tb = TextBox;
            if (tb.IsDisposed) tb = _box = new TextBox { BackColor = tb.BackColor };
            tb.TextChanged += (s, e) => { if (!_syncing) Text = tb.Text; };
            tb.Leave += (s, e) => OnChangeCommitted();
            return tb;
        }
        private bool _syncing;
        internal override void SyncEditor(Control editor)
        {
            var tb = (TextBox)editor;
            _syncing = true;
            if (tb.Text != Text) tb.Text = Text;
            _syncing = false;
            tb.MaxLength = MaxLength; tb.ReadOnly = ReadOnly; tb.TextAlign = TextAlign;
        }
    }

    public class RibbonNumericBox : RibbonEditItem
    {
        private decimal _value, _min, _max = 100, _inc = 1;
        private int _decimals;
        private bool _syncing;
        public RibbonNumericBox() { TextAreaWidth = 60; }
        public string Format { get; set; } = "";
        public string CurrencySymbol { get; set; } = "";
        public ContextMenuStrip ContextMenuStrip { get; set; }
        /// <summary>A new limit moves the value into the range (raising no event).</summary>
        public decimal Minimum { get { return _min; } set { _min = value; _max = Math.Max(_max, value); _value = Math.Max(_value, value); Sync(); } }
        public decimal Maximum { get { return _max; } set { _max = value; _min = Math.Min(_min, value); _value = Math.Min(_value, value); Sync(); } }
        public decimal Increment { get { return _inc; } set { _inc = value; Sync(); } }
        public int DecimalPlaces { get { return _decimals; } set { _decimals = value; Sync(); } }
        public decimal Value
        {
            get { return _value; }
            set { if (_value != value) { _value = value; Sync(); if (!Quiet) ValueChanged?.Invoke(this, EventArgs.Empty); } }
        }
        public override string Text
        {
            get { return _value.ToString("F" + Math.Max(0, _decimals)) + CurrencySymbol; }
            set { decimal d; if (decimal.TryParse(string.IsNullOrEmpty(CurrencySymbol) ? (value ?? "").Trim() : (value ?? "").Replace(CurrencySymbol, "").Trim(), out d)) Value = d; }
        }
        public event EventHandler ValueChanged;
        internal override Control CreateEditor()
        {
            var n = new NumericUpDown();
            n.ValueChanged += (s, e) => { if (!_syncing) Value = n.Value; };
            n.Leave += (s, e) => OnChangeCommitted();
            return n;
        }
        internal override void SyncEditor(Control editor)
        {
            var n = (NumericUpDown)editor;
            _syncing = true;
            n.Minimum = Math.Min(_min, _max); n.Maximum = Math.Max(_min, _max);
            n.DecimalPlaces = Math.Max(0, Math.Min(_decimals, 28)); n.Increment = _inc;
            n.Value = Math.Max(n.Minimum, Math.Min(n.Maximum, _value));
            n.ReadOnly = ReadOnly; n.TextAlign = TextAlign;
            n.ContextMenuStrip = ContextMenuStrip;
            _syncing = false;
        }
    }

    public class RibbonComboBox : RibbonEditItem
    {
        private int _index = -1;
        private bool _syncing;
        public RibbonComboBox() { Items = new RibbonItemCollection(this); }
        public RibbonComboBoxStyle DropDownStyle { get; set; }
        public int MaxDropDownItems { get; set; } = 8;
        public RibbonItemCollection Items { get; }
        internal override IEnumerable<RibbonItem> Children { get { return Items; } }

        public int SelectedIndex
        {
            get { return _index < Items.Count ? _index : -1; }
            set
            {
                if (value < -1 || value >= Items.Count) throw new ArgumentOutOfRangeException(nameof(value));
                if (_index == value) return;
                _index = value;
                if (value >= 0) base.Text = Items[value].Text;
                Sync();
                if (!Quiet) SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public RibbonItem SelectedItem
        {
            get { return SelectedIndex >= 0 ? Items[SelectedIndex] : null; }
            set { SelectedIndex = value == null ? -1 : Items.IndexOf(value); }
        }
        public override string Text
        {
            get { return base.Text; }
            set
            {
                base.Text = value;
                int i = Items.ToList().FindIndex(it => it.Text == value);
                if (i >= 0 && i != _index) SelectedIndex = i;
            }
        }
        public event EventHandler SelectedIndexChanged;
        internal override Control CreateEditor()
        {
            var cb = new ComboBox();
            cb.SelectedIndexChanged += (s, e) => { if (!_syncing) { SelectedIndex = cb.SelectedIndex; OnChangeCommitted(); } };
            cb.TextChanged += (s, e) => { if (!_syncing && DropDownStyle == RibbonComboBoxStyle.DropDown) base.Text = cb.Text; };
            return cb;
        }
        internal override void SyncEditor(Control editor)
        {
            var cb = (ComboBox)editor;
            _syncing = true;
            cb.DropDownStyle = DropDownStyle == RibbonComboBoxStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
            cb.MaxDropDownItems = Math.Max(1, MaxDropDownItems);
            var texts = Items.Select(i => i.Text).ToArray();
            if (!cb.Items.Cast<object>().Select(o => o.ToString()).SequenceEqual(texts)) { cb.Items.Clear(); cb.Items.AddRange(texts); }
            cb.SelectedIndex = SelectedIndex;
            if (SelectedIndex < 0 && cb.DropDownStyle == ComboBoxStyle.DropDown) cb.Text = Text;
            _syncing = false;
        }
    }

    public class RibbonFontComboBox : RibbonComboBox
    {
        public RibbonFontComboBox()
        {
            foreach (var f in FontFamily.Families) Items.Add(f.Name);
        }
    }

    public class RibbonColorPicker : RibbonIconItem
    {
        private Color _color = Color.Black;
        public RibbonColorPicker() { }
        public Color DefaultColor { get; set; } = Color.Black;
        public Color Color
        {
            get { return _color; }
            set { if (_color != value) { _color = value; Sync(); if (!Quiet) SelectedColorChanged?.Invoke(this, EventArgs.Empty); } }
        }
        public event EventHandler SelectedColorChanged;
        internal override void OnControlClick()
        {
            OnClick(EventArgs.Empty);
            using (var dlg = new ColorDialog { Color = _color, FullOpen = true })
                if (dlg.ShowDialog(ItemControl?.FindForm()) == DialogResult.OK) Color = dlg.Color;
        }
        internal override void SyncControl(Control c)
        {
            base.SyncControl(c);
            var b = (Button)c;
            var bmp = new Bitmap(16, 16);
            using (var g = Graphics.FromImage(bmp))
            {
                var img = SmallShown;
                if (img != null) g.DrawImage(img, 0, 0, 16, 12);
                using (var br = new SolidBrush(_color)) g.FillRectangle(br, 0, img != null ? 12 : 0, 16, img != null ? 4 : 16);
            }
            b.Image = bmp;
        }
    }

    public class RibbonTrackBar : RibbonItem
    {
        private int _value, _min, _max = 10;
        private bool _syncing;
        public RibbonTrackBar() { }
        public int Minimum { get { return _min; } set { _min = value; Sync(); } }
        public int Maximum { get { return _max; } set { _max = value; Sync(); } }
        public int StepFrequency { get; set; } = 1;
        public int TickFrequency { get; set; } = 1;
        public int Value
        {
            get { return _value; }
            set { if (_value != value) { _value = value; Sync(); if (!Quiet) ValueChanged?.Invoke(this, EventArgs.Empty); } }
        }
        public event EventHandler ValueChanged;
        internal override Control CreateControl(bool large)
        {
            var t = new TrackBar { AutoSize = false, Height = 24, Width = 100, TickStyle = TickStyle.None };
            t.ValueChanged += (s, e) => { if (!_syncing) Value = t.Value; };
            return t;
        }
        internal override void SyncControl(Control c)
        {
            var t = (TrackBar)c;
            _syncing = true;
            t.Enabled = Enabled;
            t.Minimum = Math.Min(_min, _max); t.Maximum = Math.Max(_min, _max);
            t.SmallChange = Math.Max(1, StepFrequency); t.TickFrequency = Math.Max(1, TickFrequency);
            t.Value = Math.Max(t.Minimum, Math.Min(t.Maximum, _value));
            _syncing = false;
        }
    }

    public class RibbonProgressBar : RibbonItem
    {
        private int _value, _min, _max = 100;
        public RibbonProgressBar() { }
        public int Minimum { get { return _min; } set { _min = value; Sync(); } }
        public int Maximum { get { return _max; } set { _max = value; Sync(); } }
        public int Value { get { return _value; } set { _value = value; Sync(); } }
        public int Step { get; set; } = 10;
        public int Width { get; set; } = 100;
        internal override Control CreateControl(bool large) { return new ProgressBar { Height = 16, Margin = new Padding(2, 4, 2, 4) }; }
        internal override void SyncControl(Control c)
        {
            var p = (ProgressBar)c;
            p.Width = Width;
            p.Minimum = Math.Min(_min, _max); p.Maximum = Math.Max(_min, _max);
            p.Value = Math.Max(p.Minimum, Math.Min(p.Maximum, _value));
        }
    }

    /// <summary>A row of small items inside a group.</summary>
    public class RibbonToolBar : RibbonItem
    {
        public RibbonToolBar() { Items = new RibbonItemCollection(this); }
        public RibbonItemCollection Items { get; }
        internal override IEnumerable<RibbonItem> Children { get { return Items; } }
        internal override Control CreateControl(bool large)
        {
            var p = new FlowLayoutPanel { AutoSize = true, WrapContents = false, Margin = new Padding(1), Padding = Padding.Empty };
            foreach (var i in Items.Where(i => i.Visible)) p.Controls.Add(i.BuildControl(false));
            return p;
        }
        internal override void SyncControl(Control c) { c.Enabled = Enabled; }
    }

    public class RibbonGroup : RibbonIconItem
    {
        public RibbonGroup() { Items = new RibbonItemCollection(this); }
        public RibbonGroup(string text) : this() { Text = text; }
        public RibbonItemCollection Items { get; }
        public Image Image { get { return SmallImage; } set { SmallImage = value; } }
        public bool HasLauncherButton { get; set; }
        public string GroupToolTip { get; set; } = "";
        public string LauncherToolTip { get; set; } = "";
        internal override IEnumerable<RibbonItem> Children { get { return Items; } }
        public event EventHandler DialogLauncherClick;
        internal void OnDialogLauncherClick() { DialogLauncherClick?.Invoke(this, EventArgs.Empty); }

        internal override Control CreateControl(bool large)
        {
            var box = new RibbonGroupPanel();
            foreach (var i in Items.Where(i => i.Visible)) box.Controls.Add(i.BuildControl(true));
            box.Caption = new Label { Text = Text, AutoSize = true, ForeColor = SystemColors.GrayText, Tag = this };
            box.Controls.Add(box.Caption);
            if (HasLauncherButton)
            {
                var l = new RibbonFlatButton { Text = "↘", AutoSize = false, Size = new Size(16, 16), Font = new Font(SystemFonts.DefaultFont.FontFamily, 6f) };
                l.Click += (s, e) => OnDialogLauncherClick();
                box.Launcher = l;
                box.Controls.Add(l);
            }
            box.Arrange();
            return box;
        }
        internal override void SyncControl(Control c) { c.Enabled = Enabled; }
    }

    /// <summary>Shows a group: large items take a column each, small items stack three to a column, the
    /// caption sits below.</summary>
    internal class RibbonGroupPanel : Panel
    {
        internal Label Caption;
        internal Control Launcher;
        private const int ItemsHeight = 72;
        public RibbonGroupPanel() { Margin = new Padding(2, 2, 0, 2); }
        internal void Arrange()
        {
            int x = 3, y = 0, colW = 0, rows = 0;
            foreach (Control c in Controls)
            {
                if (c == Caption || c == Launcher) continue;
                var size = c.AutoSize ? c.GetPreferredSize(Size.Empty) : c.Size;
                c.Size = size;
                bool tall = size.Height > 40 || c is Label && ((Label)c).BorderStyle == BorderStyle.Fixed3D;
                if (tall)
                {
                    if (rows > 0) { x += colW + 3; colW = 0; rows = 0; }
                    c.Location = new Point(x, 0);
                    if (!(c is Button)) c.Height = ItemsHeight;
                    x += size.Width + 3; y = 0;
                    continue;
                }
                if (rows == 3) { x += colW + 3; colW = 0; rows = 0; y = 0; }
                c.Location = new Point(x, y + Math.Max(0, (ItemsHeight / 3 - size.Height) / 2));
                y += ItemsHeight / 3; colW = Math.Max(colW, size.Width); rows++;
            }
            int width = x + (rows > 0 ? colW + 3 : 0);
            var cs = Caption.GetPreferredSize(Size.Empty);
            width = Math.Max(width, cs.Width + (Launcher != null ? 20 : 6));
            Caption.Location = new Point(Math.Max(2, (width - cs.Width) / 2), ItemsHeight + 2);
            if (Launcher != null) Launcher.Location = new Point(width - 18, ItemsHeight + 2);
            Size = new Size(width + 4, ItemsHeight + cs.Height + 4);
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.DrawLine(SystemPens.ControlDark, Width - 1, 2, Width - 1, Height - 2);
        }
    }

    public class RibbonTab : RibbonItem
    {
        public RibbonTab() { Groups = new RibbonGroupCollection(this); }
        public RibbonTab(string text) : this() { Text = text; }
        public RibbonGroupCollection Groups { get; }
        public Image Image { get { return SmallImage; } set { SmallImage = value; } }
        public bool Clickable { get; set; } = true;
        internal override IEnumerable<RibbonItem> Children { get { return Groups; } }
        internal override void SyncControl(Control c) { c.Text = Text; c.Enabled = Enabled && Clickable; if (c is Button b) b.Image = SmallShown; }
    }

    public class RibbonContextualTabGroup : RibbonItem
    {
        public RibbonContextualTabGroup(string text) : base(text) { Tabs = new RibbonTabCollection(this); }
        public RibbonTabCollection Tabs { get; }
        internal override IEnumerable<RibbonItem> Children { get { return Tabs; } }
    }

    public class RibbonApplicationMenu : RibbonIconItem
    {
        public RibbonApplicationMenu() { LeftPaneItems = new RibbonItemCollection(this); RightPaneItems = new RibbonItemCollection(this); }
        public RibbonItemCollection LeftPaneItems { get; }
        public RibbonItemCollection RightPaneItems { get; }
        internal override IEnumerable<RibbonItem> Children { get { return LeftPaneItems.Concat(RightPaneItems); } }
        internal override void OnControlClick()
        {
            OnClick(EventArgs.Empty);
            if (LeftPaneItems.Count + RightPaneItems.Count == 0 || ItemControl == null) return;
            var menu = new ContextMenuStrip();
            foreach (var i in Children.Where(i => i.Visible))
            {
                if (i is RibbonSeparator) { menu.Items.Add(new ToolStripSeparator()); continue; }
                var it = i;
                var mi = new ToolStripMenuItem(i.Text, i.SmallShown) { Enabled = i.Enabled };
                mi.Click += (s, e) => it.OnClick(EventArgs.Empty);
                menu.Items.Add(mi);
            }
            menu.Show(ItemControl, new Point(0, ItemControl.Height));
        }
    }

    public class RibbonQat : RibbonItem
    {
        public RibbonQat() { Items = new RibbonItemCollection(this) { Links = true }; ItemLinks = new RibbonItemCollection(this) { Links = true }; }
        public override bool Visible { get { return base.Visible; } set { base.Visible = value; (Parent as C1Ribbon)?.RequestRebuild(); } }
        public RibbonItemCollection Items { get; }
        public RibbonItemCollection ItemLinks { get; }
        public bool BelowRibbon { get; set; }
    }

    public class RibbonConfigToolBar : RibbonItem
    {
        public RibbonConfigToolBar() { Items = new RibbonItemCollection(this); }
        public RibbonItemCollection Items { get; }
        internal override IEnumerable<RibbonItem> Children { get { return Items; } }
    }

    public class RibbonTopToolBar : RibbonItem
    {
        public RibbonTopToolBar() { Items = new RibbonItemCollection(this); }
        public RibbonItemCollection Items { get; }
    }

    public class RibbonBottomToolBar : RibbonItem
    {
        public RibbonBottomToolBar() { Items = new RibbonItemCollection(this); }
        public RibbonItemCollection Items { get; }
    }

    /// <summary>A font of one kind of ribbon text.</summary>
    public class RibbonFontSetting
    {
        private readonly RibbonStyleSettings _owner;
        private Font _font;
        internal RibbonFontSetting(RibbonStyleSettings owner) { _owner = owner; }
        public Font SpecificFont { get { return _font; } set { _font = value; _owner.Changed(); } }
    }

    public class RibbonStyleSettings
    {
        private readonly C1Ribbon _ribbon;
        private readonly Dictionary<StyleFont, RibbonFontSetting> _fonts = new Dictionary<StyleFont, RibbonFontSetting>();
        private int _updating;
        internal RibbonStyleSettings(C1Ribbon ribbon) { _ribbon = ribbon; }
        public void BeginUpdate() { _updating++; }
        public void EndUpdate() { if (--_updating <= 0) { _updating = 0; Changed(); } }
        public RibbonFontSetting FontSet(StyleFont kind)
        {
            RibbonFontSetting f;
            if (!_fonts.TryGetValue(kind, out f)) _fonts[kind] = f = new RibbonFontSetting(this);
            return f;
        }
        internal Font Get(StyleFont kind) { RibbonFontSetting f; return _fonts.TryGetValue(kind, out f) ? f.SpecificFont : null; }
        internal void Changed() { if (_updating == 0) _ribbon.RequestRebuild(); }
    }

    public class RibbonToolTipSettings
    {
        public bool Active { get; set; } = true;
        public ToolTipGradient BackgroundGradient { get; set; }
        public Font Font { get; set; }
        public int MaximumWidth { get; set; } = 300;
        public bool Shadow { get; set; } = true;
    }

    /// <summary>The ribbon: a strip of tab headers above the groups of the selected tab.</summary>
    public class C1Ribbon : Control, ISupportInitialize, IRibbonHost
    {
        private RibbonTab _selected;
        private RibbonApplicationMenu _appMenu;
        private RibbonQat _qat;
        private bool _initializing, _rebuildPending;
        private readonly FlowLayoutPanel _header, _body, _config;
        private readonly ToolTip _tips = new ToolTip();

        public C1Ribbon()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            Tabs = new RibbonTabCollection(this);
            RibbonStyle = new RibbonStyleSettings(this);
            ToolTipSettings = new RibbonToolTipSettings();
            Dock = DockStyle.Top;
            Height = RibbonHeight;
            BackColor = Color.FromArgb(245, 246, 247);
            _body = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, Padding = new Padding(2) };
            _header = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 26, WrapContents = false, BackColor = Color.FromArgb(230, 232, 235) };
            _config = new FlowLayoutPanel { AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, WrapContents = false, Anchor = AnchorStyles.Top | AnchorStyles.Right, Margin = Padding.Empty, BackColor = _header.BackColor };
            Controls.Add(_body);
            Controls.Add(_header);
            Controls.Add(_config);
            _config.BringToFront();
        }

        /// <summary>The ribbon keeps its own height (tab strip and one row of groups).</summary>
        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            base.SetBoundsCore(x, y, width, RibbonHeight, specified | BoundsSpecified.Height);
        }
        protected override void OnFontChanged(EventArgs e) { base.OnFontChanged(e); Height = RibbonHeight; }
        private int RibbonHeight { get { return 26 + 72 + Font.Height + 14; } }

        public RibbonTabCollection Tabs { get; }
        public RibbonStyleSettings RibbonStyle { get; }
        public RibbonToolTipSettings ToolTipSettings { get; }
        public AutoSizeElement AutoSizeElement { get; set; }
        public RibbonApplicationMenu ApplicationMenuHolder { get { return _appMenu; } set { _appMenu = value; if (value != null) value.Parent = this; RequestRebuild(); } }
        public RibbonApplicationMenu ApplicationMenu { get { if (_appMenu == null) ApplicationMenuHolder = new RibbonApplicationMenu(); return _appMenu; } }
        public RibbonBottomToolBar BottomToolBarHolder { get; set; }
        public RibbonTopToolBar TopToolBarHolder { get; set; }
        public RibbonConfigToolBar ConfigToolBarHolder { get; set; }
        public RibbonQat QatHolder { get { return _qat; } set { _qat = value; if (value != null) value.Parent = this; } }
        /// <summary>The quick access tool bar (made when first asked for).</summary>
        public RibbonQat Qat { get { if (_qat == null) QatHolder = new RibbonQat(); return _qat; } }

        /// <summary>The part that holds the keyboard focus, if an item's control has it.</summary>
        public Element FocusedElement
        {
            get
            {
                var item = AllItems().FirstOrDefault(i => i.ItemControl != null && i.ItemControl.ContainsFocus);
                return item == null ? null : new Element { Owner = item };
            }
        }

        public RibbonTab SelectedTab
        {
            get { return _selected ?? Tabs.FirstOrDefault(t => t.Visible); }
            set
            {
                if (value == _selected) return;
                _selected = value;
                RequestRebuild();
                OnSelectedTabChanged(EventArgs.Empty);
            }
        }
        public event EventHandler SelectedTabChanged;
        protected virtual void OnSelectedTabChanged(EventArgs e) { SelectedTabChanged?.Invoke(this, e); }

        /// <summary>The tab, group or item shown at a point of the ribbon, or Nothing.</summary>
        public Component GetItemAt(Point pt)
        {
            Control c = GetChildAtPoint(pt);
            var p = pt;
            Control last = null;
            while (c != null)
            {
                last = c;
                p = new Point(p.X - c.Left, p.Y - c.Top);
                c = c.GetChildAtPoint(p);
            }
            for (var x = last; x != null && x != this; x = x.Parent)
                if (x.Tag is RibbonItem ri) return ri;
            return null;
        }

        internal IEnumerable<RibbonItem> AllItems()
        {
            foreach (var t in Tabs) { yield return t; foreach (var d in t.Descendants()) yield return d; }
            if (_appMenu != null) foreach (var d in _appMenu.Descendants()) yield return d;
            if (_qat != null) foreach (var d in _qat.Items.Concat(_qat.ItemLinks)) yield return d;
            if (ConfigToolBarHolder != null) foreach (var d in ConfigToolBarHolder.Descendants()) yield return d;
        }

        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; RequestRebuild(); }
        internal bool Initializing { get { return _initializing; } }

        public void RequestRebuild()
        {
            if (_initializing || _rebuildPending) return;
            if (!IsHandleCreated) return;
            _rebuildPending = true;
            BeginInvoke((Action)Rebuild);
        }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Rebuild(); }

        /// <summary>Builds the controls of the tab headers and of the selected tab's groups anew.</summary>
        internal void Rebuild()
        {
            _rebuildPending = false;
            if (IsDisposed) return;
            SuspendLayout();
            foreach (Control c in _header.Controls.Cast<Control>().Concat(_body.Controls.Cast<Control>()).Concat(_config.Controls.Cast<Control>()).ToList()) c.Dispose();
            _header.Controls.Clear(); _body.Controls.Clear(); _config.Controls.Clear();
            _tips.Active = ToolTipSettings.Active;
            var font = RibbonStyle.Get(StyleFont.Button) ?? RibbonStyle.Get(StyleFont.Icon);
            if (font != null) _body.Font = font;
            var tabFont = RibbonStyle.Get(StyleFont.Tab) ?? RibbonStyle.Get(StyleFont.Group);
            if (_appMenu != null)
            {
                var app = _appMenu.BuildControl(false);
                app.BackColor = Color.FromArgb(43, 87, 154); app.ForeColor = Color.White;
                if (string.IsNullOrEmpty(app.Text) && ((Button)app).Image == null) app.Text = "≡";
                _header.Controls.Add(app);
            }
            if (_qat != null && _qat.Visible)
                foreach (var q in _qat.Items.Concat(_qat.ItemLinks).Distinct().Where(i => i.Visible))
                {
                    var item = q;
                    var qb = new RibbonFlatButton { Image = q.SmallShown, Text = q.SmallShown == null ? q.Text : "", Tag = q, Enabled = q.Enabled };
                    qb.Click += (s, e) => { if (item is RibbonIconItem ii) ii.OnControlClick(); else item.OnClick(e); };
                    if (!string.IsNullOrEmpty(q.ToolTip)) _tips.SetToolTip(qb, q.ToolTip);
                    _header.Controls.Add(qb);
                }
            var selected = SelectedTab;
            foreach (var tab in Tabs.Where(t => t.Visible))
            {
                var t = tab;
                var head = new RibbonFlatButton { Text = t.Text, Image = t.SmallShown, TextImageRelation = TextImageRelation.ImageBeforeText, Tag = t, Padding = new Padding(6, 0, 6, 0) };
                if (tabFont != null) head.Font = tabFont;
                if (t == selected) { head.BackColor = BackColor; head.Font = new Font(head.Font, FontStyle.Bold); }
                head.Click += (s, e) => { if (t.Clickable) SelectedTab = t; };
                t.ItemControl = head;
                if (!string.IsNullOrEmpty(t.ToolTip)) _tips.SetToolTip(head, t.ToolTip);
                _header.Controls.Add(head);
            }
            if (ConfigToolBarHolder != null)
                foreach (var i in ConfigToolBarHolder.Items.Where(i => i.Visible)) _config.Controls.Add(i.BuildControl(false));
            if (selected != null)
                foreach (var g in selected.Groups.Where(g => g.Visible))
                {
                    var gc = g.BuildControl(true);
                    var gtip = !string.IsNullOrEmpty(g.GroupToolTip) ? g.GroupToolTip : g.ToolTip;
                    if (!string.IsNullOrEmpty(gtip)) _tips.SetToolTip(gc, gtip);
                    _body.Controls.Add(gc);
                    (gc as RibbonGroupPanel)?.Arrange();
                }
            foreach (var i in AllItems().Where(i => i.ItemControl != null && !i.ItemControl.IsDisposed && !string.IsNullOrEmpty(i.ToolTip)))
                _tips.SetToolTip(i.ItemControl, i.ToolTip);
            ResumeLayout(true);
            _config.Location = new Point(ClientSize.Width - _config.Width, 0);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _tips.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>A form that carries a ribbon.</summary>
    public class C1RibbonForm : Form
    {
        public C1RibbonForm() { }
        /// <summary>The ribbon placed on the form.</summary>
        public C1Ribbon Ribbon { get { return Controls.OfType<C1Ribbon>().FirstOrDefault(); } }
        private Color _background = Color.Empty;
        /// <summary>The colour the form's content area is drawn in (the form's BackColor unless set).</summary>
        public Color BackgroundColor { get { return _background.IsEmpty ? BackColor : _background; } set { _background = value; Invalidate(); } }

        /// <summary>A modal form that hides itself ends its ShowDialog, as on Windows; Mono gives the forms it
        /// disabled for the dialog back only when the dialog closes, so they are enabled here.</summary>
        protected override void OnVisibleChanged(EventArgs e)
        {
            base.OnVisibleChanged(e);
            var disabled = Modal && !Visible ? typeof(Form).GetField("disabled_by_showdialog", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)?.GetValue(this) as System.Collections.ArrayList : null;
            if (disabled == null) return;
            foreach (Form f in disabled) f.Enabled = true;
            disabled.Clear();
        }
    }

    /// <summary>A status bar with items at its left and right ends.</summary>
    public class C1StatusBar : Control, ISupportInitialize, IRibbonHost
    {
        private readonly FlowLayoutPanel _left, _right;
        private bool _initializing, _pending;
        public C1StatusBar()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            LeftPaneItems = new RibbonItemCollection(this);
            RightPaneItems = new RibbonItemCollection(this);
            Dock = DockStyle.Bottom;
            Height = 24;
            _right = new FlowLayoutPanel { Dock = DockStyle.Right, AutoSize = true, WrapContents = false, FlowDirection = FlowDirection.RightToLeft };
            _left = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false };
            Controls.Add(_left); Controls.Add(_right);
        }
        public RibbonItemCollection LeftPaneItems { get; }
        public RibbonItemCollection RightPaneItems { get; }
        public AutoSizeElement AutoSizeElement { get; set; }
        public void BeginInit() { _initializing = true; }
        public void EndInit() { _initializing = false; Rebuild(); }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); Rebuild(); }
        public override void Refresh() { Rebuild(); base.Refresh(); }
        public void RequestRebuild()
        {
            if (_initializing || _pending || !IsHandleCreated) return;
            _pending = true;
            BeginInvoke((Action)Rebuild);
        }
        private void Rebuild()
        {
            _pending = false;
            if (_initializing || IsDisposed) return;
            foreach (var p in new[] { _left, _right })
            {
                foreach (Control c in p.Controls.Cast<Control>().ToList()) c.Dispose();
                p.Controls.Clear();
            }
            foreach (var i in LeftPaneItems.Where(i => i.Visible)) _left.Controls.Add(i.BuildControl(false));
            foreach (var i in RightPaneItems.Where(i => i.Visible)) _right.Controls.Add(i.BuildControl(false));
        }
    }
}
