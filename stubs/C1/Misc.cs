// Stand-ins for smaller ComponentOne WinForms parts (not served by any registry), written from the callers:
// C1List (combo and list), C1SuperTooltip (HTML label and tool tips), C1Win7Pack (task dialog), C1Editor
// (document editor and its tool strip), FlexViewer (viewer control) and C1Themes (theme controller, themes).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace C1.Win.C1List
{
    /// <summary>
    /// Imitates several smaller WinForms component sets on top of the standard controls. The combo
    /// and list boxes map onto ComboBox and ListBox. HTML labels go through a small tag parser that
    /// turns markup into styled runs, and a layout pass wraps and draws those runs word by word.
    /// Tool tips show their markup stripped to plain text, and the task dialog is built as an
    /// ordinary modal form from its properties. The theme controller keeps a static,
    /// case-insensitive table of named colour sets and records each target's theme name in a weak
    /// table; changes to ApplicationTheme are pushed to every controller still alive.
    /// </summary>
    public enum ComboStyleEnum { DropdownCombo, SimpleCombo, DropdownList }
    public enum DataModeEnum { Normal, AddItem, Storage }
    public enum DropdownPositionEnum { Default, LeftDown, RightDown, LeftUp, RightUp }
    public enum FlatModeEnum { Flat, Popup, Standard, System }

    public class ListScrollBar { public int Width { get { return SystemInformation.VerticalScrollBarWidth; } } }

    public class C1Combo : ComboBox
    {
        public bool ColumnHeaders { get; set; }
        public bool ExtendRightColumn { get; set; }
        public DropdownPositionEnum DropdownPosition { get; set; }
        public ComboStyleEnum ComboStyle { get { return DropDownStyle == ComboBoxStyle.DropDownList ? ComboStyleEnum.DropdownList : DropDownStyle == ComboBoxStyle.Simple ? ComboStyleEnum.SimpleCombo : ComboStyleEnum.DropdownCombo; } set { DropDownStyle = value == ComboStyleEnum.DropdownList ? ComboBoxStyle.DropDownList : value == ComboStyleEnum.SimpleCombo ? ComboBoxStyle.Simple : ComboBoxStyle.DropDown; } }
        public new FlatModeEnum FlatStyle { get { return (FlatModeEnum)(int)base.FlatStyle; } set { base.FlatStyle = (System.Windows.Forms.FlatStyle)(int)value; } }
        public new short MaxDropDownItems { get { return (short)base.MaxDropDownItems; } set { base.MaxDropDownItems = Math.Max((short)1, Math.Min(value, (short)100)); } }
        public int ListCount { get { return Items.Count; } }
        public ListScrollBar VScrollBar { get; } = new ListScrollBar();
        public new object DataSource { get { return base.DataSource; } set { base.DataSource = value is IEnumerable<string> e && !(value is System.Collections.IList) ? e.ToList() : value; } }
        public void ClearItems() { if (base.DataSource != null) base.DataSource = null; Items.Clear(); }
    }

    public class C1List : ListBox
    {
        public DataModeEnum DataMode { get; set; }
        public void AddItem(string item) { Items.Add(item); }
        public void ClearItems() { if (DataSource != null) DataSource = null; Items.Clear(); }
        public int ListCount { get { return Items.Count; } }
    }
}

