// Stand-in for ComponentOne C1Input (not served by any registry): button, picture box, label, text box,
// check box, combo box and a colour picker with a drop-down of colour pages; written from the callers.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1Input
{
    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Black, Office2007Silver, Office2010Blue, Office2010Black, Office2010Silver, Windows7 }
    [Flags] public enum FormatInfoInheritFlags { None = 0, FormatType = 1, CustomFormat = 2, NullText = 4, EmptyAsNull = 8, TrimStart = 16, TrimEnd = 32, CaseSensitive = 64, All = 127 }

    public class DropDownClosedEventArgs : EventArgs
    {
        public DropDownClosedEventArgs(bool selected) { Selected = selected; }
        /// <summary>True when the drop-down closed with a choice, False when it was cancelled.</summary>
        public bool Selected { get; }
    }
    public delegate void DropDownClosedEventHandler(object sender, DropDownClosedEventArgs e);

    public class FormatInfo
    {
        public FormatInfoInheritFlags Inherit { get; set; } = FormatInfoInheritFlags.All;
        public string CustomFormat { get; set; } = "";
        public string NullText { get; set; } = "";
    }

    public class C1Button : Button, ISupportInitialize
    {
        /// <summary>
        /// VisualStyleBaseStyle is only stored in this stub and the control keeps the plain
        /// WinForms look, whereas in the library the chosen visual style changes how the control is
        /// painted.
        /// </summary>
        public VisualStyle VisualStyleBaseStyle { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class C1PictureBox : PictureBox { }

    public class C1Label : Label, ISupportInitialize
    {
        private Color _border = Color.Empty;
        public Color BorderColor { get { return _border; } set { _border = value; Invalidate(); } }
        public bool UseFieldStyle { get; set; }
        public VisualStyle VisualStyleBaseStyle { get; set; }
        /// <summary>The shown value (as text).</summary>
        public object Value { get { return Text; } set { Text = value == null ? "" : Convert.ToString(value); } }
        public void BeginInit() { }
        public void EndInit() { }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (!_border.IsEmpty && _border.A > 0) using (var p = new Pen(_border)) e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1);
        }
    }

    public class C1TextBox : TextBox, ISupportInitialize
    {
        public bool CaseSensitive { get; set; }
        /// <summary>
        /// Nothing in this stub reads DisabledForeColor, so a disabled box shows the standard
        /// TextBox gray, unlike the library, which draws disabled text in this colour.
        /// </summary>
        public Color DisabledForeColor { get; set; } = SystemColors.GrayText;
        /// <summary>
        /// DisplayFormat is only stored in this stub and the text is never formatted by it, whereas
        /// the library formats the shown value with it when the box does not have the focus.
        /// </summary>
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        /// <summary>
        /// NullText is never shown in this stub, and a null Value leaves the box empty, unlike the
        /// library, which displays NullText for a null value.
        /// </summary>
        public string NullText { get; set; } = "";
        public bool NumericInput { get; set; }
        public VisualStyle VisualStyleBaseStyle { get; set; }
        /// <summary>The value (as text).</summary>
        public object Value { get { return Text; } set { Text = value == null ? "" : Convert.ToString(value); } }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class C1CheckBox : CheckBox, ISupportInitialize
    {
        public Color BorderColor { get; set; }
        public BorderStyle BorderStyle { get; set; }
        public VisualStyle VisualStyleBaseStyle { get; set; }
        /// <summary>The value: the check state as Boolean (Nothing: unchecked).</summary>
        public object Value { get { return Checked; } set { Checked = value != null && Convert.ToBoolean(value); } }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class ComboBoxItemList : List<object>
    {
        internal event EventHandler Changed;
        public new void Add(object item) { base.Add(item); Changed?.Invoke(this, EventArgs.Empty); }
        public new void Clear() { base.Clear(); Changed?.Invoke(this, EventArgs.Empty); }
    }

    /// <summary>A text box with a list of items shown by its drop-down button.</summary>
    public class C1ComboBox : C1TextBox
    {
        private int _index = -1;
        private readonly Button _button = new Button { Dock = DockStyle.Right, Width = 18, Text = "▾", FlatStyle = FlatStyle.Flat, TabStop = false, Cursor = Cursors.Default };
        public C1ComboBox()
        {
            Items.Changed += (s, e) => { if (_index >= Items.Count) SelectedIndex = -1; };
            _button.FlatAppearance.BorderSize = 0;
            _button.Click += (s, e) => ShowList();
            Controls.Add(_button);
        }
        public ComboBoxItemList Items { get; } = new ComboBoxItemList();
        public string ItemsDisplayMember { get; set; } = "";
        public string ItemsValueMember { get; set; } = "";
        public bool AllowSpinLoop { get; set; }
        public int GapHeight { get; set; }
        public Padding ImagePadding { get; set; }
        public event EventHandler SelectedIndexChanged;
        public int SelectedIndex
        {
            get { return _index; }
            set
            {
                if (value < -1 || value >= Items.Count) throw new ArgumentOutOfRangeException(nameof(value));
                _index = value;
                if (value >= 0) Text = Display(Items[value]);
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public object SelectedItem { get { return _index >= 0 ? Items[_index] : null; } }
        private string Display(object o)
        {
            if (o == null) return "";
            if (!string.IsNullOrEmpty(ItemsDisplayMember)) { var p = TypeDescriptor.GetProperties(o).Find(ItemsDisplayMember, true); if (p != null) return Convert.ToString(p.GetValue(o)); }
            return o.ToString();
        }
        private void ShowList()
        {
            var menu = new ContextMenuStrip();
            for (int i = 0; i < Items.Count; i++)
            {
                int index = i;
                menu.Items.Add(new ToolStripMenuItem(Display(Items[i]), null, (s, e) => SelectedIndex = index) { Checked = i == _index });
            }
            if (menu.Items.Count > 0) menu.Show(this, new Point(0, Height));
        }
        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (Items.Count == 0 || (e.KeyCode != Keys.Up && e.KeyCode != Keys.Down)) return;
            int i = _index + (e.KeyCode == Keys.Down ? 1 : -1);
            if (i >= Items.Count) i = AllowSpinLoop ? 0 : Items.Count - 1;
            if (i < 0) i = AllowSpinLoop ? Items.Count - 1 : 0;
            SelectedIndex = i;
            e.Handled = true;
        }
    }

    /// <summary>A colour box that opens a drop-down of colour pages (standard, system, custom).</summary>
    public class C1ColorPicker : Control, ISupportInitialize
    {
        private Color _color = Color.White;
        private Form _dropDown;
        private bool _chosen;
        private readonly Button _button = new Button { Dock = DockStyle.Right, Width = 18, Text = "▾", FlatStyle = FlatStyle.Flat, TabStop = false };
        public C1ColorPicker()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.SupportsTransparentBackColor, true);
            _button.FlatAppearance.BorderSize = 0;
            _button.Click += (s, e) => { if (DropDownForm.Visible) CloseDropDown(); else OpenDropDown(); };
            Controls.Add(_button);
            Height = 22;
        }
        public bool AcceptsEscape { get; set; } = true;
        public bool AcceptsReturn { get; set; }
        public bool AllowEmpty { get; set; }
        public bool AllowTransparent { get; set; }
        public Color DisabledForeColor { get; set; } = SystemColors.GrayText;
        public int GapHeight { get; set; }
        public Padding ImagePadding { get; set; }
        public bool ShowCustomButton { get; set; }
        public bool ShowDropDownButton { get { return _button.Visible; } set { _button.Visible = value; } }
        public bool ShowModalButton { get; set; }
        public VisualStyle VisualStyleBaseStyle { get; set; }
        /// <summary>True once the user changed the colour.</summary>
        public bool Modified { get; set; }
        public Color Color { get { return _color; } set { if (_color != value) { _color = value; Invalidate(); ValueChanged?.Invoke(this, EventArgs.Empty); } } }
        public event EventHandler ValueChanged;
        public event DropDownClosedEventHandler DropDownClosed;
        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>The drop-down: a form whose first control is a tab control with the colour pages.</summary>
        public Form DropDownForm { get { return _dropDown ?? (_dropDown = BuildDropDown()); } }
        public void OpenDropDown()
        {
            var f = DropDownForm;
            _chosen = false;
            f.Location = PointToScreen(new Point(0, Height));
            if (!f.Visible) f.Show(FindForm());
        }
        public void CloseDropDown()
        {
            if (_dropDown == null || !_dropDown.Visible) return;
            _dropDown.Hide();
            DropDownClosed?.Invoke(this, new DropDownClosedEventArgs(_chosen));
        }
        private void Choose(Color c) { _chosen = true; Modified = true; Color = c; CloseDropDown(); }

        private Form BuildDropDown()
        {
            var f = new Form { FormBorderStyle = FormBorderStyle.FixedToolWindow, ShowInTaskbar = false, StartPosition = FormStartPosition.Manual, Size = new Size(230, 230), KeyPreview = true, Text = "" };
            f.Deactivate += (s, e) => CloseDropDown();
            f.FormClosing += (s, e) => { if (e.CloseReason == CloseReason.UserClosing) { e.Cancel = true; CloseDropDown(); } };
            f.KeyDown += (s, e) => { if (e.KeyCode == Keys.Escape && AcceptsEscape) CloseDropDown(); };
            var tabs = new C1.Win.C1Command.C1DockingTab { Dock = DockStyle.Fill };
            f.Controls.Add(tabs);
            // page 1: a palette of standard colours
            var palette = new FlowLayoutPanel { Dock = DockStyle.Fill, Padding = new Padding(2) };
            var std = new[] { Color.White, Color.Silver, Color.Gray, Color.Black, Color.Red, Color.Maroon, Color.Yellow, Color.Olive, Color.Lime, Color.Green, Color.Aqua, Color.Teal, Color.Blue, Color.Navy, Color.Fuchsia, Color.Purple, Color.Orange, Color.Brown, Color.Pink, Color.Gold, Color.SkyBlue, Color.LightGreen, Color.Beige, Color.Transparent };
            foreach (var c in std)
            {
                if (c == Color.Transparent && !AllowTransparent) continue;
                var color = c;
                var b = new Button { Width = 22, Height = 22, BackColor = c, FlatStyle = FlatStyle.Flat, Margin = new Padding(2) };
                b.Click += (s, e) => Choose(color);
                palette.Controls.Add(b);
            }
            // page 2: the named colours
            var list = new ListBox { Dock = DockStyle.Fill, DrawMode = DrawMode.OwnerDrawFixed, ItemHeight = 18 };
            list.Items.AddRange(Enum.GetValues(typeof(KnownColor)).Cast<KnownColor>().Select(Color.FromKnownColor).Where(c => !c.IsSystemColor && (AllowTransparent || c.A == 255)).Select(c => (object)c.Name).ToArray());
            list.DrawItem += (s, e) =>
            {
                if (e.Index < 0) return;
                e.DrawBackground();
                using (var br = new SolidBrush(Color.FromName((string)list.Items[e.Index]))) e.Graphics.FillRectangle(br, e.Bounds.X + 2, e.Bounds.Y + 2, 24, e.Bounds.Height - 4);
                TextRenderer.DrawText(e.Graphics, (string)list.Items[e.Index], e.Font, new Point(e.Bounds.X + 30, e.Bounds.Y + 2), e.ForeColor);
            };
            list.DoubleClick += (s, e) => { if (list.SelectedItem != null) Choose(Color.FromName((string)list.SelectedItem)); };
            // page 3: red, green and blue of a custom colour
            var custom = new Panel { Dock = DockStyle.Fill };
            var nums = new NumericUpDown[3];
            string[] names = { "Red:", "Green:", "Blue:" };
            for (int i = 0; i < 3; i++)
            {
                custom.Controls.Add(new C1Label { Name = "c1Label" + (i + 1), Text = names[i], Location = new Point(8, 12 + i * 30), AutoSize = true });
                nums[i] = new NumericUpDown { Maximum = 255, Location = new Point(70, 10 + i * 30), Width = 60 };
                custom.Controls.Add(nums[i]);
            }
            var ok = new Button { Name = "btnOk", Text = "OK", Location = new Point(140, 100), Width = 60 };
            ok.Click += (s, e) => Choose(Color.FromArgb((int)nums[0].Value, (int)nums[1].Value, (int)nums[2].Value));
            custom.Controls.Add(ok);
            f.VisibleChanged += (s, e) => { if (f.Visible) { nums[0].Value = _color.R; nums[1].Value = _color.G; nums[2].Value = _color.B; } };
            foreach (var page in new[] { Tuple.Create("Standard", (Control)palette), Tuple.Create("Web", (Control)list), Tuple.Create("Custom", (Control)custom) })
            {
                var p = new C1.Win.C1Command.C1DockingTabPage { Text = page.Item1 };
                p.Controls.Add(page.Item2);
                tabs.TabPages.Add(p);
            }
            return f;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var sw = new Rectangle(3, 3, Math.Min(30, Width - 6), Height - 7);
            using (var b = new SolidBrush(_color)) e.Graphics.FillRectangle(b, sw);
            e.Graphics.DrawRectangle(Pens.Gray, sw);
            TextRenderer.DrawText(e.Graphics, _color.IsNamedColor ? _color.Name : $"{_color.R}; {_color.G}; {_color.B}", Font, new Point(sw.Right + 4, 3), Enabled ? ForeColor : DisabledForeColor);
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid);
        }
        protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); if (_button.Visible || !DropDownForm.Visible) OpenDropDown(); }
        protected override void Dispose(bool disposing) { if (disposing) _dropDown?.Dispose(); base.Dispose(disposing); }
    }
}
