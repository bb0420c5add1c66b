// Stand-in for ComponentOne C1SplitContainer (not served by any registry): a container that docks its
// panels one after the other (left, right, top, bottom, fill), draws movable splitters between them, shows
// panel headers and collapses, hides and shows panels; written from the callers in 008, 009 and 025.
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

namespace C1.Win.C1SplitContainer
{
    /// <summary>Numbered as System.Windows.Forms.DockStyle.</summary>
    public enum PanelDockStyle { None, Top, Bottom, Left, Right, Fill }
    public enum PanelTextAlign { Left, Center, Right }
    public enum ToolTipGradient { None, Vertical, Horizontal, Office2007, SkyBlue, Highlight, False = None }
    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Black, Office2007Silver, Office2010Blue, Office2010Black, Office2010Silver, Windows7 }

    public class C1SplitterPanelCollection : Collection<C1SplitterPanel>
    {
        private readonly C1SplitContainer _owner;
        internal C1SplitterPanelCollection(C1SplitContainer owner) { _owner = owner; }
        protected override void InsertItem(int index, C1SplitterPanel item) { base.InsertItem(index, item); _owner.Attach(item); }
        protected override void SetItem(int index, C1SplitterPanel item) { _owner.Detach(this[index]); base.SetItem(index, item); _owner.Attach(item); }
        protected override void RemoveItem(int index) { var p = this[index]; base.RemoveItem(index); _owner.Detach(p); }
        protected override void ClearItems() { var all = this.ToList(); base.ClearItems(); foreach (var p in all) _owner.Detach(p); }
    }

    /// <summary>A panel of a split container; its header (when it has a text) shows above its controls.</summary>
    public class C1SplitterPanel : Panel
    {
        private PanelDockStyle _dock = PanelDockStyle.Left;
        private bool _collapsed;
        private double _ratio;
        private Color _headerBack = Color.Empty, _headerFore = Color.Empty;
        internal C1SplitContainer Owner;

        public C1SplitterPanel() { SetStyle(ControlStyles.ResizeRedraw, true); }

        public new PanelDockStyle Dock { get { return _dock; } set { _dock = value; Owner?.ArrangePanels(); } }
        public bool Collapsible { get; set; }
        public bool Collapsed { get { return _collapsed; } set { if (_collapsed != value) { _collapsed = value; Owner?.ArrangePanels(); } } }
        /// <summary>
        /// This stub never reads this flag; a panel keeps a share of the space on resize only when
        /// SizeRatio is above zero. In the library, this flag makes the panel keep its size
        /// relative to the container when the container is resized.
        /// </summary>
        public bool KeepRelativeSize { get; set; }
        public bool Resizable { get; set; } = true;
        /// <summary>
        /// This stub never reads this flag and resizes the panel on every mouse move of a drag. In
        /// the library, when the flag is false the panel keeps its size until the splitter is
        /// released.
        /// </summary>
        public bool ResizeWhileDragging { get; set; }
        public bool ShowCloseButton { get; set; }
        public int MinWidth { get; set; }
        public int MinHeight { get; set; }
        /// <summary>The share of the space left for this panel, in percent (0: keep the set size).</summary>
        public double SizeRatio { get { return _ratio; } set { _ratio = value; Owner?.ArrangePanels(); } }
        public Color HeaderBackColor { get { return _headerBack.IsEmpty ? Color.FromArgb(220, 226, 235) : _headerBack; } set { _headerBack = value; Invalidate(); } }
        public Color HeaderForeColor { get { return _headerFore.IsEmpty ? Owner?.HeaderForeColor ?? SystemColors.ControlText : _headerFore; } set { _headerFore = value; Invalidate(); } }
        public PanelTextAlign HeaderTextAlign { get; set; }

        public event EventHandler HeaderClick;
        public event EventHandler CloseButtonClick;

        /// <summary>The size set by the program or the designer (the container's own placing does not change it).</summary>
        internal int WantWidth = -1, WantHeight = -1;
        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            if (Owner == null || !Owner.Arranging)
            {
                if ((specified & BoundsSpecified.Width) != 0) WantWidth = width;
                if ((specified & BoundsSpecified.Height) != 0) WantHeight = height;
            }
            base.SetBoundsCore(x, y, width, height, specified);
            if (Owner != null && !Owner.Arranging && (specified & BoundsSpecified.Size) != 0) Owner.ArrangePanels();
        }

        internal int HeaderHeight { get { return string.IsNullOrEmpty(Text) && !ShowCloseButton ? 0 : Owner?.HeaderHeight ?? 24; } }
        private Rectangle CloseBox { get { int h = HeaderHeight; return new Rectangle(Width - h + 4, 4, Math.Max(0, h - 8), Math.Max(0, h - 8)); } }

        public override Rectangle DisplayRectangle
        {
            get
            {
                var r = base.DisplayRectangle;
                int h = HeaderHeight;
                return new Rectangle(r.X, r.Y + h, r.Width, Math.Max(0, r.Height - h));
            }
        }
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); PerformLayout(); Invalidate(); }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int h = HeaderHeight;
            if (h <= 0) return;
            var rc = new Rectangle(0, 0, Width, h);
            using (var b = new SolidBrush(HeaderBackColor)) e.Graphics.FillRectangle(b, rc);
            if (Owner != null) e.Graphics.TextRenderingHint = Owner.TextRenderingHint;
            var flags = TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix |
                (HeaderTextAlign == PanelTextAlign.Center ? TextFormatFlags.HorizontalCenter : HeaderTextAlign == PanelTextAlign.Right ? TextFormatFlags.Right : TextFormatFlags.Left);
            var textRc = new Rectangle(4, 0, Width - 8 - (ShowCloseButton ? h : 0), h);
            TextRenderer.DrawText(e.Graphics, Text, Font, textRc, HeaderForeColor, flags);
            using (var p = new Pen(Owner?.FixedLineColor ?? SystemColors.ControlDark, Math.Max(1, Owner?.HeaderLineWidth ?? 1))) e.Graphics.DrawLine(p, 0, h - 1, Width, h - 1);
            if (ShowCloseButton)
            {
                var cb = CloseBox;
                using (var p = new Pen(HeaderForeColor, 1.5f)) { e.Graphics.DrawLine(p, cb.Left, cb.Top, cb.Right, cb.Bottom); e.Graphics.DrawLine(p, cb.Right, cb.Top, cb.Left, cb.Bottom); }
            }
        }
        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Y >= HeaderHeight) return;
            if (ShowCloseButton && CloseBox.Contains(e.Location)) { CloseButtonClick?.Invoke(this, EventArgs.Empty); return; }
            HeaderClick?.Invoke(this, EventArgs.Empty);
            if (Collapsible) Collapsed = !Collapsed;
        }
        /// <summary>The panel's own Visible setting (Control.Visible is also False while the container is hidden).</summary>
        internal bool Shown = true;
        protected override void SetVisibleCore(bool value) { bool changed = Shown != value; Shown = value; base.SetVisibleCore(value); if (changed) Owner?.ArrangePanels(); }
    }

    /// <summary>The container: docks the panels in their order and puts a splitter after each docked panel.</summary>
    public class C1SplitContainer : Control, ISupportInitialize
    {
        private bool _initializing, _arranging;
        internal bool Arranging { get { return _arranging; } }
        private int _splitterWidth = 4, _headerHeight = 24;
        private readonly List<Tuple<Rectangle, C1SplitterPanel, int>> _splitters = new List<Tuple<Rectangle, C1SplitterPanel, int>>();
        private Tuple<Rectangle, C1SplitterPanel, int> _drag;
        private Point _dragStart;
        private int _dragSize;

        public C1SplitContainer()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            Panels = new C1SplitterPanelCollection(this);
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
        }

        public C1SplitterPanelCollection Panels { get; }
        public AutoSizeElement AutoSizeElement { get; set; }
        public Color BorderColor { get; set; } = SystemColors.ControlDark;
        public Color CollapsingAreaColor { get; set; } = SystemColors.Control;
        public Color CollapsingCueColor { get; set; } = SystemColors.ControlDarkDark;
        public Color FixedLineColor { get; set; } = SystemColors.ControlDark;
        public Color HeaderForeColor { get; set; } = SystemColors.ControlText;
        public int HeaderHeight { get { return _headerHeight; } set { _headerHeight = value; ArrangePanels(); foreach (var p in Panels) p.Invalidate(); } }
        public int HeaderLineWidth { get; set; } = 1;
        public Color SplitterColor { get; set; } = SystemColors.Control;
        public Color SplitterMovingColor { get; set; } = SystemColors.ControlDark;
        public int SplitterWidth { get { return _splitterWidth; } set { _splitterWidth = Math.Max(0, value); ArrangePanels(); } }
        public TextRenderingHint TextRenderingHint { get; set; }
        public ToolTipGradient ToolTipGradient { get; set; }
        public bool UseParentVisualStyle { get; set; } = true;
        /// <summary>
        /// This stub only stores the style. The splitters, headers and collapse cues are drawn in
        /// the colours set on this control, whatever style is chosen. The library's control
        /// repaints itself in the colours of the chosen style.
        /// </summary>
        public VisualStyle VisualStyle { get; set; }

        public event SplitterCancelEventHandler SplitterMoving;

        public void BeginInit() { _initializing = true; SuspendLayout(); }
        public void EndInit() { _initializing = false; ResumeLayout(false); ArrangePanels(); }

        internal void Attach(C1SplitterPanel p)
        {
            p.Owner = this;
            ((Control)p).Dock = DockStyle.None;
            if (p.Parent != this) Controls.Add(p);
            ArrangePanels();
        }
        internal void Detach(C1SplitterPanel p)
        {
            if (p.Owner == this) p.Owner = null;
            Controls.Remove(p);
            ArrangePanels();
        }
        protected override void OnResize(EventArgs e) { base.OnResize(e); ArrangePanels(); }
        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); ArrangePanels(); }

        /// <summary>Gives every shown panel its place: docked panels take their size (or their share) from
        /// the space still free, None panels share its height equally, one below the other, Fill (or the last
        /// panel) takes the rest.</summary>
        internal void ArrangePanels()
        {
            if (_initializing || _arranging) return;
            _arranging = true;
            try
            {
                _splitters.Clear();
                var rect = ClientRectangle;
                var shown = Panels.Where(p => p.Shown).ToList();
                for (int i = 0; i < shown.Count; i++)
                {
                    var p = shown[i];
                    if (p.Dock == PanelDockStyle.None) { p.Bounds = new Rectangle(rect.X, rect.Y, rect.Width, rect.Height / shown.Skip(i).Count(q => q.Dock == PanelDockStyle.None)); rect = Rectangle.FromLTRB(rect.Left, p.Bottom, rect.Right, rect.Bottom); continue; }
                    bool last = i == shown.Count - 1 || shown.Skip(i + 1).All(q => q.Dock == PanelDockStyle.Fill || q.Dock == PanelDockStyle.None) && p.Dock == PanelDockStyle.Fill;
                    if (p.Dock == PanelDockStyle.Fill || i == shown.Count - 1)
                    {
                        p.Bounds = rect;
                        if (last) break;
                        continue;
                    }
                    bool horizontal = p.Dock == PanelDockStyle.Left || p.Dock == PanelDockStyle.Right;
                    int avail = horizontal ? rect.Width : rect.Height;
                    int size = p.SizeRatio > 0 ? (int)Math.Round(avail * p.SizeRatio / 100.0) : horizontal ? (p.WantWidth >= 0 ? p.WantWidth : p.Width) : (p.WantHeight >= 0 ? p.WantHeight : p.Height);
                    size = Math.Max(size, horizontal ? p.MinWidth : p.MinHeight);
                    if (p.Collapsed) size = horizontal ? 0 : p.HeaderHeight;
                    int sw = shown.Count > 1 ? _splitterWidth : 0;
                    size = Math.Max(0, Math.Min(size, avail - sw));
                    Rectangle pr, sr;
                    switch (p.Dock)
                    {
                        case PanelDockStyle.Left: pr = new Rectangle(rect.X, rect.Y, size, rect.Height); sr = new Rectangle(rect.X + size, rect.Y, sw, rect.Height); rect = Rectangle.FromLTRB(sr.Right, rect.Top, rect.Right, rect.Bottom); break;
                        case PanelDockStyle.Right: pr = new Rectangle(rect.Right - size, rect.Y, size, rect.Height); sr = new Rectangle(pr.X - sw, rect.Y, sw, rect.Height); rect = Rectangle.FromLTRB(rect.Left, rect.Top, sr.Left, rect.Bottom); break;
                        case PanelDockStyle.Top: pr = new Rectangle(rect.X, rect.Y, rect.Width, size); sr = new Rectangle(rect.X, rect.Y + size, rect.Width, sw); rect = Rectangle.FromLTRB(rect.Left, sr.Bottom, rect.Right, rect.Bottom); break;
                        default: pr = new Rectangle(rect.X, rect.Bottom - size, rect.Width, size); sr = new Rectangle(rect.X, pr.Y - sw, rect.Width, sw); rect = Rectangle.FromLTRB(rect.Left, rect.Top, rect.Right, sr.Top); break;
                    }
                    p.Bounds = pr;
                    if (sw > 0) _splitters.Add(Tuple.Create(sr, p, avail));
                }
            }
            finally { _arranging = false; }
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (var s in _splitters)
            {
                using (var b = new SolidBrush(s == _drag ? SplitterMovingColor : SplitterColor)) e.Graphics.FillRectangle(b, s.Item1);
                if (s.Item2.Collapsible)
                {
                    var r = s.Item1;
                    var cue = r.Width < r.Height ? new Rectangle(r.X, r.Y + r.Height / 2 - 15, r.Width, 30) : new Rectangle(r.X + r.Width / 2 - 15, r.Y, 30, r.Height);
                    using (var b = new SolidBrush(CollapsingCueColor)) e.Graphics.FillRectangle(b, cue);
                }
            }
        }

        private Tuple<Rectangle, C1SplitterPanel, int> SplitterAt(Point p) { return _splitters.FirstOrDefault(s => s.Item1.Contains(p)); }
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (_drag != null && e.Button == MouseButtons.Left)
            {
                var p = _drag.Item2;
                bool horizontal = p.Dock == PanelDockStyle.Left || p.Dock == PanelDockStyle.Right;
                int delta = horizontal ? e.X - _dragStart.X : e.Y - _dragStart.Y;
                if (p.Dock == PanelDockStyle.Right || p.Dock == PanelDockStyle.Bottom) delta = -delta;
                int size = Math.Max(horizontal ? p.MinWidth : p.MinHeight, _dragSize + delta);
                var args = new SplitterCancelEventArgs(e.X, e.Y, _drag.Item1.X, _drag.Item1.Y);
                SplitterMoving?.Invoke(this, args);
                if (args.Cancel) return;
                if (p.SizeRatio > 0) p.SizeRatio = Math.Max(0.1, 100.0 * size / Math.Max(1, _drag.Item3));
                else { if (horizontal) p.Width = size; else p.Height = size; ArrangePanels(); }
                return;
            }
            var s = SplitterAt(e.Location);
            Cursor = s != null && s.Item2.Resizable ? (s.Item1.Width < s.Item1.Height ? Cursors.VSplit : Cursors.HSplit) : Cursors.Default;
        }
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            var s = SplitterAt(e.Location);
            if (s == null) return;
            var r = s.Item1;
            var cue = r.Width < r.Height ? new Rectangle(r.X, r.Y + r.Height / 2 - 15, r.Width, 30) : new Rectangle(r.X + r.Width / 2 - 15, r.Y, 30, r.Height);
            if (s.Item2.Collapsible && cue.Contains(e.Location)) { s.Item2.Collapsed = !s.Item2.Collapsed; return; }
            if (!s.Item2.Resizable || s.Item2.Collapsed) return;
            _drag = s; _dragStart = e.Location;
            bool horizontal = s.Item2.Dock == PanelDockStyle.Left || s.Item2.Dock == PanelDockStyle.Right;
            _dragSize = horizontal ? s.Item2.Width : s.Item2.Height;
            Invalidate();
        }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); if (_drag != null) { _drag = null; ArrangePanels(); } }
    }
}