namespace C1.Win.C1SuperTooltip
{
    /// <summary>Text with simple HTML markup (b, i, u, br, p, font color/size) split into drawable runs.</summary>
    internal static class Html
    {
        internal struct Run { public string Text; public FontStyle Style; public Color Color; public float Size; public bool Break; }
        public static string Plain(string html)
        {
            var s = Regex.Replace(html ?? "", @"<\s*(br|/p)\s*/?>", "\n", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, "<[^>]+>", "");
            return System.Net.WebUtility.HtmlDecode(s);
        }
        public static List<Run> Parse(string html, Color fore, float size)
        {
            var runs = new List<Run>();
            var styles = new Stack<Tuple<FontStyle, Color, float>>();
            var cur = Tuple.Create(FontStyle.Regular, fore, size);
            foreach (Match m in Regex.Matches(html ?? "", @"<(/?)(\w+)([^>]*)>|([^<]+)"))
            {
                if (m.Groups[4].Success) { runs.Add(new Run { Text = System.Net.WebUtility.HtmlDecode(m.Groups[4].Value.Replace("\r", "").Replace("\n", " ")), Style = cur.Item1, Color = cur.Item2, Size = cur.Item3 }); continue; }
                string tag = m.Groups[2].Value.ToLowerInvariant();
                bool close = m.Groups[1].Value == "/";
                if (tag == "br" || (tag == "p" && close) || (tag == "div" && close)) { runs.Add(new Run { Break = true }); continue; }
                if (close) { if (styles.Count > 0) cur = styles.Pop(); continue; }
                if (m.Groups[3].Value.TrimEnd().EndsWith("/")) continue;
                styles.Push(cur);
                var st = cur.Item1; var col = cur.Item2; var sz = cur.Item3;
                if (tag == "b" || tag == "strong") st |= FontStyle.Bold;
                else if (tag == "i" || tag == "em") st |= FontStyle.Italic;
                else if (tag == "u" || tag == "a") st |= FontStyle.Underline;
                var c = Regex.Match(m.Groups[3].Value, @"color\s*[=:]\s*[""']?([#\w]+)", RegexOptions.IgnoreCase);
                if (c.Success) try { col = ColorTranslator.FromHtml(c.Groups[1].Value); } catch (Exception) { }
                var z = Regex.Match(m.Groups[3].Value, @"size\s*[=:]\s*[""']?(\d+)", RegexOptions.IgnoreCase);
                if (z.Success && tag == "font") sz = Math.Max(6f, size + (int.Parse(z.Groups[1].Value) - 3) * 2);
                cur = Tuple.Create(st, col, sz);
            }
            return runs;
        }
        /// <summary>Lays out (and when a graphics is given, draws) the runs; returns the size taken.</summary>
        public static Size Layout(Graphics g, List<Run> runs, Font baseFont, Rectangle bounds, bool draw)
        {
            const TextFormatFlags flags = TextFormatFlags.NoPadding | TextFormatFlags.NoPrefix;
            int x = bounds.X, y = bounds.Y, lineH = baseFont.Height, maxW = 0;
            foreach (var r in runs)
            {
                if (r.Break) { x = bounds.X; y += lineH; lineH = baseFont.Height; continue; }
                using (var f = new Font(baseFont.FontFamily, r.Size, r.Style))
                    foreach (var word in Regex.Split(r.Text, @"(?<= )"))
                    {
                        if (word.Length == 0) continue;
                        var sz = TextRenderer.MeasureText(g, word, f, Size.Empty, flags);
                        if (x + sz.Width > bounds.Right && x > bounds.X && bounds.Width > 0) { x = bounds.X; y += lineH; lineH = f.Height; }
                        if (draw) TextRenderer.DrawText(g, word, f, new Point(x, y), r.Color, flags);
                        x += sz.Width; lineH = Math.Max(lineH, f.Height); maxW = Math.Max(maxW, x - bounds.X);
                    }
            }
            return new Size(maxW, y - bounds.Y + lineH);
        }
    }

