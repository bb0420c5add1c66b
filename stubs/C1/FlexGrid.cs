// Stand-in for ComponentOne C1FlexGrid (not served by any registry): a grid control that holds rows, columns,
// cell data, user data, images, styles, merged ranges and an outline tree, draws them, lets the user select
// and edit cells and raises RowColChange, SelChange, CellChanged, MouseEnterCell, Click and DoubleClick;
// written from the callers in 008, 009 and 025.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Security;
using System.Text;
using System.Windows.Forms;
using System.Xml.Linq;

namespace C1.Win.C1FlexGrid
{
    /// <summary>
    /// Cell values are kept in per-row dictionaries keyed by Column, or are read and written
    /// through property descriptors of a bound item. Writes through the grid indexer raise
    /// CellChanged and repaint. Styles fall back to a parent style for unset values, and drawing
    /// uses a clone from GetCellStyleDisplay with column and row alignments laid on top. Row and
    /// column positions are recomputed on every call by summing visible sizes, and the AutoScroll
    /// area is sized from the same sums. Selection changes made through SetSelection clamp the
    /// indexes and raise RowColChange before SelChange. Many designer properties are only stored
    /// here and change nothing, unlike the library.
    /// </summary>
    public enum AllowDraggingEnum { None, Columns, Rows, Both }
    public enum AllowFreezingEnum { None, Columns, Rows, Both }
    public enum AllowMergingEnum { None, Free, RestrictRows, RestrictCols, RestrictAll, Fixed, Spill, Nodes, Custom }
    public enum AllowResizingEnum { None, Columns, Rows, Both, ColumnsUniform, RowsUniform, BothUniform }
    public enum AllowSortingEnum { None, SingleColumn, MultiColumn, Custom }
    public enum ClipboardCopyModeEnum { None, DataOnly, DataAndColumnHeaders, DataAndRowHeaders, DataAndAllHeaders }
    public enum HighLightEnum { Never, Always, WithFocus }
    public enum SelectionModeEnum { Default, Cell, CellRange, Row, RowRange, Column, ColumnRange, ListBox, MultiRange }
    public enum ShowButtonsEnum { WhenEditing, WithFocus, Always }
    public enum ShowThemedHeadersEnum { None, Rows, Columns, Both }
    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black }
    public enum TextAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, GeneralTop, GeneralCenter, GeneralBottom }
    public enum BorderStyleEnum { None, Flat, Double, Raised, Inset, Groove, Fillet, Dotted }
    public enum BorderDirEnum { Both, Horizontal, Vertical }
    public enum DisplayEnum { TextOnly, ImageOnly, Overlay, Stack, None }
    [Flags] public enum ClearFlags { Content = 1, Style = 2, UserData = 4, All = 7 }
    [Flags] public enum FileFlags { None = 0, IncludeFixedCells = 1, ExcludeEmptyRows = 2, SelectedRowsOnly = 4, AsDisplayed = 8, VisibleOnly = 16, LoadMergedRanges = 32, SaveMergedRanges = 64, OpenXml = 256, NoFreezing = 512 }
    [Flags] public enum XmlOptions { None = 0, Styles = 1, Ranges = 2, Tree = 4, Images = 8, All = 15 }

    public class RowColEventArgs : EventArgs
    {
        public RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
        public bool Cancel { get; set; }
    }
    public delegate void RowColEventHandler(object sender, RowColEventArgs e);

    public class CellBorder
    {
        public Color Color { get; set; } = Color.FromArgb(218, 220, 221);
        public BorderDirEnum Direction { get; set; }
        public BorderStyleEnum Style { get; set; } = BorderStyleEnum.Flat;
        public int Width { get; set; } = 1;
    }

    /// <summary>How cells look. Unset values come from the style this one is based on.</summary>
    public class CellStyle
    {
        internal CellStyle Parent;
        private Color? _back, _fore;
        private Font _font;
        private TextAlignEnum? _align, _imageAlign;
        private bool? _wrap;
        private StringTrimming? _trim;
        private DisplayEnum? _display;
        private Padding? _margins;
        private CellBorder _border;
        internal C1FlexGrid Grid;

        public CellStyle() { }
        internal CellStyle(string name, CellStyle parent, C1FlexGrid grid) { Name = name; Parent = parent; Grid = grid; }
        public string Name { get; internal set; }
        public Color BackColor { get { return _back ?? Parent?.BackColor ?? SystemColors.Window; } set { _back = value; Grid?.Invalidate(); } }
        public Color ForeColor { get { return _fore ?? Parent?.ForeColor ?? SystemColors.WindowText; } set { _fore = value; Grid?.Invalidate(); } }
        public Font Font { get { return _font ?? Parent?.Font ?? Grid?.Font ?? Control.DefaultFont; } set { _font = value; Grid?.Invalidate(); } }
        public TextAlignEnum TextAlign { get { return _align ?? Parent?.TextAlign ?? TextAlignEnum.GeneralCenter; } set { _align = value; Grid?.Invalidate(); } }
        public TextAlignEnum ImageAlign { get { return _imageAlign ?? Parent?.ImageAlign ?? TextAlignEnum.LeftCenter; } set { _imageAlign = value; Grid?.Invalidate(); } }
        public bool WordWrap { get { return _wrap ?? Parent?.WordWrap ?? false; } set { _wrap = value; Grid?.Invalidate(); } }
        public StringTrimming Trimming { get { return _trim ?? Parent?.Trimming ?? StringTrimming.None; } set { _trim = value; Grid?.Invalidate(); } }
        public DisplayEnum Display { get { return _display ?? Parent?.Display ?? DisplayEnum.Stack; } set { _display = value; Grid?.Invalidate(); } }
        public Padding Margins { get { return _margins ?? Parent?.Margins ?? new Padding(2, 1, 2, 1); } set { _margins = value; } }
        public CellBorder Border { get { return _border ?? (_border = Parent != null ? Copy(Parent.Border) : new CellBorder()); } }
        private static CellBorder Copy(CellBorder b) { return new CellBorder { Color = b.Color, Direction = b.Direction, Style = b.Style, Width = b.Width }; }

        /// <summary>Writes the set values as "Key:value;" pairs.</summary>
        public string BuildString()
        {
            var sb = new StringBuilder();
            var cc = new ColorConverter();
            if (_back.HasValue) sb.Append("BackColor:").Append(cc.ConvertToInvariantString(_back.Value)).Append(';');
            if (_fore.HasValue) sb.Append("ForeColor:").Append(cc.ConvertToInvariantString(_fore.Value)).Append(';');
            if (_font != null) sb.Append("Font:").Append(new FontConverter().ConvertToInvariantString(_font)).Append(';');
            if (_align.HasValue) sb.Append("TextAlign:").Append(_align.Value).Append(';');
            if (_imageAlign.HasValue) sb.Append("ImageAlign:").Append(_imageAlign.Value).Append(';');
            if (_wrap.HasValue) sb.Append("WordWrap:").Append(_wrap.Value).Append(';');
            if (_trim.HasValue) sb.Append("Trimming:").Append(_trim.Value).Append(';');
            if (_display.HasValue) sb.Append("Display:").Append(_display.Value).Append(';');
            if (_margins.HasValue) { var m = _margins.Value; sb.Append("Margins:").Append($"{m.Left},{m.Top},{m.Right},{m.Bottom}").Append(';'); }
            if (_border != null) sb.Append("Border:").Append($"{_border.Style},{_border.Width},{cc.ConvertToInvariantString(_border.Color)},{_border.Direction}").Append(';');
            return sb.ToString();
        }
        /// <summary>Reads values written by BuildString.</summary>
        public void ParseString(string s)
        {
            var cc = new ColorConverter();
            foreach (var part in (s ?? "").Split(';'))
            {
                int i = part.IndexOf(':');
                if (i <= 0) continue;
                string k = part.Substring(0, i).Trim(), v = part.Substring(i + 1).Trim();
                switch (k)
                {
                    case "BackColor": _back = (Color)cc.ConvertFromInvariantString(v); break;
                    case "ForeColor": _fore = (Color)cc.ConvertFromInvariantString(v); break;
                    case "Font": _font = (Font)new FontConverter().ConvertFromInvariantString(v); break;
                    case "TextAlign": _align = (TextAlignEnum)Enum.Parse(typeof(TextAlignEnum), v); break;
                    case "ImageAlign": _imageAlign = (TextAlignEnum)Enum.Parse(typeof(TextAlignEnum), v); break;
                    case "WordWrap": _wrap = bool.Parse(v); break;
                    case "Trimming": _trim = (StringTrimming)Enum.Parse(typeof(StringTrimming), v); break;
                    case "Display": _display = (DisplayEnum)Enum.Parse(typeof(DisplayEnum), v); break;
                    case "Margins": { var m = v.Split(',').Select(int.Parse).ToArray(); _margins = new Padding(m[0], m[1], m[2], m[3]); break; }
                    case "Border":
                        {
                            var b = v.Split(',');
                            _border = new CellBorder { Style = (BorderStyleEnum)Enum.Parse(typeof(BorderStyleEnum), b[0]), Width = int.Parse(b[1]), Color = (Color)cc.ConvertFromInvariantString(b[2]), Direction = (BorderDirEnum)Enum.Parse(typeof(BorderDirEnum), b[3]) };
                            break;
                        }
                }
            }
            Grid?.Invalidate();
        }
        /// <summary>A copy of the set values (drawing and queries make these, so it tells the grid nothing).</summary>
        internal CellStyle Clone(CellStyle parent)
        {
            var c = (CellStyle)MemberwiseClone();
            c.Parent = parent;
            if (_border != null) c._border = Copy(_border);
            return c;
        }
        /// <summary>Sets the alignment of a style made for drawing, without redrawing the grid.</summary>
        internal CellStyle Aligned(TextAlignEnum a) { _align = a; return this; }
    }

    public class CellStyleCollection : IEnumerable<CellStyle>
    {
        private readonly Dictionary<string, CellStyle> _styles = new Dictionary<string, CellStyle>(StringComparer.OrdinalIgnoreCase);
        private readonly C1FlexGrid _grid;
        private int _auto;
        internal CellStyleCollection(C1FlexGrid grid)
        {
            _grid = grid;
            Init();
        }
        private void Init()
        {
            _styles.Clear();
            // Only Normal, Fixed, Highlight and EmptyArea are built in here, so the indexer gives
            // null for names such as Alternate, Focus, Editor or Frozen, which the library defines
            // as built-in styles.
            var normal = new CellStyle("Normal", null, _grid);
            _styles["Normal"] = normal;
            _styles["Fixed"] = new CellStyle("Fixed", normal, _grid) { BackColor = SystemColors.Control };
            _styles["Highlight"] = new CellStyle("Highlight", normal, _grid) { BackColor = SystemColors.Highlight, ForeColor = SystemColors.HighlightText };
            _styles["EmptyArea"] = new CellStyle("EmptyArea", normal, _grid) { BackColor = SystemColors.AppWorkspace };
        }
        public CellStyle Normal { get { return _styles["Normal"]; } }
        public CellStyle Fixed { get { return _styles["Fixed"]; } }
        public CellStyle Highlight { get { return _styles["Highlight"]; } }
        public CellStyle EmptyArea { get { return _styles["EmptyArea"]; } }
        public CellStyle this[string name] { get { CellStyle s; return _styles.TryGetValue(name ?? "", out s) ? s : null; } }
        public int Count { get { return _styles.Count; } }
        /// <summary>Adds a style based on Normal (a name of Nothing gets a generated name).</summary>
        public CellStyle Add(string name) { return Add(name, Normal); }
        public CellStyle Add(string name, CellStyle basedOn)
        {
            if (string.IsNullOrEmpty(name)) name = "Style" + (++_auto);
            CellStyle s;
            if (_styles.TryGetValue(name, out s)) return s;
            s = basedOn != null && basedOn != Normal ? basedOn.Clone(basedOn.Parent ?? Normal) : new CellStyle(name, Normal, _grid);
            s.Name = name;
            _styles[name] = s;
            return s;
        }
        public void Clear() { Init(); _grid.Invalidate(); }
        public IEnumerator<CellStyle> GetEnumerator() { return _styles.Values.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>A cell block from (r1, c1) to (r2, c2).</summary>
    /// <summary>A value: a default (or New) range has no grid and is not valid.</summary>
    public struct CellRange
    {
        internal C1FlexGrid Grid;
        internal CellRange(C1FlexGrid grid, int row1, int col1, int row2, int col2) : this() { Grid = grid; r1 = row1; c1 = col1; r2 = row2; c2 = col2; }
        public int r1 { get; set; }
        public int c1 { get; set; }
        public int r2 { get; set; }
        public int c2 { get; set; }
        public int TopRow { get { return Math.Min(r1, r2); } set { if (r1 <= r2) r1 = value; else r2 = value; } }
        public int BottomRow { get { return Math.Max(r1, r2); } set { if (r1 <= r2) r2 = value; else r1 = value; } }
        public int LeftCol { get { return Math.Min(c1, c2); } set { if (c1 <= c2) c1 = value; else c2 = value; } }
        public int RightCol { get { return Math.Max(c1, c2); } set { if (c1 <= c2) c2 = value; else c1 = value; } }
        public bool IsSingleCell { get { return r1 == r2 && c1 == c2; } }
        public bool IsValid { get { return Grid != null && TopRow >= 0 && LeftCol >= 0 && BottomRow < Grid.Rows.Count && RightCol < Grid.Cols.Count; } }
        public bool Contains(int row, int col) { return row >= TopRow && row <= BottomRow && col >= LeftCol && col <= RightCol; }
        public object Data { get { return IsValid ? Grid[TopRow, LeftCol] : null; } set { if (IsValid) for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) Grid[r, c] = value; } }
        public object DataDisplay { get { return IsValid ? Grid.GetDataDisplay(TopRow, LeftCol) : ""; } }
        /// <summary>The style shown by the top left cell.</summary>
        public CellStyle StyleDisplay { get { return IsValid ? Grid.GetCellStyleDisplay(TopRow, LeftCol) : null; } }
        /// <summary>A style of the range's own, made when first asked for and given to all its cells.</summary>
        public CellStyle StyleNew
        {
            get
            {
                if (!IsValid) return null;
                var s = Grid.GetCellStyle(TopRow, LeftCol);
                var me = this;
                bool shared = s != null && Enumerable.Range(TopRow, BottomRow - TopRow + 1).All(r => Enumerable.Range(me.LeftCol, me.RightCol - me.LeftCol + 1).All(c => me.Grid.GetCellStyle(r, c) == s));
                if (!shared || s.Name == null || !s.Name.StartsWith("Range(")) s = Grid.Styles.Add($"Range({TopRow},{LeftCol},{BottomRow},{RightCol})#{Guid.NewGuid():N}", Grid.GetCellStyleDisplay(TopRow, LeftCol));
                for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) Grid.SetCellStyle(r, c, s);
                return s;
            }
        }
        public CellStyle Style
        {
            get { return IsValid ? Grid.GetCellStyle(TopRow, LeftCol) : null; }
            set { if (IsValid) for (int r = TopRow; r <= BottomRow; r++) for (int c = LeftCol; c <= RightCol; c++) Grid.SetCellStyle(r, c, value); }
        }
        public Image Image { get { return IsValid ? Grid.GetCellImage(TopRow, LeftCol) : null; } set { if (IsValid) Grid.SetCellImage(TopRow, LeftCol, value); } }
    }

    public class CellRangeCollection : IEnumerable<CellRange>
    {
        private readonly List<CellRange> _list = new List<CellRange>();
        private readonly C1FlexGrid _grid;
        internal CellRangeCollection(C1FlexGrid grid) { _grid = grid; }
        public int Count { get { return _list.Count; } }
        public CellRange this[int index] { get { return _list[index]; } }
        public int Add(CellRange range) { _list.Add(range); _grid.Invalidate(); return _list.Count - 1; }
        public void Remove(CellRange range) { _list.Remove(range); _grid.Invalidate(); }
        public void Clear() { _list.Clear(); _grid.Invalidate(); }
        internal CellRange? Find(int row, int col) { return _list.Where(r => r.Contains(row, col)).Cast<CellRange?>().LastOrDefault(); }
        public IEnumerator<CellRange> GetEnumerator() { return _list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>What rows and columns share.</summary>
    public abstract class RowCol
    {
        internal C1FlexGrid Grid;
        private bool _visible = true;
        private CellStyle _style;
        private TextAlignEnum? _align, _alignFixed;
        public object UserData { get; set; }
        public bool AllowEditing { get; set; } = true;
        public abstract int Index { get; }
        public bool Visible { get { return _visible; } set { _visible = value; Grid?.Invalidate(); } }
        public CellStyle Style { get { return _style; } set { _style = value; Grid?.Invalidate(); } }
        public TextAlignEnum TextAlign { get { return _align ?? _style?.TextAlign ?? TextAlignEnum.GeneralCenter; } set { _align = value; Grid?.Invalidate(); } }
        public TextAlignEnum TextAlignFixed { get { return _alignFixed ?? TextAlign; } set { _alignFixed = value; Grid?.Invalidate(); } }
        internal bool HasAlign { get { return _align.HasValue; } }
        internal bool HasAlignFixed { get { return _alignFixed.HasValue; } }
    }

    public class Node
    {
        private readonly Row _row;
        private bool _collapsed;
        internal Node(Row row) { _row = row; }
        public int Level { get; set; }
        public Row Row { get { return _row; } }
        public bool Collapsed { get { return _collapsed; } set { _collapsed = value; _row.Grid?.Invalidate(); } }
        public bool Expanded { get { return !_collapsed; } set { Collapsed = !value; } }
    }

    public class Row : RowCol
    {
        internal readonly Dictionary<Column, object> Data = new Dictionary<Column, object>();
        internal readonly Dictionary<Column, Image> Images = new Dictionary<Column, Image>();
        internal readonly Dictionary<Column, CellStyle> Styles = new Dictionary<Column, CellStyle>();
        private int _height = -1;
        private Node _node;
        private bool _isNode;
        public override int Index { get { return Grid == null ? -1 : Grid.Rows.IndexOf(this); } }
        public int Height { get { return _height; } set { _height = value; Grid?.Invalidate(); } }
        internal int HeightDisplay { get { return _height >= 0 ? _height : Grid?.Rows.DefaultSize ?? 20; } }
        public object DataSource { get; internal set; }
        public string Caption { get { return Grid != null && Grid.Cols.Fixed > 0 ? Grid[Index, 0]?.ToString() : null; } set { if (Grid != null && Grid.Cols.Count > 0) Grid[Index, 0] = value; } }
        public bool IsNode { get { return _isNode; } set { _isNode = value; if (value && _node == null) _node = new Node(this); Grid?.Invalidate(); } }
        public Node Node { get { return _isNode ? _node : null; } }
        public bool Selected { get; set; }
        /// <summary>Visible and not inside a collapsed node.</summary>
        public bool IsVisible { get { return Visible && (Grid == null || !Grid.HiddenByTree(this)); } }
        public int Bottom { get { return Grid == null ? 0 : Grid.RowTop(Index) + HeightDisplay; } }
        public object this[int col] { get { return Grid[Index, col]; } set { Grid[Index, col] = value; } }
        public object this[string colName] { get { return Grid[Index, Grid.Cols.IndexOf(colName)]; } set { Grid[Index, Grid.Cols.IndexOf(colName)] = value; } }
    }

    public class Column : RowCol
    {
        private int _width = -1;
        public override int Index { get { return Grid == null ? -1 : Grid.Cols.IndexOf(this); } }
        public string Name { get; set; } = "";
        public Type DataType { get; set; }
        public string Format { get; set; } = "";
        public string Caption { get { return Grid != null && Grid.Rows.Fixed > 0 ? Grid[0, Index]?.ToString() : Name; } set { if (Grid != null && Grid.Rows.Count > 0) Grid[0, Index] = value; } }
        public int Width { get { return _width; } set { _width = value; Grid?.Invalidate(); } }
        public int WidthDisplay { get { return _width >= 0 ? _width : Grid?.Cols.DefaultSize ?? 80; } set { Width = value; } }
        public int Left { get { return Grid == null ? 0 : Grid.ColLeft(Index); } }
        public int Right { get { return Left + WidthDisplay; } }
        public bool IsVisible { get { return Visible; } }
        public CellStyle StyleDisplay { get { return Grid?.Styles.Add("Col" + Grid.Cols.IndexOf(this) + "#" + GetHashCode(), Grid.ColumnStyle(this, false)); } }
        public CellStyle StyleFixedDisplay { get { return Grid?.Styles.Add("ColFixed" + Grid.Cols.IndexOf(this) + "#" + GetHashCode(), Grid.ColumnStyle(this, true)); } }
        public object this[int row] { get { return Grid[row, Index]; } set { Grid[row, Index] = value; } }
    }

    /// <summary>Rows or columns of a grid; setting Count adds or removes them at the end.</summary>
    public abstract class RowColCollection<T> : IEnumerable<T> where T : RowCol, new()
    {
        internal readonly List<T> List = new List<T>();
        internal readonly C1FlexGrid Grid;
        private int _fixed, _frozen, _defaultSize;
        internal RowColCollection(C1FlexGrid grid, int defaultSize) { Grid = grid; _defaultSize = defaultSize; }
        public int Count
        {
            get { return List.Count; }
            set
            {
                if (value < 0) throw new ArgumentOutOfRangeException(nameof(value));
                while (List.Count < value) List.Add(new T { Grid = Grid });
                if (List.Count > value) { foreach (var x in List.Skip(value)) x.Grid = null; List.RemoveRange(value, List.Count - value); }
                Grid.CountsChanged();
            }
        }
        public int Fixed { get { return _fixed; } set { _fixed = Math.Max(0, value); if (Count < _fixed) Count = _fixed; Grid.FixedChanged(); } }
        /// <summary>
        /// Frozen is only stored here: drawing and scrolling treat frozen rows and columns like any
        /// other scrollable ones, whereas the library keeps them in view while the rest scrolls.
        /// </summary>
        public int Frozen { get { return _frozen; } set { _frozen = Math.Max(0, value); Grid.Invalidate(); } }
        public int DefaultSize { get { return _defaultSize; } set { _defaultSize = value; Grid.Invalidate(); } }
        public T this[int index] { get { return List[index]; } }
        public int IndexOf(T item) { return List.IndexOf(item); }
        public T Add() { var x = new T { Grid = Grid }; List.Add(x); Grid.CountsChanged(); return x; }
        public T Insert(int index) { var x = new T { Grid = Grid }; List.Insert(index, x); Grid.CountsChanged(); return x; }
        public void Remove(int index) { List[index].Grid = null; List.RemoveAt(index); Grid.CountsChanged(); }
        public IEnumerator<T> GetEnumerator() { return List.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class RowCollection : RowColCollection<Row>
    {
        internal RowCollection(C1FlexGrid grid) : base(grid, 20) { }
    }

    public class ColumnCollection : RowColCollection<Column>
    {
        internal ColumnCollection(C1FlexGrid grid) : base(grid, 80) { }
        public Column this[string name] { get { int i = IndexOf(name); return i >= 0 ? List[i] : null; } }
        public int IndexOf(string name) { return List.FindIndex(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)); }
    }

    /// <summary>The outline of a grid: node rows and the column that shows their levels.</summary>
    public class GridTree
    {
        private readonly C1FlexGrid _grid;
        private int _column = -1;
        internal GridTree(C1FlexGrid grid) { _grid = grid; }
        public int Column { get { return _column; } set { _column = value; _grid.Invalidate(); } }
        public Color LineColor { get; set; } = Color.DarkGray;
        public int Indent { get; set; } = 12;
        public int MaximumLevel { get { return _grid.Rows.Where(r => r.IsNode).Select(r => r.Node.Level).DefaultIfEmpty(0).Max(); } }
        /// <summary>Expands the nodes above a level and collapses those at or below it.</summary>
        public void Show(int level)
        {
            foreach (var r in _grid.Rows.Where(r => r.IsNode)) r.Node.Collapsed = r.Node.Level >= level;
            _grid.Invalidate();
        }
    }

    /// <summary>The grid control.</summary>
    public class C1FlexGrid : ScrollableControl, ISupportInitialize
    {
        private int _row = -1, _col = -1, _rowSel = -1, _colSel = -1, _mouseRow = -1, _mouseCol = -1, _updating;
        private bool _redraw = true;
        private object _dataSource;
        private TextBox _editor;
        private int _editRow, _editCol;
        private ScrollBars _scrollBars = ScrollBars.Both;

        public C1FlexGrid()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.Selectable | ControlStyles.UserPaint, true);
            Rows = new RowCollection(this);
            Cols = new ColumnCollection(this);
            Styles = new CellStyleCollection(this);
            MergedRanges = new CellRangeCollection(this);
            Tree = new GridTree(this);
            BackColor = SystemColors.Window;
            Rows.Fixed = 1; Rows.Count = 50;
            Cols.Fixed = 1; Cols.Count = 10;
            AutoScroll = true;
        }

        public RowCollection Rows { get; }
        public ColumnCollection Cols { get; }
        public CellStyleCollection Styles { get; }
        public CellRangeCollection MergedRanges { get; }
        public GridTree Tree { get; }

        /// <summary>
        /// AllowAddNew, AllowDelete, AllowFiltering, AllowDragging and AllowFreezing are only
        /// stored; nothing here reads them. In the library they turn on the new-row template,
        /// deleting rows with the Delete key, column filters, dragging, and freezing by mouse.
        /// </summary>
        public bool AllowAddNew { get; set; }
        public bool AllowDelete { get; set; }
        public bool AllowEditing { get; set; } = true;
        public bool AllowFiltering { get; set; }
        public AllowDraggingEnum AllowDragging { get; set; }
        public AllowFreezingEnum AllowFreezing { get; set; }
        public AllowMergingEnum AllowMerging { get; set; }
        public AllowMergingEnum AllowMergingFixed { get; set; }
        public AllowResizingEnum AllowResizing { get; set; } = AllowResizingEnum.Columns;
        public AllowSortingEnum AllowSorting { get; set; }
        public bool AutoClipboard { get; set; }
        public bool AutoGenerateColumns { get; set; } = true;
        /// <summary>
        /// Only stored here; the library uses AutoResize to size columns to their content when data
        /// is loaded.
        /// </summary>
        public bool AutoResize { get; set; }
        /// <summary>
        /// Only stored; the control draws no border from it, unlike the library, where it sets the
        /// border drawn around the grid.
        /// </summary>
        public new C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum BorderStyle { get; set; }
        public ClipboardCopyModeEnum ClipboardCopyMode { get; set; } = ClipboardCopyModeEnum.DataOnly;
        public bool ExtendLastCol { get { return _extend; } set { _extend = value; Invalidate(); } }
        private bool _extend;
        public HighLightEnum HighLight { get; set; } = HighLightEnum.Always;
        public SelectionModeEnum SelectionMode { get; set; }
        /// <summary>
        /// ShowButtons, ShowCellLabels, ShowThemedHeaders, UseCompatibleTextRendering and
        /// VisualStyle are only stored. Text is always drawn with TextRenderer, and no buttons,
        /// labels, themes or colour schemes follow from these settings, as they do in the library.
        /// </summary>
        public ShowButtonsEnum ShowButtons { get; set; }
        public bool ShowCellLabels { get; set; }
        public ShowThemedHeadersEnum ShowThemedHeaders { get; set; }
        public bool UseCompatibleTextRendering { get; set; }
        public VisualStyle VisualStyle { get; set; }
        /// <summary>
        /// A plain string here: setting it does not change Styles, and Styles never writes it back.
        /// In the library it is the compact text form of the style definitions and is applied to
        /// them.
        /// </summary>
        public string StyleInfo { get; set; } = "";

        /// <summary>The designer's column layout; its first two numbers are the column count and the fixed columns.</summary>
        public string ColumnInfo
        {
            // The getter reports no per-column data, and the setter reads only the column count
            // and the fixed count. In the library this string also carries settings of each
            // column, such as its name and width.
            get { return $"{Cols.Count},{Cols.Fixed},0,0,0,{Rows.DefaultSize},Columns:"; }
            set
            {
                var parts = (value ?? "").Split(',');
                int n;
                if (parts.Length > 0 && int.TryParse(parts[0], out n)) Cols.Count = n;
                if (parts.Length > 1 && int.TryParse(parts[1], out n)) Cols.Fixed = n;
            }
        }

        public new ScrollBars ScrollBars { get { return _scrollBars; } set { _scrollBars = value; UpdateScroll(); } }
        public ScrollBars ScrollBarsVisible { get { return (HorizontalScroll.Visible ? ScrollBars.Horizontal : ScrollBars.None) | (VerticalScroll.Visible ? ScrollBars.Vertical : ScrollBars.None); } }
        /// <summary>The area the scrollable cells take.</summary>
        public Rectangle ScrollableRectangle { get { return new Rectangle(FixedWidth, FixedHeight, Math.Max(0, ClientSize.Width - FixedWidth), Math.Max(0, ClientSize.Height - FixedHeight)); } }

        public bool Redraw { get { return _redraw; } set { _redraw = value; if (value) { UpdateScroll(); Invalidate(); } } }
        public void BeginUpdate() { _updating++; _redraw = false; }
        public void EndUpdate() { if (--_updating <= 0) { _updating = 0; Redraw = true; } }
        public void BeginInit() { _updating++; }
        public void EndInit() { if (--_updating <= 0) { _updating = 0; UpdateScroll(); Invalidate(); } }

        // ---------------------------------------------------------------- data
        public object this[int row, int col]
        {
            get
            {
                var r = Rows[row]; var c = Cols[col];
                if (r.DataSource != null && !string.IsNullOrEmpty(c.Name) && row >= Rows.Fixed)
                {
                    var p = TypeDescriptor.GetProperties(r.DataSource).Find(c.Name, false);
                    if (p != null) return p.GetValue(r.DataSource);
                }
                object v; return r.Data.TryGetValue(c, out v) ? v : null;
            }
            set
            {
                var r = Rows[row]; var c = Cols[col];
                if (r.DataSource != null && !string.IsNullOrEmpty(c.Name) && row >= Rows.Fixed)
                {
                    var p = TypeDescriptor.GetProperties(r.DataSource).Find(c.Name, false);
                    if (p != null && !p.IsReadOnly) { p.SetValue(r.DataSource, Convert(value, p.PropertyType)); OnCellChanged(row, col); return; }
                }
                if (value == null) r.Data.Remove(c); else r.Data[c] = c.DataType != null && row >= Rows.Fixed ? Convert(value, c.DataType) : value;
                OnCellChanged(row, col);
            }
        }
        private static object Convert(object v, Type t)
        {
            if (v == null || t == null || t.IsInstanceOfType(v)) return v;
            try { var u = Nullable.GetUnderlyingType(t) ?? t; return u.IsEnum ? Enum.Parse(u, v.ToString()) : System.Convert.ChangeType(v, u); }
            catch (Exception) { return v; }
        }
        public object GetData(int row, int col) { return this[row, col]; }
        public bool SetData(int row, int col, object value) { this[row, col] = value; return true; }
        /// <summary>The text a cell shows.</summary>
        public string GetDataDisplay(int row, int col)
        {
            var v = this[row, col];
            if (v == null) return "";
            var f = Cols[col].Format;
            if (!string.IsNullOrEmpty(f) && v is IFormattable fm) return fm.ToString(f, CultureInfo.CurrentCulture);
            return System.Convert.ToString(v, CultureInfo.CurrentCulture);
        }
        public Image GetCellImage(int row, int col) { Image i; return Rows[row].Images.TryGetValue(Cols[col], out i) ? i : null; }
        public void SetCellImage(int row, int col, Image image) { if (image == null) Rows[row].Images.Remove(Cols[col]); else Rows[row].Images[Cols[col]] = image; Invalidate(); }
        public CellStyle GetCellStyle(int row, int col) { CellStyle s; return Rows[row].Styles.TryGetValue(Cols[col], out s) ? s : null; }
        public void SetCellStyle(int row, int col, CellStyle style) { if (style == null) Rows[row].Styles.Remove(Cols[col]); else Rows[row].Styles[Cols[col]] = style; Invalidate(); }
        public void SetCellStyle(int row, int col, string styleName) { SetCellStyle(row, col, Styles[styleName]); }

        internal CellStyle ColumnStyle(Column c, bool fixedCell)
        {
            var s = (fixedCell ? Styles.Fixed : c.Style ?? Styles.Normal).Clone(fixedCell ? Styles.Fixed : c.Style ?? Styles.Normal);
            if (fixedCell ? c.HasAlignFixed : c.HasAlign) s.Aligned(fixedCell ? c.TextAlignFixed : c.TextAlign);
            return s;
        }
        /// <summary>The style a cell is drawn with: its own, else its row's, else its column's, else Normal or Fixed.</summary>
        public CellStyle GetCellStyleDisplay(int row, int col)
        {
            var r = Rows[row]; var c = Cols[col];
            bool fix = row < Rows.Fixed || col < Cols.Fixed;
            var own = GetCellStyle(row, col) ?? r.Style ?? c.Style ?? (fix ? Styles.Fixed : Styles.Normal);
            var s = own.Clone(own);
            if (own == c.Style || own == Styles.Normal || own == Styles.Fixed)
            {
                if (fix && c.HasAlignFixed) s.Aligned(c.TextAlignFixed);
                else if (!fix && c.HasAlign) s.Aligned(c.TextAlign);
                if (r.HasAlign && !fix) s.Aligned(r.TextAlign);
                if (r.HasAlignFixed && fix) s.Aligned(r.TextAlignFixed);
            }
            return s;
        }

        public CellRange GetCellRange(int row, int col) { return new CellRange(this, row, col, row, col); }
        public CellRange GetCellRange(int row1, int col1, int row2, int col2) { return new CellRange(this, row1, col1, row2, col2); }
        public CellRange GetMergedRange(int row, int col)
        {
            // Any mode other than None uses only the ranges in MergedRanges. In the library,
            // MergedRanges apply in Custom mode, and modes such as Free or RestrictRows merge
            // neighbouring cells that hold equal content.
            var allow = row < Rows.Fixed ? AllowMergingFixed : AllowMerging;
            if (allow != AllowMergingEnum.None) { var m = MergedRanges.Find(row, col); if (m.HasValue) return new CellRange(this, m.Value.TopRow, m.Value.LeftCol, m.Value.BottomRow, m.Value.RightCol); }
            return GetCellRange(row, col);
        }

        /// <summary>Empties the cells (and, by the flags, styles and user data).</summary>
        public void Clear() { Clear(ClearFlags.Content); }
        public void Clear(ClearFlags flags)
        {
            foreach (var r in Rows)
            {
                if ((flags & ClearFlags.Content) != 0) { r.Data.Clear(); r.Images.Clear(); }
                if ((flags & ClearFlags.Style) != 0) { r.Styles.Clear(); r.Style = null; }
                if ((flags & ClearFlags.UserData) != 0) r.UserData = null;
            }
            if ((flags & ClearFlags.Style) != 0) foreach (var c in Cols) c.Style = null;
            if ((flags & ClearFlags.UserData) != 0) foreach (var c in Cols) c.UserData = null;
            Invalidate();
        }

        /// <summary>Binds the grid to a list: one row per item, one column per public property.</summary>
        public object DataSource
        {
            get { return _dataSource; }
            set
            {
                _dataSource = value;
                // Only an IList is bound here, so a DataTable (an IListSource) or any other value
                // leaves just the fixed rows. The library also binds tables and views.
                var list = value as IList;
                if (list == null) { Rows.Count = Rows.Fixed; Invalidate(); return; }
                PropertyDescriptorCollection props = list is ITypedList tl ? tl.GetItemProperties(null) : list.Count > 0 ? TypeDescriptor.GetProperties(list[0]) : null;
                BeginUpdate();
                if (AutoGenerateColumns && props != null)
                {
                    Cols.Count = Cols.Fixed + props.Count;
                    for (int i = 0; i < props.Count; i++)
                    {
                        var c = Cols[Cols.Fixed + i];
                        c.Name = props[i].Name; c.DataType = props[i].PropertyType;
                        if (Rows.Fixed > 0) Rows[0].Data[c] = props[i].DisplayName;
                    }
                }
                // The rows are a snapshot of the list at assignment: items added or removed later
                // are not shown, unlike the library, which follows changes that the bound source
                // reports.
                Rows.Count = Rows.Fixed + list.Count;
                for (int i = 0; i < list.Count; i++) Rows[Rows.Fixed + i].DataSource = list[i];
                EndUpdate();
            }
        }

        // ---------------------------------------------------------------- selection
        public int Row { get { return _row; } set { Select(value, _col < 0 ? Cols.Fixed : _col); } }
        public int Col { get { return _col; } set { Select(_row < 0 ? Rows.Fixed : _row, value); } }
        public int RowSel { get { return _rowSel; } set { SetSelection(_row, _col, value, _colSel); } }
        public int ColSel { get { return _colSel; } set { SetSelection(_row, _col, _rowSel, value); } }
        public int MouseRow { get { return _mouseRow; } }
        public int MouseCol { get { return _mouseCol; } }
        public CellRange Selection
        {
            get
            {
                if (SelectionMode == SelectionModeEnum.Row || SelectionMode == SelectionModeEnum.RowRange || SelectionMode == SelectionModeEnum.ListBox)
                    return new CellRange(this, _row, Cols.Fixed, _rowSel, Cols.Count - 1);
                return new CellRange(this, _row, _col, _rowSel, _colSel);
            }
        }
        public void Select(int row, int col) { SetSelection(row, col, row, col); ShowCell(row, col); }
        public void Select(int row, int col, bool show) { SetSelection(row, col, row, col); if (show) ShowCell(row, col); }
        public void Select(int row1, int col1, int row2, int col2) { SetSelection(row1, col1, row2, col2); }
        public void Select(int row1, int col1, int row2, int col2, bool show) { SetSelection(row1, col1, row2, col2); if (show) ShowCell(row1, col1); }
        public void Select(CellRange range) { SetSelection(range.r1, range.c1, range.r2, range.c2); }
        public void Select(CellRange range, bool show) { Select(range.r1, range.c1, range.r2, range.c2, show); }

        private void SetSelection(int row, int col, int rowSel, int colSel)
        {
            Func<int, int, int> clampR = (v, d) => Rows.Count == 0 ? -1 : Math.Max(-1, Math.Min(Rows.Count - 1, v));
            Func<int, int, int> clampC = (v, d) => Cols.Count == 0 ? -1 : Math.Max(-1, Math.Min(Cols.Count - 1, v));
            row = clampR(row, 0); col = clampC(col, 0); rowSel = clampR(rowSel, 0); colSel = clampC(colSel, 0);
            bool rc = row != _row || col != _col, sel = rc || rowSel != _rowSel || colSel != _colSel;
            _row = row; _col = col; _rowSel = rowSel; _colSel = colSel;
            if (sel) Invalidate();
            if (rc) OnRowColChange(EventArgs.Empty);
            if (sel) OnSelChange(EventArgs.Empty);
        }

        public event EventHandler RowColChange;
        public event EventHandler SelChange;
        public event RowColEventHandler CellChanged;
        public event RowColEventHandler MouseEnterCell;
        public event RowColEventHandler MouseLeaveCell;
        protected virtual void OnRowColChange(EventArgs e) { RowColChange?.Invoke(this, e); }
        protected virtual void OnSelChange(EventArgs e) { SelChange?.Invoke(this, e); }
        private void OnCellChanged(int row, int col)
        {
            if (AutoResize && _redraw) { }
            Invalidate();
            CellChanged?.Invoke(this, new RowColEventArgs(row, col));
        }

        // ---------------------------------------------------------------- geometry
        internal bool HiddenByTree(Row row)
        {
            int i = row.Index;
            int level = row.IsNode ? row.Node.Level : int.MaxValue;
            for (int k = i - 1; k >= Rows.Fixed; k--)
            {
                var r = Rows[k];
                if (!r.IsNode || r.Node.Level >= level) continue;
                if (r.Node.Collapsed) return true;
                level = r.Node.Level;
            }
            return false;
        }
        /// <summary>Keeps the cursor out of the fixed rows and columns.</summary>
        internal void FixedChanged()
        {
            if (_row >= 0 && _row < Rows.Fixed) _row = _rowSel = Rows.Fixed < Rows.Count ? Rows.Fixed : -1;
            if (_col >= 0 && _col < Cols.Fixed) _col = _colSel = Cols.Fixed < Cols.Count ? Cols.Fixed : -1;
            CountsChanged();
        }
        internal void CountsChanged()
        {
            // The cursor starts on the first scrollable cell once there is one.
            if (_row < 0 && Rows.Count > Rows.Fixed && Cols.Count > Cols.Fixed) { _row = _rowSel = Rows.Fixed; _col = _colSel = Cols.Fixed; }
            if (_row >= Rows.Count || _col >= Cols.Count) SetSelection(Math.Min(_row, Rows.Count - 1), Math.Min(_col, Cols.Count - 1), Math.Min(_rowSel, Rows.Count - 1), Math.Min(_colSel, Cols.Count - 1));
            if (_updating == 0) UpdateScroll();
            Invalidate();
        }
        private int FixedHeight { get { return Rows.Take(Rows.Fixed).Where(r => r.IsVisible).Sum(r => r.HeightDisplay); } }
        private int FixedWidth { get { return Cols.Take(Cols.Fixed).Where(c => c.Visible).Sum(c => c.WidthDisplay); } }
        internal int RowTop(int index) { return Rows.Take(index).Where(r => r.IsVisible).Sum(r => r.HeightDisplay); }
        internal int ColLeft(int index) { return Cols.Take(index).Where(c => c.Visible).Sum(c => c.WidthDisplay); }
        private int ColWidthShown(int c)
        {
            int w = Cols[c].WidthDisplay;
            if (_extend && c == LastVisibleCol()) w = Math.Max(w, ClientSize.Width - (ColLeft(c) + (c >= Cols.Fixed ? AutoScrollPosition.X : 0)));
            return w;
        }
        private int LastVisibleCol() { for (int c = Cols.Count - 1; c >= 0; c--) if (Cols[c].Visible) return c; return -1; }

        /// <summary>The rectangle a cell takes on the screen (client coordinates).</summary>
        public Rectangle GetCellRect(int row, int col)
        {
            int x = ColLeft(col) + (col >= Cols.Fixed ? AutoScrollPosition.X : 0);
            int y = RowTop(row) + (row >= Rows.Fixed ? AutoScrollPosition.Y : 0);
            return new Rectangle(x, y, ColWidthShown(col), Rows[row].HeightDisplay);
        }
        public Rectangle GetCellRectDisplay(int row, int col) { return GetCellRect(row, col); }

        private void HitTest(Point p, out int row, out int col)
        {
            row = col = -1;
            int fh = FixedHeight, fw = FixedWidth;
            for (int r = 0, y = 0; r < Rows.Count; r++)
            {
                var rr = Rows[r]; if (!rr.IsVisible) continue;
                int top = r < Rows.Fixed ? y : y + AutoScrollPosition.Y;
                if (p.Y >= top && p.Y < top + rr.HeightDisplay && (r < Rows.Fixed || p.Y >= fh)) { row = r; break; }
                y += rr.HeightDisplay;
            }
            for (int c = 0, x = 0; c < Cols.Count; c++)
            {
                var cc = Cols[c]; if (!cc.Visible) continue;
                int left = c < Cols.Fixed ? x : x + AutoScrollPosition.X;
                int w = ColWidthShown(c);
                if (p.X >= left && p.X < left + w && (c < Cols.Fixed || p.X >= fw)) { col = c; break; }
                x += cc.WidthDisplay;
            }
        }

        private void UpdateScroll()
        {
            if (!_redraw) return;
            int w = Cols.Where(c => c.Visible).Sum(c => c.WidthDisplay), h = Rows.Where(r => r.IsVisible).Sum(r => r.HeightDisplay);
            var min = new Size((_scrollBars & ScrollBars.Horizontal) != 0 ? w : 0, (_scrollBars & ScrollBars.Vertical) != 0 ? h : 0);
            if (min != AutoScrollMinSize) AutoScrollMinSize = min;
        }

        /// <summary>Scrolls so that a cell is in view.</summary>
        public void ShowCell(int row, int col)
        {
            if (row < 0 || col < 0 || row >= Rows.Count || col >= Cols.Count) return;
            int x = -AutoScrollPosition.X, y = -AutoScrollPosition.Y;
            int top = RowTop(row), left = ColLeft(col), fh = FixedHeight, fw = FixedWidth;
            if (row >= Rows.Fixed)
            {
                if (top - y < fh) y = top - fh;
                else if (top + Rows[row].HeightDisplay - y > ClientSize.Height) y = top + Rows[row].HeightDisplay - ClientSize.Height;
            }
            if (col >= Cols.Fixed)
            {
                if (left - x < fw) x = left - fw;
                else if (left + Cols[col].WidthDisplay - x > ClientSize.Width) x = left + Cols[col].WidthDisplay - ClientSize.Width;
            }
            AutoScrollPosition = new Point(Math.Max(0, x), Math.Max(0, y));
            Invalidate();
        }

        // ---------------------------------------------------------------- sizing
        private Size MeasureCell(Graphics g, int r, int c, int width)
        {
            var s = GetCellStyleDisplay(r, c);
            var text = GetDataDisplay(r, c);
            var img = GetCellImage(r, c);
            var m = s.Margins;
            var flags = TextFormatFlags.NoPrefix | (s.WordWrap && width > 0 ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine);
            var ts = text.Length > 0 ? TextRenderer.MeasureText(g, text, s.Font, new Size(width > 0 ? width - m.Horizontal : int.MaxValue, int.MaxValue), flags) : Size.Empty;
            int iw = img != null && s.Display != DisplayEnum.TextOnly ? img.Width : 0, ih = img?.Height ?? 0;
            if (s.Display == DisplayEnum.ImageOnly) ts = Size.Empty;
            return new Size(ts.Width + iw + m.Horizontal + 2, Math.Max(ts.Height, ih) + m.Vertical + 2);
        }
        public void AutoSizeCols() { AutoSizeCols(0, 0, Rows.Count - 1, Cols.Count - 1, 0, AutoSizeFlagsNone); }
        private const int AutoSizeFlagsNone = 0;
        public void AutoSizeCols(int row1, int col1, int row2, int col2, int extraSpace, int flags)
        {
            using (var g = CreateGraphics())
                for (int c = Math.Max(0, col1); c <= col2 && c < Cols.Count; c++)
                {
                    int w = 0;
                    for (int r = Math.Max(0, row1); r <= row2 && r < Rows.Count; r++) if (Rows[r].IsVisible) w = Math.Max(w, MeasureCell(g, r, c, 0).Width);
                    if (w > 0) Cols[c].Width = w + extraSpace;
                }
            UpdateScroll(); Invalidate();
        }
        public void AutoSizeCol(int col) { AutoSizeCols(0, col, Rows.Count - 1, col, 0, 0); }
        public void AutoSizeRows() { for (int r = 0; r < Rows.Count; r++) AutoSizeRow(r); }
        public void AutoSizeRow(int row)
        {
            using (var g = CreateGraphics())
            {
                int h = 0;
                for (int c = 0; c < Cols.Count; c++) if (Cols[c].Visible) h = Math.Max(h, MeasureCell(g, row, c, Cols[c].WidthDisplay).Height);
                Rows[row].Height = Math.Max(h, Rows.DefaultSize);
            }
            UpdateScroll(); Invalidate();
        }

        /// <summary>The first row from a start row whose cell in a column matches a text, or -1.</summary>
        public int FindRow(string text, int rowStart, int col, bool caseSensitive, bool fullMatch, bool wrap)
        {
            var cmp = caseSensitive ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            int n = Rows.Count;
            for (int k = 0; k < n; k++)
            {
                int r = rowStart + k;
                if (r >= n) { if (!wrap) break; r -= n - Rows.Fixed; if (r >= rowStart) break; }
                if (r < 0) continue;
                var s = GetDataDisplay(r, col);
                if (fullMatch ? string.Equals(s, text, cmp) : s.StartsWith(text ?? "", cmp)) return r;
            }
            return -1;
        }

        // ---------------------------------------------------------------- clipboard and files
        private IEnumerable<int> RowsToCopy(bool headers)
        {
            var sel = Selection;
            var rows = Enumerable.Range(sel.TopRow, sel.BottomRow - sel.TopRow + 1).Where(r => r >= 0);
            return headers ? Enumerable.Range(0, Rows.Fixed).Concat(rows.Where(r => r >= Rows.Fixed)) : rows;
        }
        /// <summary>Copies the selection (with headers as ClipboardCopyMode says) as tab-separated text.</summary>
        public void Copy()
        {
            var sel = Selection;
            if (!sel.IsValid) return;
            bool colHeaders = ClipboardCopyMode == ClipboardCopyModeEnum.DataAndColumnHeaders || ClipboardCopyMode == ClipboardCopyModeEnum.DataAndAllHeaders;
            bool rowHeaders = ClipboardCopyMode == ClipboardCopyModeEnum.DataAndRowHeaders || ClipboardCopyMode == ClipboardCopyModeEnum.DataAndAllHeaders;
            var cols = Enumerable.Range(sel.LeftCol, sel.RightCol - sel.LeftCol + 1);
            if (rowHeaders) cols = Enumerable.Range(0, Cols.Fixed).Concat(cols.Where(c => c >= Cols.Fixed));
            var sb = new StringBuilder();
            foreach (var r in RowsToCopy(colHeaders).Where(r => Rows[r].IsVisible))
                sb.Append(string.Join("\t", cols.Where(c => Cols[c].Visible).Select(c => GetDataDisplay(r, c)))).Append("\r\n");
            if (sb.Length > 0) Clipboard.SetText(sb.ToString());
        }

        /// <summary>Saves the cells as an Excel workbook (xlsx) with one sheet.</summary>
        public void SaveExcel(string fileName, FileFlags flags) { SaveExcel(fileName, "Sheet1", flags); }
        public void SaveExcel(string fileName, string sheetName, FileFlags flags)
        {
            // Only IncludeFixedCells, VisibleOnly and AsDisplayed are read. OpenXml,
            // ExcludeEmptyRows, SelectedRowsOnly and SaveMergedRanges have no effect, whereas the
            // library honours the row and range flags, for example saving only the selected rows.
            bool withFixed = (flags & FileFlags.IncludeFixedCells) != 0;
            var rows = Enumerable.Range(withFixed ? 0 : Rows.Fixed, Math.Max(0, Rows.Count - (withFixed ? 0 : Rows.Fixed))).Where(r => (flags & FileFlags.VisibleOnly) == 0 || Rows[r].IsVisible).ToList();
            var cols = Enumerable.Range(withFixed ? 0 : Cols.Fixed, Math.Max(0, Cols.Count - (withFixed ? 0 : Cols.Fixed))).Where(c => (flags & FileFlags.VisibleOnly) == 0 || Cols[c].Visible).ToList();
            XNamespace ns = "http://schemas.openxmlformats.org/spreadsheetml/2006/main";
            XNamespace rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships";
            var data = new XElement(ns + "sheetData");
            for (int i = 0; i < rows.Count; i++)
            {
                var row = new XElement(ns + "row", new XAttribute("r", i + 1));
                for (int j = 0; j < cols.Count; j++)
                {
                    var v = this[rows[i], cols[j]];
                    var refName = ColName(j) + (i + 1);
                    bool number = v != null && !(v is string) && !(v is bool) && !(v is DateTime) && v is IConvertible && double.TryParse(System.Convert.ToString(v, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, out _);
                    if ((flags & FileFlags.AsDisplayed) != 0) number = false;
                    if (v == null) continue;
                    row.Add(number
                        ? new XElement(ns + "c", new XAttribute("r", refName), new XElement(ns + "v", System.Convert.ToString(v, CultureInfo.InvariantCulture)))
                        : new XElement(ns + "c", new XAttribute("r", refName), new XAttribute("t", "inlineStr"), new XElement(ns + "is", new XElement(ns + "t", GetDataDisplay(rows[i], cols[j])))));
                }
                data.Add(row);
            }
            var sheet = new XDocument(new XElement(ns + "worksheet", data));
            var book = new XDocument(new XElement(ns + "workbook", new XAttribute(XNamespace.Xmlns + "r", rel.NamespaceName),
                new XElement(ns + "sheets", new XElement(ns + "sheet", new XAttribute("name", string.IsNullOrEmpty(sheetName) ? "Sheet1" : sheetName), new XAttribute("sheetId", 1), new XAttribute(rel + "id", "rId1")))));
            const string pkg = "http://schemas.openxmlformats.org/package/2006/relationships";
            const string docRel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships/";
            if (File.Exists(fileName)) File.Delete(fileName);
            using (var zip = ZipFile.Open(fileName, ZipArchiveMode.Create))
            {
                Action<string, string> put = (name, text) => { using (var w = new StreamWriter(zip.CreateEntry(name).Open(), new UTF8Encoding(false))) w.Write(text); };
                put("[Content_Types].xml", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><Types xmlns=\"http://schemas.openxmlformats.org/package/2006/content-types\"><Default Extension=\"rels\" ContentType=\"application/vnd.openxmlformats-package.relationships+xml\"/><Default Extension=\"xml\" ContentType=\"application/xml\"/><Override PartName=\"/xl/workbook.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml\"/><Override PartName=\"/xl/worksheets/sheet1.xml\" ContentType=\"application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml\"/></Types>");
                put("_rels/.rels", $"<?xml version=\"1.0\" encoding=\"UTF-8\"?><Relationships xmlns=\"{pkg}\"><Relationship Id=\"rId1\" Type=\"{docRel}officeDocument\" Target=\"xl/workbook.xml\"/></Relationships>");
                put("xl/_rels/workbook.xml.rels", $"<?xml version=\"1.0\" encoding=\"UTF-8\"?><Relationships xmlns=\"{pkg}\"><Relationship Id=\"rId1\" Type=\"{docRel}worksheet\" Target=\"worksheets/sheet1.xml\"/></Relationships>");
                put("xl/workbook.xml", book.Declaration + book.ToString(SaveOptions.DisableFormatting));
                put("xl/worksheets/sheet1.xml", sheet.ToString(SaveOptions.DisableFormatting));
            }
        }
        private static string ColName(int i) { var s = ""; i++; while (i > 0) { int m = (i - 1) % 26; s = (char)('A' + m) + s; i = (i - m) / 26; } return s; }

        /// <summary>Writes rows, columns, cells (and by the options styles and the tree) to an XML file.</summary>
        public void WriteXml(string fileName, XmlOptions options)
        {
            var root = new XElement("FlexGrid",
                new XElement("Rows", new XAttribute("Count", Rows.Count), new XAttribute("Fixed", Rows.Fixed), new XAttribute("DefaultSize", Rows.DefaultSize),
                    Rows.Select((r, i) => new XElement("Row", new XAttribute("Index", i), new XAttribute("Height", r.Height), new XAttribute("Visible", r.Visible),
                        (options & XmlOptions.Tree) != 0 && r.IsNode ? new XAttribute("Level", r.Node.Level) : null))),
                new XElement("Cols", new XAttribute("Count", Cols.Count), new XAttribute("Fixed", Cols.Fixed),
                    Cols.Select((c, i) => new XElement("Col", new XAttribute("Index", i), new XAttribute("Name", c.Name ?? ""), new XAttribute("Width", c.Width), new XAttribute("Visible", c.Visible)))),
                new XElement("Cells", Rows.SelectMany((r, i) => Cols.Select((c, j) => new { i, j, v = this[i, j], s = (options & XmlOptions.Styles) != 0 ? GetCellStyle(i, j) : null })
                    .Where(x => x.v != null || x.s != null)
                    .Select(x => new XElement("Cell", new XAttribute("Row", x.i), new XAttribute("Col", x.j),
                        x.v != null ? new XAttribute("Type", x.v.GetType().FullName) : null,
                        x.s != null ? new XAttribute("Style", x.s.BuildString()) : null,
                        x.v != null ? System.Convert.ToString(x.v, CultureInfo.InvariantCulture) : null)))),
                (options & XmlOptions.Ranges) != 0 ? new XElement("MergedRanges", MergedRanges.Select(m => new XElement("Range", new XAttribute("r1", m.r1), new XAttribute("c1", m.c1), new XAttribute("r2", m.r2), new XAttribute("c2", m.c2)))) : null);
            new XDocument(root).Save(fileName);
        }
        public void ReadXml(string fileName, XmlOptions options)
        {
            var root = XDocument.Load(fileName).Root;
            BeginUpdate();
            var rows = root.Element("Rows"); var cols = root.Element("Cols");
            Rows.Count = (int)rows.Attribute("Count"); Rows.Fixed = (int)rows.Attribute("Fixed"); Rows.DefaultSize = (int)rows.Attribute("DefaultSize");
            Cols.Count = (int)cols.Attribute("Count"); Cols.Fixed = (int)cols.Attribute("Fixed");
            foreach (var r in rows.Elements("Row"))
            {
                var row = Rows[(int)r.Attribute("Index")];
                row.Height = (int)r.Attribute("Height"); row.Visible = (bool)r.Attribute("Visible");
                if (r.Attribute("Level") != null) { row.IsNode = true; row.Node.Level = (int)r.Attribute("Level"); }
            }
            foreach (var c in cols.Elements("Col"))
            {
                var col = Cols[(int)c.Attribute("Index")];
                col.Name = (string)c.Attribute("Name"); col.Width = (int)c.Attribute("Width"); col.Visible = (bool)c.Attribute("Visible");
            }
            Clear(ClearFlags.Content | ClearFlags.Style);
            foreach (var x in root.Element("Cells").Elements("Cell"))
            {
                int i = (int)x.Attribute("Row"), j = (int)x.Attribute("Col");
                var t = (string)x.Attribute("Type");
                if (t != null)
                {
                    var type = Type.GetType(t);
                    object v = x.Value;
                    try { if (type != null && type != typeof(string)) v = type.IsEnum ? Enum.Parse(type, x.Value) : System.Convert.ChangeType(x.Value, type, CultureInfo.InvariantCulture); } catch (Exception) { }
                    Rows[i].Data[Cols[j]] = v;
                }
                var st = (string)x.Attribute("Style");
                if (st != null) { var s = Styles.Add(null); s.ParseString(st); SetCellStyle(i, j, s); }
            }
            var mr = root.Element("MergedRanges");
            if (mr != null) { MergedRanges.Clear(); foreach (var m in mr.Elements("Range")) MergedRanges.Add(GetCellRange((int)m.Attribute("r1"), (int)m.Attribute("c1"), (int)m.Attribute("r2"), (int)m.Attribute("c2"))); }
            EndUpdate();
        }

        // ---------------------------------------------------------------- drawing
        protected override void OnPaint(PaintEventArgs e)
        {
            if (!_redraw) return;
            var g = e.Graphics;
            g.Clear(Styles.EmptyArea.BackColor);
            int fh = FixedHeight, fw = FixedWidth;
            var sel = Selection;
            bool highlight = HighLight == HighLightEnum.Always || (HighLight == HighLightEnum.WithFocus && Focused);
            var drawnMerges = new HashSet<CellRange>();
            // scrollable cells first, then fixed rows/columns over them
            for (int pass = 0; pass < 4; pass++)
            {
                bool fixRow = pass == 1 || pass == 3, fixCol = pass == 2 || pass == 3;
                var clip = new Rectangle(fixCol ? 0 : fw, fixRow ? 0 : fh, fixCol ? fw : Math.Max(0, ClientSize.Width - fw), fixRow ? fh : Math.Max(0, ClientSize.Height - fh));
                if (clip.Width <= 0 || clip.Height <= 0) continue;
                g.SetClip(clip);
                int y = fixRow ? 0 : fh + AutoScrollPosition.Y + 0;
                int rStart = fixRow ? 0 : Rows.Fixed, rEnd = fixRow ? Rows.Fixed : Rows.Count;
                for (int r = rStart; r < rEnd; r++)
                {
                    var row = Rows[r];
                    if (!row.IsVisible) continue;
                    int h = row.HeightDisplay;
                    if (y > clip.Bottom) break;
                    if (y + h >= clip.Top)
                    {
                        int x = fixCol ? 0 : fw + AutoScrollPosition.X;
                        int cStart = fixCol ? 0 : Cols.Fixed, cEnd = fixCol ? Cols.Fixed : Cols.Count;
                        for (int c = cStart; c < cEnd; c++)
                        {
                            var col = Cols[c];
                            if (!col.Visible) continue;
                            int w = ColWidthShown(c);
                            if (x > clip.Right) break;
                            if (x + w >= clip.Left)
                            {
                                var m = GetMergedRange(r, c);
                                if (!m.IsSingleCell)
                                {
                                    if (drawnMerges.Add(MergedRanges.Find(r, c).Value))
                                    {
                                        var a = GetCellRect(m.TopRow, m.LeftCol); var b = GetCellRect(m.BottomRow, m.RightCol);
                                        DrawCell(g, m.TopRow, m.LeftCol, Rectangle.FromLTRB(a.Left, a.Top, b.Right, b.Bottom), highlight && sel.Contains(m.TopRow, m.LeftCol) && m.TopRow >= Rows.Fixed && m.LeftCol >= Cols.Fixed);
                                    }
                                }
                                else DrawCell(g, r, c, new Rectangle(x, y, w, h), highlight && r >= Rows.Fixed && c >= Cols.Fixed && sel.Contains(r, c) && !(r == _row && c == _col && SelectionMode != SelectionModeEnum.Row && sel.IsSingleCell));
                            }
                            x += col.WidthDisplay;
                        }
                    }
                    y += h;
                }
            }
            g.ResetClip();
            if (HighLight != HighLightEnum.Never && _row >= Rows.Fixed && _col >= Cols.Fixed && _row < Rows.Count && _col < Cols.Count && SelectionMode != SelectionModeEnum.Row && SelectionMode != SelectionModeEnum.ListBox)
            {
                var fr = GetCellRect(_row, _col); fr.Width--; fr.Height--;
                using (var p = new Pen(SystemColors.Highlight, Focused ? 2 : 1)) g.DrawRectangle(p, fr);
            }
            base.OnPaint(e);
        }

        private void DrawCell(Graphics g, int r, int c, Rectangle rc, bool selected)
        {
            var s = GetCellStyleDisplay(r, c);
            var back = selected ? Styles.Highlight.BackColor : s.BackColor;
            var fore = selected ? Styles.Highlight.ForeColor : s.ForeColor;
            using (var b = new SolidBrush(back)) g.FillRectangle(b, rc);
            var inner = new Rectangle(rc.X + s.Margins.Left, rc.Y + s.Margins.Top, rc.Width - s.Margins.Horizontal, rc.Height - s.Margins.Vertical);
            if (Tree.Column == c && Rows[r].IsNode && r >= Rows.Fixed)
            {
                int indent = Tree.Indent * Math.Max(0, Rows[r].Node.Level);
                var box = new Rectangle(inner.X + indent, inner.Y + (inner.Height - 9) / 2, 9, 9);
                using (var p = new Pen(Tree.LineColor)) { g.DrawRectangle(p, box); g.DrawLine(p, box.X + 2, box.Y + 4, box.Right - 2, box.Y + 4); if (Rows[r].Node.Collapsed) g.DrawLine(p, box.X + 4, box.Y + 2, box.X + 4, box.Bottom - 2); }
                inner.X += indent + 13; inner.Width -= indent + 13;
            }
            var img = GetCellImage(r, c);
            if (img != null && s.Display != DisplayEnum.TextOnly && s.Display != DisplayEnum.None)
            {
                var ia = s.Display == DisplayEnum.ImageOnly ? s.ImageAlign : TextAlignEnum.LeftCenter;
                var ir = Place(inner, img.Size, ia);
                g.DrawImage(img, ir);
                if (s.Display == DisplayEnum.ImageOnly) { DrawBorder(g, s, rc, r < Rows.Fixed || c < Cols.Fixed); return; }
                if (s.Display == DisplayEnum.Stack) { inner.X += img.Width + 2; inner.Width -= img.Width + 2; }
            }
            // A Boolean value is drawn as its text here, and a Boolean column is edited in the
            // same text box; the library shows such columns as check boxes.
            var text = GetDataDisplay(r, c);
            if (text.Length > 0 && s.Display != DisplayEnum.ImageOnly)
            {
                var v = this[r, c];
                var flags = TextFormatFlags.NoPrefix | (s.WordWrap ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine) | (s.Trimming != StringTrimming.None ? TextFormatFlags.EndEllipsis : 0);
                var a = s.TextAlign;
                bool numeric = v != null && !(v is string) && v.GetType().IsPrimitive;
                int h = a <= TextAlignEnum.LeftBottom ? 0 : a <= TextAlignEnum.CenterBottom ? 1 : a <= TextAlignEnum.RightBottom ? 2 : numeric ? 2 : 0;
                int vpos = (int)a % 3;
                flags |= h == 1 ? TextFormatFlags.HorizontalCenter : h == 2 ? TextFormatFlags.Right : TextFormatFlags.Left;
                flags |= vpos == 0 ? TextFormatFlags.Top : vpos == 2 ? TextFormatFlags.Bottom : TextFormatFlags.VerticalCenter;
                TextRenderer.DrawText(g, text, s.Font, inner, fore, flags);
            }
            DrawBorder(g, s, rc, r < Rows.Fixed || c < Cols.Fixed);
        }
        private static void DrawBorder(Graphics g, CellStyle s, Rectangle rc, bool fix)
        {
            var b = s.Border;
            if (b.Style == BorderStyleEnum.None && !fix) return;
            using (var p = new Pen(fix && b.Style == BorderStyleEnum.None ? SystemColors.ControlDark : b.Color, Math.Max(1, b.Width)))
            {
                if (b.Direction != BorderDirEnum.Vertical) g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1);
                if (b.Direction != BorderDirEnum.Horizontal) g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1);
            }
        }
        private static Rectangle Place(Rectangle area, Size size, TextAlignEnum a)
        {
            int h = a <= TextAlignEnum.LeftBottom ? 0 : a <= TextAlignEnum.CenterBottom ? 1 : a <= TextAlignEnum.RightBottom ? 2 : 0;
            int v = (int)a % 3;
            int x = h == 0 ? area.X : h == 1 ? area.X + (area.Width - size.Width) / 2 : area.Right - size.Width;
            int y = v == 0 ? area.Y : v == 1 ? area.Y + (area.Height - size.Height) / 2 : area.Bottom - size.Height;
            return new Rectangle(x, y, size.Width, size.Height);
        }

        protected override void OnScroll(ScrollEventArgs se) { base.OnScroll(se); Invalidate(); }
        protected override void OnMouseWheel(MouseEventArgs e) { base.OnMouseWheel(e); Invalidate(); }

        // ---------------------------------------------------------------- mouse, keys and editing
        private Point _downAt;
        private int _resizeCol = -1;
        protected override void OnMouseDown(MouseEventArgs e)
        {
            EndEdit(true);
            if (CanFocus) Focus();
            _downAt = e.Location;
            int r, c;
            HitTest(e.Location, out r, out c);
            _resizeCol = ResizeColumnAt(e.Location);
            if (_resizeCol < 0 && e.Button == MouseButtons.Left && r >= 0 && c >= 0)
            {
                if (Tree.Column == c && r >= Rows.Fixed && Rows[r].IsNode)
                {
                    var rc = GetCellRect(r, c);
                    int bx = rc.X + Styles.Normal.Margins.Left + Tree.Indent * Math.Max(0, Rows[r].Node.Level);
                    if (e.X >= bx && e.X <= bx + 11) { Rows[r].Node.Collapsed = !Rows[r].Node.Collapsed; UpdateScroll(); }
                }
                if (r >= Rows.Fixed && c >= Cols.Fixed)
                {
                    if ((ModifierKeys & Keys.Shift) != 0 && _row >= 0) SetSelection(_row, _col, r, c);
                    else SetSelection(r, c, r, c);
                }
                else if (r < Rows.Fixed && c >= Cols.Fixed && AllowSorting != AllowSortingEnum.None && e.Clicks == 1) Sort(c);
            }
            base.OnMouseDown(e);
        }
        private int ResizeColumnAt(Point p)
        {
            if (AllowResizing == AllowResizingEnum.None || AllowResizing == AllowResizingEnum.Rows || p.Y > FixedHeight || Rows.Fixed == 0) return -1;
            for (int c = 0; c < Cols.Count; c++)
            {
                if (!Cols[c].Visible) continue;
                var rc = GetCellRect(0, c);
                if (Math.Abs(p.X - rc.Right) <= 3) return c;
            }
            return -1;
        }
        protected override void OnMouseMove(MouseEventArgs e)
        {
            if (_resizeCol >= 0 && e.Button == MouseButtons.Left)
            {
                var rc = GetCellRect(0, _resizeCol);
                Cols[_resizeCol].Width = Math.Max(4, e.X - rc.Left);
                UpdateScroll();
            }
            else if (e.Button == MouseButtons.Left && _row >= 0)
            {
                int r2, c2; HitTest(e.Location, out r2, out c2);
                if (r2 >= Rows.Fixed && c2 >= Cols.Fixed && SelectionMode != SelectionModeEnum.Cell && SelectionMode != SelectionModeEnum.Row) SetSelection(_row, _col, r2, c2);
            }
            Cursor = ResizeColumnAt(e.Location) >= 0 || _resizeCol >= 0 ? Cursors.VSplit : Cursors.Default;
            int r, c;
            HitTest(e.Location, out r, out c);
            if (r != _mouseRow || c != _mouseCol)
            {
                if (_mouseRow >= 0 && _mouseCol >= 0) MouseLeaveCell?.Invoke(this, new RowColEventArgs(_mouseRow, _mouseCol));
                _mouseRow = r; _mouseCol = c;
                if (r >= 0 && c >= 0) MouseEnterCell?.Invoke(this, new RowColEventArgs(r, c));
            }
            base.OnMouseMove(e);
        }
        protected override void OnMouseUp(MouseEventArgs e) { _resizeCol = -1; base.OnMouseUp(e); }
        protected override void OnMouseLeave(EventArgs e) { _mouseRow = _mouseCol = -1; base.OnMouseLeave(e); }
        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            int r, c; HitTest(PointToClient(MousePosition), out r, out c);
            if (r == _row && c == _col) StartEditing(r, c);
        }
        private void Sort(int col)
        {
            var data = Rows.List.Skip(Rows.Fixed).ToList();
            bool asc = !(_sortCol == col && _sortAsc);
            _sortCol = col; _sortAsc = asc;
            var c = Cols[col];
            var sorted = (asc ? data.OrderBy(r => this[r.Index, col] as IComparable ?? "", Comparer<IComparable>.Create(CompareValues)) : data.OrderByDescending(r => this[r.Index, col] as IComparable ?? "", Comparer<IComparable>.Create(CompareValues))).ToList();
            Rows.List.RemoveRange(Rows.Fixed, data.Count);
            Rows.List.AddRange(sorted);
            Invalidate();
        }
        private int _sortCol = -1; private bool _sortAsc;
        private static int CompareValues(IComparable a, IComparable b)
        {
            try { return a.GetType() == b.GetType() ? a.CompareTo(b) : string.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture); }
            catch (ArgumentException) { return 0; }
        }

        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode) { case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right: case Keys.Home: case Keys.End: case Keys.PageUp: case Keys.PageDown: return true; }
            return base.IsInputKey(keyData);
        }
        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled) return;
            int r = Math.Max(_row, Rows.Fixed), c = Math.Max(_col, Cols.Fixed);
            int page = Math.Max(1, (ClientSize.Height - FixedHeight) / Math.Max(1, Rows.DefaultSize));
            switch (e.KeyCode)
            {
                case Keys.Up: r = NextVisibleRow(r, -1); break;
                case Keys.Down: r = NextVisibleRow(r, 1); break;
                case Keys.PageUp: for (int i = 0; i < page; i++) r = NextVisibleRow(r, -1); break;
                case Keys.PageDown: for (int i = 0; i < page; i++) r = NextVisibleRow(r, 1); break;
                case Keys.Left: c = Math.Max(Cols.Fixed, c - 1); break;
                case Keys.Right: c = Math.Min(Cols.Count - 1, c + 1); break;
                case Keys.Home: c = Cols.Fixed; break;
                case Keys.End: c = Cols.Count - 1; break;
                case Keys.F2: StartEditing(_row, _col); return;
                // Only Ctrl+C is handled for AutoClipboard here; in the library AutoClipboard also
                // covers cut, paste and delete.
                case Keys.C: if (e.Control && AutoClipboard) Copy(); return;
                default: return;
            }
            e.Handled = true;
            if (e.Shift && SelectionMode != SelectionModeEnum.Cell && SelectionMode != SelectionModeEnum.Row) { SetSelection(_row, _col, r, c); ShowCell(r, c); }
            else Select(r, c, true);
        }
        private int NextVisibleRow(int r, int step)
        {
            for (int k = r + step; k >= Rows.Fixed && k < Rows.Count; k += step) if (Rows[k].IsVisible) return k;
            return r;
        }
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (!e.Handled && !char.IsControl(e.KeyChar) && StartEditing(_row, _col)) { _editor.Text = e.KeyChar.ToString(); _editor.SelectionStart = 1; e.Handled = true; }
        }
        private bool StartEditing(int r, int c)
        {
            if (!AllowEditing || r < Rows.Fixed || c < Cols.Fixed || r >= Rows.Count || c >= Cols.Count || !Rows[r].AllowEditing || !Cols[c].AllowEditing) return false;
            EndEdit(true);
            _editRow = r; _editCol = c;
            ShowCell(r, c);
            // Every cell is edited in a plain borderless TextBox, whatever the column's DataType,
            // and the entered text is converted when it is written back. The library picks editors
            // such as check boxes or date pickers by type.
            _editor = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.None, Bounds = GetCellRect(r, c), Text = GetDataDisplay(r, c), Font = GetCellStyleDisplay(r, c).Font };
            _editor.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) { EndEdit(true); Focus(); e.Handled = e.SuppressKeyPress = true; } else if (e.KeyCode == Keys.Escape) { EndEdit(false); Focus(); e.Handled = e.SuppressKeyPress = true; } };
            _editor.Leave += (s, e) => EndEdit(true);
            Controls.Add(_editor);
            _editor.Focus();
            return true;
        }
        private void EndEdit(bool commit)
        {
            var ed = _editor;
            if (ed == null) return;
            _editor = null;
            if (commit && ed.Text != GetDataDisplay(_editRow, _editCol)) this[_editRow, _editCol] = ed.Text;
            Controls.Remove(ed);
            ed.Dispose();
        }
    }

    /// <summary>Grid helpers that take the grid as first argument.</summary>
    public static class Extensions
    {
        public static void SaveExcel(this C1FlexGrid grid, string fileName, FileFlags flags) { grid.SaveExcel(fileName, flags); }
    }
}

namespace C1.Win.C1FlexGrid.Util.BaseControls
{
    public enum BorderStyleEnum { None, FixedSingle, Fixed3D, Light3D, XpThemes }
}
