// Stand-in for ComponentOne C1Command (not served by any registry): commands with their holder, links and a
// tool bar that shows them as buttons, a docking tab control with pages and a navigation bar with panels;
// written from the callers in 008 and 009.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1Command
{
    /// <summary>
    /// Imitates ComponentOne command classes with WinForms controls. A command raises an internal
    /// change event, and a tool bar built on ToolStrip uses it to resync that command's button;
    /// clicking the button calls PerformClick, which fires Click only while the command is enabled.
    /// The link collection raises Changed on insert, remove and clear, and when a link's command or
    /// look changes, so the tool bar rebuilds every button in SortOrder. The docking tab adds its
    /// pages as filled child controls, shows only the selected page and redraws a strip of flat
    /// buttons as tabs. The navigation bar fills itself with its panels, shows the selected one and
    /// builds the panel buttons, ordered by ID, on EndInit.
    /// </summary>
    public enum TabStyleEnum { Default, Classic, Office2003, Office2007, Office2010, Rounded, Sloping, WindowsXP }
    public enum TabSizeModeEnum { Normal, Fit, FillToEnd, Fixed }
    public enum VisualStyle { Custom, System, Classic, Office2007Blue, Office2007Black, Office2007Silver, Office2010Blue, Office2010Black, Office2010Silver, Windows7 }
    [Flags] public enum ButtonLookFlags { Default = 0, Text = 1, Image = 2, TextAndImage = 3 }

    /// <summary>An action with a text and an image that tool bars show as a button.</summary>
    public class C1Command : Component
    {
        private bool _pressed, _enabled = true;
        private string _text = "";
        public C1Command() { }
        public string Name { get; set; } = "";
        public string Text { get { return _text; } set { _text = value ?? ""; OnChanged(); } }
        public string Category { get; set; } = "";
        public string ShortcutText { get; set; } = "";
        public string ToolTipText { get; set; } = "";
        public bool Virgin { get; set; }
        public Image Image { get; set; }
        /// <summary>An image or icon shown for the command.</summary>
        public object Icon { get; set; }
        public object UserData { get; set; }
        public bool Enabled { get { return _enabled; } set { _enabled = value; OnChanged(); } }
        public bool Pressed { get { return _pressed; } set { _pressed = value; OnChanged(); } }
        internal Image ShownImage { get { return Image ?? (Icon as Image) ?? (Icon as Icon)?.ToBitmap(); } }
        internal event EventHandler Changed;
        private void OnChanged() { Changed?.Invoke(this, EventArgs.Empty); }
        public event EventHandler Click;
        public void PerformClick() { if (_enabled) Click?.Invoke(this, EventArgs.Empty); }
    }

    public class C1Commands : Collection<C1Command> { }

    /// <summary>Holds the commands of a form.</summary>
    public class C1CommandHolder : Component, ISupportInitialize
    {
        public C1CommandHolder() { }
        public C1CommandHolder(IContainer container) { container?.Add(this); }
        public C1Commands Commands { get; } = new C1Commands();
        public Control Owner { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A command as it appears on a tool bar.</summary>
    public class C1CommandLink : Component
    {
        public C1CommandLink() { }
        public C1CommandLink(C1Command command) { Command = command; }
        private C1Command _command;
        private ButtonLookFlags _look;
        public C1Command Command { get { return _command; } set { _command = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public ButtonLookFlags ButtonLook { get { return _look; } set { _look = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public int SortOrder { get; set; }
        public string ToolTipText { get; set; } = "";
        public string Text { get; set; }
        internal event EventHandler Changed;
    }

    public class C1CommandLinks : Collection<C1CommandLink>
    {
        internal event EventHandler Changed;
        protected override void InsertItem(int index, C1CommandLink item) { base.InsertItem(index, item); item.Changed += (s, e) => Changed?.Invoke(this, EventArgs.Empty); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(this, EventArgs.Empty); }
        public void AddRange(C1CommandLink[] links) { foreach (var l in links) Add(l); }
    }

    /// <summary>A tool bar that shows its command links as buttons and runs the command on click.</summary>
    public class C1ToolBar : ToolStrip
    {
        public C1ToolBar()
        {
            CommandLinks = new C1CommandLinks();
            CommandLinks.Changed += (s, e) => Rebuild();
            GripStyle = ToolStripGripStyle.Hidden;
        }
        public C1CommandLinks CommandLinks { get; }
        public C1CommandHolder CommandHolder { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public VisualStyle VisualStyleBase { get; set; }
        private readonly List<Tuple<C1Command, EventHandler>> _hooks = new List<Tuple<C1Command, EventHandler>>();
        private void Rebuild()
        {
            foreach (var h in _hooks) h.Item1.Changed -= h.Item2;
            _hooks.Clear();
            Items.Clear();
            foreach (var link in CommandLinks.OrderBy(l => l.SortOrder))
            {
                var cmd = link.Command;
                if (cmd == null) continue;
                var b = new ToolStripButton { Tag = cmd };
                Action sync = () =>
                {
                    var look = link.ButtonLook == ButtonLookFlags.Default ? ButtonLookFlags.TextAndImage : link.ButtonLook;
                    b.Text = (look & ButtonLookFlags.Text) != 0 ? link.Text ?? cmd.Text : "";
                    b.Image = (look & ButtonLookFlags.Image) != 0 ? cmd.ShownImage : null;
                    b.DisplayStyle = b.Image != null && b.Text.Length > 0 ? ToolStripItemDisplayStyle.ImageAndText : b.Image != null ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.Text;
                    b.ToolTipText = string.IsNullOrEmpty(link.ToolTipText) ? cmd.ToolTipText : link.ToolTipText;
                    b.Enabled = cmd.Enabled; b.Checked = cmd.Pressed;
                };
                sync();
                EventHandler hook = (s, e) => sync();
                cmd.Changed += hook;
                _hooks.Add(Tuple.Create(cmd, hook));
                b.Click += (s, e) => cmd.PerformClick();
                Items.Add(b);
            }
        }
    }

    public class C1DockingTabPage : Panel
    {
        public C1DockingTabPage() { }
        public string TabText { get { return Text; } set { Text = value; } }
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); (Parent as C1DockingTab)?.RebuildTabs(); }
    }

    public class C1DockingTabPageCollection : Collection<C1DockingTabPage>
    {
        private readonly C1DockingTab _owner;
        internal C1DockingTabPageCollection(C1DockingTab owner) { _owner = owner; }
        protected override void InsertItem(int index, C1DockingTabPage item) { base.InsertItem(index, item); _owner.PageAdded(item); }
        protected override void RemoveItem(int index) { var p = this[index]; base.RemoveItem(index); _owner.PageRemoved(p); }
        protected override void ClearItems() { var all = this.ToList(); base.ClearItems(); foreach (var p in all) _owner.PageRemoved(p); }
    }

    /// <summary>A tab control: a strip of tabs above the selected page.</summary>
    public class C1DockingTab : Control, ISupportInitialize
    {
        private int _selected = -1;
        private readonly FlowLayoutPanel _strip;
        public C1DockingTab()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            TabPages = new C1DockingTabPageCollection(this);
            _strip = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 26, WrapContents = false, BackColor = SystemColors.Control };
            Controls.Add(_strip);
        }
        public C1DockingTabPageCollection TabPages { get; }
        public BorderStyle BorderStyle { get; set; }
        /// <summary>
        /// HotTrack, TabStyle, VisualStyle and the other appearance settings here are only stored
        /// and change nothing on screen in this stub, unlike the library control, where they set
        /// how the tabs are drawn.
        /// </summary>
        public bool HotTrack { get; set; }
        public bool SelectedTabBold { get; set; }
        public bool ShowCaption { get; set; }
        public bool ShowTabs { get { return _strip.Visible; } set { _strip.Visible = value; } }
        public bool TabsCanFocus { get; set; }
        public bool TabsShowFocusCues { get; set; }
        public int TabsSpacing { get; set; }
        public TabSizeModeEnum TabSizeMode { get; set; }
        public TabStyleEnum TabStyle { get; set; }
        public VisualStyle VisualStyle { get; set; }
        public event EventHandler SelectedTabChanged;
        public event EventHandler TabClick;

        public int SelectedIndex
        {
            get { return _selected < TabPages.Count ? _selected : -1; }
            set
            {
                if (value < -1 || value >= TabPages.Count) throw new ArgumentOutOfRangeException(nameof(value));
                if (value == _selected) return;
                _selected = value;
                for (int i = 0; i < TabPages.Count; i++) TabPages[i].Visible = i == value;
                RebuildTabs();
                SelectedTabChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public C1DockingTabPage SelectedTab { get { return SelectedIndex >= 0 ? TabPages[SelectedIndex] : null; } set { SelectedIndex = TabPages.IndexOf(value); } }

        public void BeginInit() { }
        public void EndInit() { RebuildTabs(); }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is C1DockingTabPage p && !TabPages.Contains(p)) TabPages.Add(p);
        }
        internal void PageAdded(C1DockingTabPage p)
        {
            p.Dock = DockStyle.Fill;
            if (p.Parent != this) Controls.Add(p);
            p.BringToFront();
            if (_selected < 0) SelectedIndex = 0; else p.Visible = TabPages.IndexOf(p) == _selected;
            RebuildTabs();
        }
        internal void PageRemoved(C1DockingTabPage p)
        {
            Controls.Remove(p);
            if (_selected >= TabPages.Count) { _selected = -1; if (TabPages.Count > 0) SelectedIndex = TabPages.Count - 1; }
            RebuildTabs();
        }
        internal void RebuildTabs()
        {
            foreach (Control c in _strip.Controls.Cast<Control>().ToList()) c.Dispose();
            for (int i = 0; i < TabPages.Count; i++)
            {
                int index = i;
                var b = new Button { Text = TabPages[i].Text, AutoSize = true, FlatStyle = FlatStyle.Flat, Margin = new Padding(0, 2, TabsSpacing, 0) };
                b.FlatAppearance.BorderSize = i == _selected ? 1 : 0;
                if (i == _selected) { b.BackColor = SystemColors.Window; if (SelectedTabBold) b.Font = new Font(Font, FontStyle.Bold); }
                b.Click += (s, e) => { SelectedIndex = index; TabClick?.Invoke(this, EventArgs.Empty); };
                _strip.Controls.Add(b);
            }
        }
    }

    public class C1NavBarFont
    {
        public Font Font { get; set; }
        public int Height { get; set; }
        public int Indent { get; set; }
    }
    public class C1NavBarHeaderStyle { public C1NavBarFont Header { get; } = new C1NavBarFont(); }
    public class C1NavBarStyle
    {
        public C1NavBarFont Button { get; } = new C1NavBarFont();
        public C1NavBarFont Grip { get; } = new C1NavBarFont();
        public C1NavBarHeaderStyle Panel { get; } = new C1NavBarHeaderStyle();
        public C1NavBarHeaderStyle Section { get; } = new C1NavBarHeaderStyle();
    }

    /// <summary>The button that opens a navigation bar panel.</summary>
    public class C1NavBarButton
    {
        public string Text { get; set; } = "";
        public string PanelHeader { get; set; } = "";
        public Image Image { get; set; }
        public Image SmallImage { get; set; }
        public Color ImageTransparentColor { get; set; }
    }

    public class C1NavBarPanel : Panel
    {
        public C1NavBarPanel() { }
        public C1NavBarButton Button { get; } = new C1NavBarButton();
        public int ID { get; set; }
    }

    /// <summary>A navigation bar: the selected panel above a column of panel buttons.</summary>
    public class C1NavBar : Control, ISupportInitialize
    {
        private readonly FlowLayoutPanel _buttons;
        private C1NavBarPanel _selected;
        public C1NavBar()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            _buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, FlowDirection = FlowDirection.TopDown, WrapContents = false };
            Controls.Add(_buttons);
        }
        /// <summary>
        /// Collapsed is only stored in this stub, unlike the library navigation bar, where setting
        /// it collapses the bar.
        /// </summary>
        public bool Collapsed { get; set; }
        public bool ShowOptionsMenu { get; set; }
        public int StripHeight { get; set; }
        public C1NavBarStyle Style { get; } = new C1NavBarStyle();
        public C1NavBarPanel SelectedPanel
        {
            get { return _selected; }
            set { _selected = value; foreach (var p in Controls.OfType<C1NavBarPanel>()) p.Visible = p == value; }
        }
        public void BeginInit() { }
        public void EndInit() { Rebuild(); }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is C1NavBarPanel p) { p.Dock = DockStyle.Fill; p.BringToFront(); if (_selected == null) SelectedPanel = p; else p.Visible = false; }
        }
        private void Rebuild()
        {
            foreach (Control c in _buttons.Controls.Cast<Control>().ToList()) c.Dispose();
            foreach (var p in Controls.OfType<C1NavBarPanel>().OrderBy(x => x.ID))
            {
                var panel = p;
                var b = new Button { Text = p.Button.Text, Image = p.Button.SmallImage ?? p.Button.Image, ImageAlign = ContentAlignment.MiddleLeft, TextImageRelation = TextImageRelation.ImageBeforeText, Width = Math.Max(100, Width - 6), Height = Style.Button.Height > 0 ? Style.Button.Height : 28 };
                if (Style.Button.Font != null) b.Font = Style.Button.Font;
                b.Click += (s, e) => SelectedPanel = panel;
                _buttons.Controls.Add(b);
            }
        }
    }
}