    /// <summary>A label that shows its text as simple HTML.</summary>
    public class C1SuperLabel : Label
    {
        public C1SuperLabel() { SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true); }
        protected override void OnPaint(PaintEventArgs e)
        {
            using (var b = new SolidBrush(BackColor)) e.Graphics.FillRectangle(b, ClientRectangle);
            var area = new Rectangle(Padding.Left, Padding.Top, Math.Max(1, ClientSize.Width - Padding.Horizontal), Math.Max(1, ClientSize.Height - Padding.Vertical));
            Html.Layout(e.Graphics, Html.Parse(Text, Enabled ? ForeColor : SystemColors.GrayText, Font.Size), Font, area, true);
        }
        public override Size GetPreferredSize(Size proposedSize)
        {
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
            {
                int w = MaximumSize.Width > 0 ? MaximumSize.Width - Padding.Horizontal : 0;
                var s = Html.Layout(g, Html.Parse(Text, ForeColor, Font.Size), Font, new Rectangle(0, 0, w, 0), false);
                return new Size(s.Width + Padding.Horizontal + 2, s.Height + Padding.Vertical + 2);
            }
        }
    }

    /// <summary>Tool tips whose HTML text is shown as plain text.</summary>
    public class C1SuperTooltip : Component
    {
        private readonly ToolTip _tip = new ToolTip();
        private readonly Dictionary<Control, string> _texts = new Dictionary<Control, string>();
        public C1SuperTooltip() { }
        public C1SuperTooltip(IContainer container) { container?.Add(this); }
        public bool Active { get { return _tip.Active; } set { _tip.Active = value; } }
        public void SetToolTip(Control control, string text)
        {
            if (control == null) return;
            _texts[control] = text;
            _tip.SetToolTip(control, Html.Plain(text));
        }
        public string GetToolTip(Control control) { string t; return control != null && _texts.TryGetValue(control, out t) ? t : ""; }
        public void Hide() { foreach (var c in _texts.Keys) _tip.Hide(c); }
        protected override void Dispose(bool disposing) { if (disposing) _tip.Dispose(); base.Dispose(disposing); }
    }
}

namespace C1.Win.C1Win7Pack
{
    public enum TaskDialogResult { None = 0, OK = 1, Cancel = 2, Abort = 3, Retry = 4, Ignore = 5, Yes = 6, No = 7, Close = 8, CustomButtonClicked = 9 }
    [Flags] public enum TaskDialogCommonButtons { None = 0, OK = 1, Yes = 2, No = 4, Cancel = 8, Retry = 16, Close = 32 }
    public enum TaskDialogCommonIcon { None, Warning, Error, Information, Shield }

    public class TaskDialogButtonClickEventArgs : EventArgs
    {
        public TaskDialogButtonClickEventArgs(TaskDialogResult result, C1CustomButton button) { DialogResult = result; CustomButton = button; }
        public C1CustomButton CustomButton { get; }
        public TaskDialogResult DialogResult { get; set; }
        /// <summary>Set to keep the dialog open.</summary>
        public bool Cancel { get; set; }
    }
    public delegate void TaskDialogButtonClickEventHandler(object sender, TaskDialogButtonClickEventArgs e);
    public class TaskDialogTimerTickEventArgs : EventArgs
    {
        public TaskDialogTimerTickEventArgs(int ms) { TickCount = ms; }
        /// <summary>Milliseconds since the dialog opened.</summary>
        public int TickCount { get; }
    }
    public delegate void TaskDialogTimerTickEventHandler(object sender, TaskDialogTimerTickEventArgs e);

    public class C1CustomButton : Component
    {
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public string Note { get; set; } = "";
        public bool Enabled { get; set; } = true;
        public bool ShowElevationIcon { get; set; }
    }
    public class C1RadioButton : Component
    {
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public bool Enabled { get; set; } = true;
    }
    public class C1CustomButtonCollection : Collection<C1CustomButton> { }
    public class C1RadioButtonCollection : Collection<C1RadioButton> { }

    /// <summary>A message dialog: instruction, content, optional details and footer, radio buttons,
    /// common or custom buttons; Show returns the button chosen.</summary>
    public class C1TaskDialog : Component
    {
        private Form _form;
        private TaskDialogCommonButtons _default = TaskDialogCommonButtons.None;
        private int _defaultRadio = -1;
        public C1TaskDialog() { }
        public C1TaskDialog(IContainer container) { container?.Add(this); }

        public string WindowTitle { get; set; } = "";
        public string MainInstruction { get; set; } = "";
        public string Content { get; set; } = "";
        public string ExpandedInformation { get; set; } = "";
        public string ExpandedControlText { get; set; } = "";
        public string CollapsedControlText { get; set; } = "";
        public string FooterText { get; set; } = "";
        public bool ExpandFooterArea { get; set; }
        public bool AllowCancel { get; set; }
        public bool CanBeMinimized { get; set; }
        public bool EnableCheckBox { get; set; }
        /// <summary>
        /// In this stub the flag is only stored, so anchor tags in Content appear as literal text.
        /// In C1TaskDialog, setting it turns them into clickable links.
        /// </summary>
        public bool EnableHyperlinks { get; set; }
        public bool EnableTimer { get; set; }
        public bool RightToLeft { get; set; }
        public bool SizeToContent { get; set; }
        public bool UseCommandLinks { get; set; }
        public int StartPosition { get; set; }
        public TaskDialogCommonButtons CommonButtons { get; set; } = TaskDialogCommonButtons.OK;
        public TaskDialogCommonIcon MainCommonIcon { get; set; }
        public TaskDialogCommonIcon FooterCommonIcon { get; set; }
        public Icon MainCustomIcon { get; set; }
        public Icon FooterCustomIcon { get; set; }
        public C1CustomButtonCollection CustomButtons { get; } = new C1CustomButtonCollection();
        public C1RadioButtonCollection RadioButtons { get; } = new C1RadioButtonCollection();
        public int SelectedRadioIndex { get; set; } = -1;
        public C1RadioButton SelectedRadioButton { get { return SelectedRadioIndex >= 0 && SelectedRadioIndex < RadioButtons.Count ? RadioButtons[SelectedRadioIndex] : null; } }
        public void SetDefaultButton(TaskDialogCommonButtons button) { _default = button; }
        public void SetDefaultRadioIndex(int index) { _defaultRadio = index; }

        public event TaskDialogButtonClickEventHandler ButtonClick;
        public event EventHandler RadioButtonClick;
        public event TaskDialogTimerTickEventHandler TimerTick;

        /// <summary>Closes the open dialog.</summary>
        public void Close() { if (_form != null && !_form.IsDisposed) _form.Close(); }
        public TaskDialogResult Show() { return Show(null); }
        public TaskDialogResult Show(IWin32Window owner)
        {
            var result = TaskDialogResult.None;
            using (var f = new Form { Text = WindowTitle, FormBorderStyle = FormBorderStyle.FixedDialog, MaximizeBox = false, MinimizeBox = CanBeMinimized, ShowInTaskbar = false, StartPosition = owner != null && StartPosition == 0 ? FormStartPosition.CenterParent : FormStartPosition.CenterScreen, AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Padding = new Padding(10), RightToLeft = RightToLeft ? System.Windows.Forms.RightToLeft.Yes : System.Windows.Forms.RightToLeft.No, KeyPreview = true })
            {
                _form = f;
                var body = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false, Dock = DockStyle.Fill, MaximumSize = new Size(520, 0) };
                f.Controls.Add(body);
                var icon = MainCustomIcon != null ? MainCustomIcon.ToBitmap() : CommonIcon(MainCommonIcon);
                var head = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
                if (icon != null) head.Controls.Add(new PictureBox { Image = icon, SizeMode = PictureBoxSizeMode.AutoSize });
                if (MainInstruction.Length > 0) head.Controls.Add(new Label { Text = MainInstruction, AutoSize = true, MaximumSize = new Size(460, 0), Font = new Font(f.Font.FontFamily, f.Font.Size + 3), ForeColor = Color.FromArgb(0, 51, 153) });
                body.Controls.Add(head);
                if (Content.Length > 0) body.Controls.Add(new Label { Text = Content, AutoSize = true, MaximumSize = new Size(500, 0), Margin = new Padding(3, 8, 3, 8) });
                var radios = new List<RadioButton>();
                for (int i = 0; i < RadioButtons.Count; i++)
                {
                    int index = i;
                    var rb = new RadioButton { Text = RadioButtons[i].Text, Enabled = RadioButtons[i].Enabled, AutoSize = true, Checked = i == (_defaultRadio >= 0 ? _defaultRadio : SelectedRadioIndex) };
                    rb.CheckedChanged += (s, e) => { if (rb.Checked) { SelectedRadioIndex = index; RadioButtonClick?.Invoke(this, EventArgs.Empty); } };
                    radios.Add(rb); body.Controls.Add(rb);
                }
                if (ExpandedInformation.Length > 0)
                {
                    var details = new Label { Text = ExpandedInformation, AutoSize = true, MaximumSize = new Size(500, 0), Visible = false };
                    var toggle = new LinkLabel { Text = CollapsedControlText.Length > 0 ? CollapsedControlText : "Details", AutoSize = true };
                    toggle.LinkClicked += (s, e) => { details.Visible = !details.Visible; toggle.Text = details.Visible ? (ExpandedControlText.Length > 0 ? ExpandedControlText : "Details") : (CollapsedControlText.Length > 0 ? CollapsedControlText : "Details"); };
                    body.Controls.Add(toggle); body.Controls.Add(details);
                }
                var buttons = new FlowLayoutPanel { AutoSize = true, FlowDirection = FlowDirection.RightToLeft, Anchor = AnchorStyles.Right, Margin = new Padding(3, 10, 3, 3) };
                Action<string, TaskDialogResult, C1CustomButton, bool> add = (text, r, custom, isDefault) =>
                {
                    var b = new Button { Text = text, AutoSize = true, MinimumSize = new Size(80, 26), Enabled = custom == null || custom.Enabled };
                    b.Click += (s, e) =>
                    {
                        var args = new TaskDialogButtonClickEventArgs(r, custom);
                        ButtonClick?.Invoke(this, args);
                        if (args.Cancel) return;
                        result = args.DialogResult; f.Close();
                    };
                    if (custom != null && custom.Note.Length > 0) new ToolTip().SetToolTip(b, custom.Note);
                    buttons.Controls.Add(b);
                    if (isDefault) f.AcceptButton = b;
                    if (r == TaskDialogResult.Cancel) f.CancelButton = b;
                };
                var common = new[] { Tuple.Create(TaskDialogCommonButtons.Close, "Close", TaskDialogResult.Close), Tuple.Create(TaskDialogCommonButtons.Cancel, "Cancel", TaskDialogResult.Cancel), Tuple.Create(TaskDialogCommonButtons.Retry, "Retry", TaskDialogResult.Retry), Tuple.Create(TaskDialogCommonButtons.No, "No", TaskDialogResult.No), Tuple.Create(TaskDialogCommonButtons.Yes, "Yes", TaskDialogResult.Yes), Tuple.Create(TaskDialogCommonButtons.OK, "OK", TaskDialogResult.OK) };
                foreach (var c in common) if ((CommonButtons & c.Item1) != 0) add(c.Item2, c.Item3, null, _default == c.Item1);
                if (UseCommandLinks)
                    foreach (var cb in CustomButtons)
                    {
                        var link = new Button { Text = cb.Text + (cb.Note.Length > 0 ? "\n" + cb.Note : ""), TextAlign = ContentAlignment.MiddleLeft, AutoSize = true, MinimumSize = new Size(460, 40), Enabled = cb.Enabled };
                        var button = cb;
                        link.Click += (s, e) => { var args = new TaskDialogButtonClickEventArgs(TaskDialogResult.CustomButtonClicked, button); ButtonClick?.Invoke(this, args); if (!args.Cancel) { result = args.DialogResult; f.Close(); } };
                        body.Controls.Add(link);
                    }
                else foreach (var cb in CustomButtons.Reverse()) add(cb.Text, TaskDialogResult.CustomButtonClicked, cb, false);
                body.Controls.Add(buttons);
                if (FooterText.Length > 0)
                {
                    var footIcon = FooterCustomIcon != null ? new Bitmap(FooterCustomIcon.ToBitmap(), 16, 16) : CommonIcon(FooterCommonIcon, 16);
                    body.Controls.Add(new Label { Text = FooterText, Image = footIcon, ImageAlign = ContentAlignment.TopLeft, Padding = new Padding(footIcon != null ? 20 : 0, 0, 0, 0), AutoSize = true, MaximumSize = new Size(500, 0), BorderStyle = BorderStyle.None, Margin = new Padding(3, 10, 3, 3) });
                }
                f.FormClosing += (s, e) => { if (e.CloseReason == CloseReason.UserClosing && result == TaskDialogResult.None && !AllowCancel && (CommonButtons & (TaskDialogCommonButtons.Cancel | TaskDialogCommonButtons.Close)) == 0 && CustomButtons.Count > 0) e.Cancel = false; };
                Timer timer = null;
                if (EnableTimer)
                {
                    int elapsed = 0;
                    timer = new Timer { Interval = 200 };
                    timer.Tick += (s, e) => { elapsed += 200; TimerTick?.Invoke(this, new TaskDialogTimerTickEventArgs(elapsed)); };
                    f.Shown += (s, e) => timer.Start();
                }
                try
                {
                    f.ShowDialog(owner);
                }
                finally
                {
                    timer?.Dispose();
                    _form = null;
                }
                if (result == TaskDialogResult.None && f.DialogResult == DialogResult.Cancel && (AllowCancel || (CommonButtons & TaskDialogCommonButtons.Cancel) != 0)) result = TaskDialogResult.Cancel;
            }
            return result;
        }
        private static Image CommonIcon(TaskDialogCommonIcon icon, int size = 32)
        {
            Icon i = icon == TaskDialogCommonIcon.Warning ? SystemIcons.Warning : icon == TaskDialogCommonIcon.Error ? SystemIcons.Error : icon == TaskDialogCommonIcon.Information ? SystemIcons.Information : icon == TaskDialogCommonIcon.Shield ? SystemIcons.Shield : null;
            return i == null ? null : new Bitmap(i.ToBitmap(), size, size);
        }
    }
}

namespace C1.Win.C1Editor
{
    /// <summary>A rich text document editor.</summary>
    public class C1Editor : RichTextBox, ISupportInitialize
    {
        public C1Editor() { TextChanged += (s, e) => DocumentChanged?.Invoke(this, EventArgs.Empty); }
        /// <summary>The document as XHTML; shown as formatted text.</summary>
        public string Xml
        {
            get { return "<html><body>" + System.Net.WebUtility.HtmlEncode(Text).Replace("\n", "<br/>") + "</body></html>"; }
            // Setting Xml in this stub keeps only the text: the head is removed, tags are dropped
            // and entities are decoded, so the XHTML's formatting is lost. C1Editor keeps that
            // formatting.
            set { Text = C1.Win.C1SuperTooltip.Html.Plain(Regex.Replace(value ?? "", @"(?s)<head.*?</head>", "")).Trim(); }
        }
        public void LoadRtf(string fileName) { LoadFile(fileName, RichTextBoxStreamType.RichText); }
        public void SaveRtf(string fileName) { SaveFile(fileName, RichTextBoxStreamType.RichText); }
        public event EventHandler DocumentChanged;
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace C1.Win.C1Editor.ToolStrips
{
    /// <summary>Tool strip with the editor's basic commands.</summary>
    public class C1EditorToolStripMain : ToolStrip
    {
        private C1.Win.C1Editor.C1Editor _editor;
        public C1EditorToolStripMain()
        {
            Add("B", FontStyle.Bold); Add("I", FontStyle.Italic); Add("U", FontStyle.Underline);
            Items.Add(new ToolStripSeparator());
            Items.Add(new ToolStripButton("Cut", null, (s, e) => _editor?.Cut()));
            Items.Add(new ToolStripButton("Copy", null, (s, e) => _editor?.Copy()));
            Items.Add(new ToolStripButton("Paste", null, (s, e) => _editor?.Paste()));
            Items.Add(new ToolStripButton("Undo", null, (s, e) => _editor?.Undo()));
        }
        private void Add(string text, FontStyle style)
        {
            Items.Add(new ToolStripButton(text, null, (s, e) =>
            {
                if (_editor == null) return;
                var f = _editor.SelectionFont ?? _editor.Font;
                _editor.SelectionFont = new Font(f, f.Style ^ style);
            }) { Font = new Font(Font, style) });
        }
        public C1.Win.C1Editor.C1Editor Editor { get { return _editor; } set { _editor = value; } }
    }
}

namespace C1.Win.FlexViewer
{
    /// <summary>A scrollable page viewer.</summary>
    public class C1FlexViewer : ScrollableControl, ISupportInitialize
    {
        public C1FlexViewer() { AutoScroll = true; BackColor = SystemColors.AppWorkspace; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace C1.Win.C1Themes
{
    /// <summary>A named item of the theme list.</summary>
    public class ThemeItem
    {
        public string Name { get; set; } = "";
        public override string ToString() { return Name; }
    }

    /// <summary>A theme: a name and the colours it gives to controls.</summary>
    public class C1Theme : ThemeItem
    {
        public Color BackColor { get; set; } = SystemColors.Control;
        public Color ForeColor { get; set; } = SystemColors.ControlText;
        public Color HeaderColor { get; set; } = SystemColors.ControlLight;
    }

    public delegate void ThemeEventHandler(ThemeEventArgs e);

    /// <summary>Keeps the themes by name, remembers which theme each control has and applies themes.</summary>
    public class C1ThemeController : Component, ISupportInitialize
    {
        private static readonly Dictionary<string, C1Theme> Registered = new Dictionary<string, C1Theme>(StringComparer.OrdinalIgnoreCase);
        private static readonly List<WeakReference> Instances = new List<WeakReference>();
        private static readonly System.Runtime.CompilerServices.ConditionalWeakTable<object, string> Applied = new System.Runtime.CompilerServices.ConditionalWeakTable<object, string>();
        private static string _appTheme;

        static C1ThemeController()
        {
            Add("(default)", SystemColors.Control, SystemColors.ControlText, SystemColors.ControlLight);
            Add("Office2016White", Color.White, Color.FromArgb(68, 68, 68), Color.FromArgb(241, 241, 241));
            Add("Office2016Colorful", Color.FromArgb(243, 243, 243), Color.Black, Color.FromArgb(43, 87, 154));
            Add("Office2016DarkGray", Color.FromArgb(212, 212, 212), Color.Black, Color.FromArgb(102, 102, 102));
            Add("Office2016Black", Color.FromArgb(37, 37, 37), Color.White, Color.FromArgb(68, 68, 68));
            Add("Office2010Blue", Color.FromArgb(207, 221, 238), Color.Black, Color.FromArgb(187, 206, 230));
            Add("Office2010Silver", Color.FromArgb(233, 237, 241), Color.Black, Color.FromArgb(207, 212, 218));
            Add("Office2010Black", Color.FromArgb(83, 83, 83), Color.White, Color.FromArgb(50, 50, 50));
            Add("VS2013Blue", Color.FromArgb(214, 219, 233), Color.Black, Color.FromArgb(204, 213, 240));
            Add("VS2013Light", Color.FromArgb(238, 238, 242), Color.Black, Color.FromArgb(204, 206, 219));
            Add("VS2013Dark", Color.FromArgb(45, 45, 48), Color.White, Color.FromArgb(63, 63, 70));
            Add("VS2013Green", Color.FromArgb(224, 238, 224), Color.Black, Color.FromArgb(190, 220, 190));
            Add("VS2013Purple", Color.FromArgb(234, 226, 243), Color.Black, Color.FromArgb(210, 194, 230));
            Add("VS2013Red", Color.FromArgb(243, 226, 226), Color.Black, Color.FromArgb(230, 194, 194));
            Add("VS2013Tan", Color.FromArgb(243, 238, 226), Color.Black, Color.FromArgb(230, 218, 194));
            Add("Material", Color.White, Color.FromArgb(33, 33, 33), Color.FromArgb(63, 81, 181));
            Add("MaterialDark", Color.FromArgb(48, 48, 48), Color.White, Color.FromArgb(33, 33, 33));
        }
        private static void Add(string name, Color back, Color fore, Color header) { Registered[name] = new C1Theme { Name = name, BackColor = back, ForeColor = fore, HeaderColor = header }; }

        public C1ThemeController() { lock (Instances) { Instances.RemoveAll(w => !w.IsAlive); Instances.Add(new WeakReference(this)); } }
        public C1ThemeController(IContainer container) : this() { container?.Add(this); }

        /// <summary>The theme all forms use unless a control has its own; setting it tells every controller.</summary>
        public static string ApplicationTheme
        {
            get { return _appTheme; }
            set
            {
                if (string.Equals(_appTheme, value, StringComparison.Ordinal)) return;
                _appTheme = value;
                List<C1ThemeController> live;
                lock (Instances) live = Instances.Select(w => w.Target as C1ThemeController).Where(c => c != null).ToList();
                foreach (var c in live) c.ApplicationThemeChanged?.Invoke(new ThemeEventArgs(value));
            }
        }
        public event ThemeEventHandler ApplicationThemeChanged;

        public static string[] GetThemes() { return Registered.Keys.OrderBy(k => k).ToArray(); }
        public static bool IsThemeRegistered(string name) { return name != null && Registered.ContainsKey(name); }
        public static C1Theme GetThemeByName(string name) { return GetThemeByName(name, false); }
        /// <summary>The registered theme of that name; Nothing when unknown (or an exception when asked to throw).</summary>
        public static C1Theme GetThemeByName(string name, bool throwIfNotFound)
        {
            C1Theme t;
            if (name != null && Registered.TryGetValue(name, out t)) return t;
            if (throwIfNotFound) throw new ArgumentException("Theme not found: " + name);
            return null;
        }
        public static void RegisterTheme(C1Theme theme) { if (theme != null) Registered[theme.Name] = theme; }

        /// <summary>Gives a theme to a control and to all controls inside it.</summary>
        public static void ApplyThemeToControlTree(Control control, C1Theme theme)
        {
            if (control == null || theme == null) return;
            Apply(control, theme);
            foreach (Control c in control.Controls) ApplyThemeToControlTree(c, theme);
        }
        private static void Apply(object target, C1Theme theme)
        {
            Applied.Remove(target);
            Applied.Add(target, theme.Name);
            var c = target as Control;
            if (c == null) return;
            if (c is Form || c is C1.Win.Ribbon.C1Ribbon || c is C1.Win.C1SplitContainer.C1SplitContainer || c is C1.Win.C1SplitContainer.C1SplitterPanel || c is C1.Win.C1InputPanel.C1InputPanel)
            {
                c.BackColor = c is C1.Win.C1InputPanel.C1InputPanel ? ControlPaint.Light(theme.BackColor, 0.5f) : theme.BackColor;
                c.ForeColor = theme.ForeColor;
            }
            if (c is C1.Win.C1SplitContainer.C1SplitterPanel p) p.HeaderBackColor = theme.HeaderColor;
            if (c is C1.Win.C1SplitContainer.C1SplitContainer sc) { sc.SplitterColor = theme.HeaderColor; sc.HeaderForeColor = theme.ForeColor; }
        }
        /// <summary>The name of the theme a control was given (Nothing if none).</summary>
        public string GetTheme(Control control) { string n; return control != null && Applied.TryGetValue(control, out n) ? n : null; }
        public string GetTheme(Component component) { string n; return component != null && Applied.TryGetValue(component, out n) ? n : null; }
        /// <summary>Gives a registered theme to a control (the designer's "(default)" leaves the control as it is).</summary>
        public void SetTheme(Control control, string themeName)
        {
            var t = GetThemeByName(themeName, false);
            if (control == null) return;
            if (t == null || string.Equals(themeName, "(default)", StringComparison.OrdinalIgnoreCase)) { Applied.Remove(control); if (themeName != null) Applied.Add(control, themeName); return; }
            Apply(control, t);
        }
        public void SetTheme(Component component, string themeName)
        {
            if (component is Control c) { SetTheme(c, themeName); return; }
            if (component == null) return;
            Applied.Remove(component);
            if (themeName != null) Applied.Add(component, themeName);
        }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
