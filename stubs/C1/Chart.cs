// Stand-in for ComponentOne C1Chart (not served by any registry): a 2D chart control that draws its series
// (XY plot, bar and radar groups on X, Y and Y2 axes) with header, footer, legend, labels and alarm zones,
// maps between screen and data coordinates and saves/loads its settings; written from the callers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;

namespace C1.Win.C1Chart
{
    public enum AlarmZoneShapeEnum { Rectangle, Ellipse, Polygon }
    public enum AlignHorzEnum { Near, Center, Far, General }
    public enum AlignImageEnum { Left, Right, Top, Bottom, Center }
    public enum AnnotationMethodEnum { Values, ValueLabels, Mixed, DateTimeFormat }
    public enum AttachMethodEnum { Coordinate, DataCoordinate, DataIndex, DataIndexY }
    public enum AutoLabelArrangementMethodEnum { Adjust, Optimize }
    public enum BorderStyleEnum { None, Solid, Dashed, Dotted, DashDot, DashDotDot, Double, Groove, Ridge, Inset, Outset, Raised, RaisedBevel, Fillet, Opaque, Empty, PlainLine }
    public enum Chart2DTypeEnum { XYPlot, Pie, Bar, Area, Polar, Radar, Bubble, HiLo, HiLoOpenClose, Candle, Gantt, Step, Histogram }
    public enum ChartRegionEnum { Outside, ChartArea, PlotArea, AxisX, AxisY, AxisY2, Header, Footer, Legend }
    public enum ColorGeneration { Standard, JellyBeans, Pastel, Grayscale, Custom }
    public enum CompassEnum { North, South, East, West }
    public enum FillTypeEnum { Solid, Gradient, Hatch, Texture }
    public enum FitTypeEnum { None, Spline, Polygon, Beziers }
    /// <summary>Hatch styles numbered as System.Drawing.Drawing2D.HatchStyle (the callers cast between both);
    /// None (0) and -1 draw no hatching.</summary>
    public enum HatchStyleEnum { None = 0, Vertical = 1, ForwardDiagonal = 2, BackwardDiagonal = 3, Cross = 4, DiagonalCross = 5, Percent05 = 6, Percent10 = 7, Percent20 = 8, Percent25 = 9, Percent50 = 12 }
    public enum LabelCompassEnum { Auto, North, South, East, West, NorthEast, NorthWest, SouthEast, SouthWest, Center }
    public enum LinePatternEnum { None, Solid, Dash, Dot, DashDot, DashDotDot, Self }
    public enum PlotElementEnum { Default, Points, Lines, Series, Bar }
    public enum PlotFilterMethodEnum { Inclusive, Exclusive }
    public enum PolygonSourceEnum { ManuallySet, FixedPointCollection, ChartDataSeries }
    public enum SeriesDisplayEnum { Show, Hide, Exclude, ExcludeHoles }
    public enum SymbolShapeEnum { None, Dot, Box, Tri, Diamond, Star, VerticalLine, HorizontalLine, Cross, Circle, Square, InvertedTri, DiagonalCross, OpenTri, OpenDiamond, OpenInvertedTri }
    public enum TickLabelsEnum { None, Low, High, NextToAxis }
    public enum TickMarksEnum { None, Cross, Inside, Outside }

    /// <summary>Asks the chart to draw anew when a setting changes.</summary>
    public abstract class ChartPart
    {
        internal C1Chart Chart;
        /// <summary>
        /// Only setters that call Changed make the chart redraw. The plain auto-properties in these
        /// classes, such as Thickness, Pattern or ClusterWidth, store their value without a repaint
        /// in this stub, while the library's chart redraws after any property change.
        /// </summary>
        protected void Changed() { Chart?.Invalidate(); }
        internal virtual void Bind(C1Chart chart)
        {
            Chart = chart;
            foreach (var p in GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.GetIndexParameters().Length == 0 && p.CanRead && typeof(ChartPart).IsAssignableFrom(p.PropertyType)))
            {
                var v = p.GetValue(this);
                if (v is ChartPart part && part != this && part.Chart != chart) part.Bind(chart);
                if (v is IChartList && v is IEnumerable list) foreach (var o in list) (o as ChartPart)?.Bind(chart);
            }
        }
    }
    internal interface IChartList { void ClearItems(); object AddNewItem(); }

    public class ChartRounding : ChartPart { private int _all; public int All { get { return _all; } set { _all = value; Changed(); } } }
    public class Border : ChartPart
    {
        private BorderStyleEnum _style;
        private Color _color = Color.Black;
        public BorderStyleEnum BorderStyle { get { return _style; } set { _style = value; Changed(); } }
        public Color Color { get { return _color; } set { _color = value; Changed(); } }
        public int Thickness { get; set; } = 1;
        public ChartRounding Rounding { get; } = new ChartRounding();
    }

    /// <summary>Colors, font, border and alignment of a chart element.</summary>
    public class ChartStyle : ChartPart
    {
        private Color _back = Color.Transparent, _back2 = Color.Transparent, _fore = Color.Black;
        private Font _font;
        private bool _opaque;
        public Color BackColor { get { return _back; } set { _back = value; Changed(); } }
        public Color BackColor2 { get { return _back2; } set { _back2 = value; Changed(); } }
        public Color ForeColor { get { return _fore; } set { _fore = value; Changed(); } }
        public Font Font { get { return _font ?? Chart?.Font ?? Control.DefaultFont; } set { _font = value; Changed(); } }
        public bool Opaque { get { return _opaque; } set { _opaque = value; Changed(); } }
        public bool Autowrap { get; set; }
        public AlignHorzEnum HorizontalAlignment { get; set; } = AlignHorzEnum.Center;
        public AlignImageEnum ImageAlignment { get; set; } = AlignImageEnum.Left;
        public Border Border { get; } = new Border();
        public void ResetBorder() { Border.BorderStyle = BorderStyleEnum.None; Border.Color = Color.Black; Border.Rounding.All = 0; }
        public void ResetFont() { _font = null; Changed(); }
        public void ResetForeColor() { ForeColor = Color.Black; }
        public void ResetBackColor() { BackColor = Color.Transparent; }
    }

    public class Title : ChartPart
    {
        private string _text = "";
        private bool _visible = true;
        public string Text { get { return _text; } set { _text = value ?? ""; Changed(); } }
        public bool Visible { get { return _visible; } set { _visible = value; Changed(); } }
        public CompassEnum Compass { get; set; }
        public ChartStyle Style { get; } = new ChartStyle();
    }

    public class ChartLegend : ChartPart
    {
        private bool _visible;
        private CompassEnum _compass = CompassEnum.East;
        public bool Visible { get { return _visible; } set { _visible = value; Changed(); } }
        public CompassEnum Compass { get { return _compass; } set { _compass = value; Changed(); } }
        public string Text { get; set; } = "";
        public ChartStyle Style { get; } = new ChartStyle();
        public void ResetStyle() { Style.ResetBorder(); Style.ResetFont(); Style.ResetForeColor(); Style.ResetBackColor(); }
    }

    public class ChartGridLines : ChartPart
    {
        private bool _visible;
        private Color _color = Color.LightGray;
        public bool Visible { get { return _visible; } set { _visible = value; Changed(); } }
        public Color Color { get { return _color; } set { _color = value; Changed(); } }
        public bool AutoSpace { get; set; } = true;
        /// <summary>
        /// Pattern is never read when drawing in this stub, and DrawAxis always draws grid lines
        /// dotted; the library draws the line pattern chosen here.
        /// </summary>
        public LinePatternEnum Pattern { get; set; } = LinePatternEnum.Dot;
    }

    public class ValueLabel : ChartPart
    {
        public double NumericValue { get; set; }
        public string Text { get; set; } = "";
        public bool GridLine { get; set; }
    }

    public class ValueLabelsCollection : ChartPart, IEnumerable<ValueLabel>, IChartList
    {
        private readonly List<ValueLabel> _list = new List<ValueLabel>();
        public int Count { get { return _list.Count; } }
        public ValueLabel this[int index] { get { return _list[index]; } }
        public ValueLabel AddNewLabel() { var v = new ValueLabel(); v.Bind(Chart); _list.Add(v); Changed(); return v; }
        public void Clear() { _list.Clear(); Changed(); }
        public IEnumerator<ValueLabel> GetEnumerator() { return _list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
        void IChartList.ClearItems() { Clear(); }
        object IChartList.AddNewItem() { return AddNewLabel(); }
    }

    /// <summary>A chart axis; Min and Max follow the data while AutoMin/AutoMax are set.</summary>
    public class Axis : ChartPart
    {
        internal string Key;
        private double _min, _max = 1;
        private bool _autoMin = true, _autoMax = true, _visible = true, _reversed;
        private string _text = "";
        private Font _font;
        private Color _fore = Color.Black;
        internal Axis(string key) { Key = key; _visible = key != "AxisY2"; }
        public Axis() : this("AxisX") { }

        public double Min { get { return _autoMin ? Chart?.AutoRange(this).Item1 ?? _min : _min; } set { _min = value; _autoMin = false; Changed(); } }
        public double Max { get { return _autoMax ? Chart?.AutoRange(this).Item2 ?? _max : _max; } set { _max = value; _autoMax = false; Changed(); } }
        public bool AutoMin { get { return _autoMin; } set { _autoMin = value; Changed(); } }
        public bool AutoMax { get { return _autoMax; } set { _autoMax = value; Changed(); } }
        public void SetMinMax(double min, double max) { Min = min; Max = max; }
        public bool Visible { get { return _visible; } set { _visible = value; Changed(); } }
        public bool Reversed { get { return _reversed; } set { _reversed = value; Changed(); } }
        public string Text { get { return _text; } set { _text = value ?? ""; Changed(); } }
        public Font Font { get { return _font ?? Chart?.Font ?? Control.DefaultFont; } set { _font = value; Changed(); } }
        public Color ForeColor { get { return _fore; } set { _fore = value; Changed(); } }
        public void ResetFont() { _font = null; Changed(); }
        public void ResetForeColor() { ForeColor = Color.Black; }
        public AnnotationMethodEnum AnnoMethod { get; set; }
        public bool NoAnnoOverlap { get; set; }
        public bool OnTop { get; set; }
        public int Thickness { get; set; } = 1;
        /// <summary>
        /// TickLabels, TickMajor, TickMinor and OnTop are only stored in this stub. DrawAxis always
        /// puts the annotations next to the axis, with short tick marks outside it, whereas the
        /// library draws ticks and labels as these settings say.
        /// </summary>
        public TickLabelsEnum TickLabels { get; set; } = TickLabelsEnum.NextToAxis;
        public TickMarksEnum TickMajor { get; set; } = TickMarksEnum.Outside;
        public TickMarksEnum TickMinor { get; set; } = TickMarksEnum.None;
        public ChartGridLines GridMajor { get; } = new ChartGridLines();
        public ChartGridLines GridMinor { get; } = new ChartGridLines();
        public ValueLabelsCollection ValueLabels { get; } = new ValueLabelsCollection();
        /// <summary>The step between the annotated values.</summary>
        public double UnitMajor { get { return NiceStep(Max - Min, 8); } }

        internal static double NiceStep(double range, int count)
        {
            if (!(range > 0) || double.IsInfinity(range)) return 1;
            double raw = range / Math.Max(1, count), mag = Math.Pow(10, Math.Floor(Math.Log10(raw))), f = raw / mag;
            return (f < 1.5 ? 1 : f < 3 ? 2 : f < 7 ? 5 : 10) * mag;
        }
    }

    public class ChartMargins : ChartPart
    {
        public int Left { get; set; } = 10;
        public int Top { get; set; } = 10;
        public int Right { get; set; } = 10;
        public int Bottom { get; set; } = 10;
        public void SetMargins(int left, int top, int right, int bottom) { Left = left; Top = top; Right = right; Bottom = bottom; Changed(); }
    }

    public class PolygonData : ChartPart
    {
        public ChartDataArray PointData { get; } = new ChartDataArray();
        public PolygonSourceEnum PolygonSource { get; set; }
        public int SeriesIndex { get; set; }
    }

    /// <summary>A marked area of the plot in data coordinates (rectangle, ellipse or polygon).</summary>
    public class AlarmZone : ChartPart
    {
        private bool _visible = true;
        public string Name { get; set; } = "";
        public AlarmZoneShapeEnum Shape { get; set; }
        public double NearExtent { get; set; }
        public double FarExtent { get; set; }
        public double LowerExtent { get; set; }
        public double UpperExtent { get; set; }
        public int GroupIndex { get; set; }
        public int MinWidth { get; set; }
        public int MinHeight { get; set; }
        public Color BackColor { get; set; } = Color.FromArgb(64, Color.Red);
        public Color ForeColor { get; set; } = Color.Black;
        public HatchStyle PatternStyle { get; set; } = HatchStyle.Cross;
        public bool PatternVisible { get; set; }
        public bool Visible { get { return _visible; } set { _visible = value; Changed(); } }
        public PolygonData PolygonData { get; } = new PolygonData();
        public bool IsInsideZone(int x, int y) { var p = Chart?.ZonePath(this); return p != null && p.IsVisible(x, y); }
    }

    public class AlarmZonesCollection : ChartPart, IEnumerable<AlarmZone>, IChartList
    {
        private readonly List<AlarmZone> _list = new List<AlarmZone>();
        public int Count { get { return _list.Count; } }
        public AlarmZone this[int index] { get { return _list[index]; } }
        public AlarmZone this[string name] { get { return _list.FirstOrDefault(z => z.Name == name); } }
        public int Add(AlarmZone zone) { zone.Bind(Chart); _list.Add(zone); Changed(); return _list.Count - 1; }
        public AlarmZone AddNewZone() { var z = new AlarmZone(); Add(z); return z; }
        public AlarmZone InsertNewZone(int index) { var z = new AlarmZone(); z.Bind(Chart); _list.Insert(Math.Max(0, Math.Min(index, _list.Count)), z); Changed(); return z; }
        public void Remove(AlarmZone zone) { _list.Remove(zone); Changed(); }
        public void Clear() { _list.Clear(); Changed(); }
        /// <summary>The topmost visible zone under a point, or Nothing.</summary>
        public AlarmZone AlarmZoneAtCoord(int x, int y) { return _list.LastOrDefault(z => z.Visible && z.IsInsideZone(x, y)); }
        public IEnumerator<AlarmZone> GetEnumerator() { return _list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
        void IChartList.ClearItems() { Clear(); }
        object IChartList.AddNewItem() { return AddNewZone(); }
    }

    public class PlotArea : ChartPart
    {
        private Color _back = Color.Transparent, _back2 = Color.Transparent, _fore = Color.Black;
        private bool _boxed, _visible = true;
        public Color BackColor { get { return _back; } set { _back = value; Changed(); } }
        public Color BackColor2 { get { return _back2; } set { _back2 = value; Changed(); } }
        public Color ForeColor { get { return _fore; } set { _fore = value; Changed(); } }
        public HatchStyleEnum HatchStyle { get; set; } = (HatchStyleEnum)(-1);
        public bool Boxed { get { return _boxed; } set { _boxed = value; Changed(); } }
        public bool Opaque { get; set; }
        public bool UseAntiAlias { get; set; }
        public bool Visible { get { return _visible; } set { _visible = value; Changed(); } }
        public Point Location { get { return Chart?.PlotRect.Location ?? Point.Empty; } }
        public Size Size { get { return Chart?.PlotRect.Size ?? Size.Empty; } }
        public AlarmZonesCollection AlarmZones { get; } = new AlarmZonesCollection();
    }

    public class Area : ChartPart
    {
        private bool _visible = true;
        /// <summary>False hides the plot area, axes, series and labels.</summary>
        public bool Visible { get { return _visible; } set { _visible = value; Changed(); } }
        public Axis AxisX { get; } = new Axis("AxisX");
        public Axis AxisY { get; } = new Axis("AxisY");
        public Axis AxisY2 { get; } = new Axis("AxisY2");
        public PlotArea PlotArea { get; } = new PlotArea();
        public ChartStyle Style { get; } = new ChartStyle();
        public ChartMargins Margins { get; } = new ChartMargins();
        /// <summary>An axis by its name: AxisX, AxisY or AxisY2.</summary>
        public Axis Axes(string name)
        {
            switch ((name ?? "").Trim().ToUpperInvariant())
            {
                case "AXISX": case "X": return AxisX;
                case "AXISY": case "Y": return AxisY;
                case "AXISY2": case "Y2": return AxisY2;
            }
            return null;
        }
        public void ResetSizeDefault() { Margins.SetMargins(10, 10, 10, 10); }
        public void ResetStyle() { Style.ResetBorder(); Style.ResetFont(); Style.ResetForeColor(); Style.ResetBackColor(); }
    }

    /// <summary>Values of one kind of a series (X, Y, ... or points).</summary>
    public class ChartDataArray : ChartPart, IEnumerable
    {
        internal readonly List<object> Values = new List<object>();
        public int Count { get { return Values.Count; } }
        public int Length { get { return Values.Count; } set { while (Values.Count < value) Values.Add(0.0); if (Values.Count > value) Values.RemoveRange(value, Values.Count - value); Changed(); } }
        public object this[int index] { get { return index >= 0 && index < Values.Count ? Values[index] : double.NaN; } set { while (Values.Count <= index) Values.Add(0.0); Values[index] = value; Changed(); } }
        public int Add(object value) { Values.Add(value); Changed(); return Values.Count - 1; }
        public void Clear() { Values.Clear(); Changed(); }
        public void CopyDataIn(object data)
        {
            Values.Clear();
            if (data is IEnumerable e) foreach (var o in e) Values.Add(o);
            Changed();
        }
        public Array CopyDataOut()
        {
            if (Values.Count > 0 && Values.All(v => v is PointF)) return Values.Cast<PointF>().ToArray();
            return Values.Select(ToDouble).ToArray();
        }
        internal static double ToDouble(object v)
        {
            if (v == null) return double.NaN;
            if (v is PointF p) return p.Y;
            if (v is DateTime d) return d.ToOADate();
            try { return Convert.ToDouble(v, CultureInfo.CurrentCulture); } catch (Exception) { return double.NaN; }
        }
        public IEnumerator GetEnumerator() { return Values.GetEnumerator(); }
    }

    public class ChartLineStyle : ChartPart
    {
        private Color _color = Color.Empty;
        private LinePatternEnum _pattern = LinePatternEnum.Solid;
        private int _thickness = 1;
        public Color Color { get { return _color; } set { _color = value; Changed(); } }
        public LinePatternEnum Pattern { get { return _pattern; } set { _pattern = value; Changed(); } }
        public int Thickness { get { return _thickness; } set { _thickness = value; Changed(); } }
    }

    public class ChartSymbolStyle : ChartPart
    {
        private Color _color = Color.Empty;
        private SymbolShapeEnum _shape = SymbolShapeEnum.Dot;
        private int _size = 5;
        public Color Color { get { return _color; } set { _color = value; Changed(); } }
        public SymbolShapeEnum Shape { get { return _shape; } set { _shape = value; Changed(); } }
        public int Size { get { return _size; } set { _size = value; Changed(); } }
    }

    /// <summary>
    /// In this stub only Color1 is used when drawing, together with Alpha for filled radar series.
    /// FillType, Color2 and the outline settings are stored but never drawn, while the library
    /// paints gradient, hatch and texture fills and outlines from them.
    /// </summary>
    public class ChartFillStyle : ChartPart
    {
        public int Alpha { get; set; } = 255;
        public Color Color1 { get; set; } = Color.Empty;
        public Color Color2 { get; set; } = Color.Empty;
        public FillTypeEnum FillType { get; set; }
        public Color OutlineColor { get; set; } = Color.Empty;
        public int OutlineThickness { get; set; } = 1;
    }

    public class ChartDataSeries : ChartPart
    {
        private SeriesDisplayEnum _display;
        public ChartDataSeries() { }
        public string Label { get; set; } = "";
        public bool LegendEntry { get; set; } = true;
        public bool AutoEnumerate { get; set; }
        public SeriesDisplayEnum Display { get { return _display; } set { _display = value; Changed(); } }
        public FitTypeEnum FitType { get; set; }
        public int PlotFilter { get; set; }
        public PlotFilterMethodEnum PlotFilterMethod { get; set; }
        public string TooltipText { get; set; } = "";
        public string TooltipTextLegend { get; set; } = "";
        public ChartLineStyle LineStyle { get; } = new ChartLineStyle();
        public ChartSymbolStyle SymbolStyle { get; } = new ChartSymbolStyle();
        public ChartFillStyle FillStyle { get; } = new ChartFillStyle();
        public ChartDataArray X { get; } = new ChartDataArray();
        public ChartDataArray Y { get; } = new ChartDataArray();
        public ChartDataArray Y1 { get; } = new ChartDataArray();
        public ChartDataArray Y2 { get; } = new ChartDataArray();
        public ChartDataArray Y3 { get; } = new ChartDataArray();
        public ChartDataArray PointData { get; } = new ChartDataArray();
        /// <summary>The number of points.</summary>
        public int Length { get { return Math.Max(PointData.Count, AutoEnumerate ? Y.Count : Math.Min(X.Count, Y.Count)); } }
        /// <summary>The data point i (from PointData, else from X and Y; X is the index with AutoEnumerate).</summary>
        internal PointF? Point(int i)
        {
            if (PointData.Count > i && PointData[i] is PointF p) return p;
            if (i >= Y.Count) return null;
            double x = AutoEnumerate || i >= X.Count ? i : ChartDataArray.ToDouble(X[i]), y = ChartDataArray.ToDouble(Y[i]);
            if (double.IsNaN(x) || double.IsNaN(y)) return null;
            return new PointF((float)x, (float)y);
        }
    }

    public class ChartDataSeriesCollection : ChartPart, IEnumerable<ChartDataSeries>, IChartList
    {
        private readonly List<ChartDataSeries> _list = new List<ChartDataSeries>();
        public int Count { get { return _list.Count; } }
        public ChartDataSeries this[int index] { get { return _list[index]; } }
        public int Add(ChartDataSeries series) { series.Bind(Chart); _list.Add(series); Changed(); return _list.Count - 1; }
        public ChartDataSeries AddNewSeries() { var s = new ChartDataSeries(); Add(s); return s; }
        public int IndexOf(ChartDataSeries series) { return _list.IndexOf(series); }
        public void Remove(ChartDataSeries series) { _list.Remove(series); Changed(); }
        public void RemoveAt(int index) { _list.RemoveAt(index); Changed(); }
        public void Clear() { _list.Clear(); Changed(); }
        public IEnumerator<ChartDataSeries> GetEnumerator() { return _list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
        void IChartList.ClearItems() { Clear(); }
        object IChartList.AddNewItem() { return AddNewSeries(); }
    }

    public class ChartData : ChartPart
    {
        public ChartDataSeriesCollection SeriesList { get; } = new ChartDataSeriesCollection();
    }

    public class ChartBar : ChartPart
    {
        public Color BarLineColor { get; set; } = Color.Transparent;
        public int BarLineThickness { get; set; }
        public int ClusterOverlap { get; set; }
        public int ClusterWidth { get; set; } = 50;
    }

    public class ChartRadar : ChartPart
    {
        public bool Degrees { get; set; } = true;
        public bool Filled { get; set; }
        public bool FlatGridLines { get; set; }
        public double Start { get; set; }
    }

    public class ChartGroup : ChartPart
    {
        private Chart2DTypeEnum _type;
        private bool _visible = true;
        internal int Index;
        public Chart2DTypeEnum ChartType { get { return _type; } set { _type = value; Changed(); } }
        public bool Visible { get { return _visible; } set { _visible = value; Changed(); } }
        public bool LegendReversed { get; set; }
        public ChartData ChartData { get; } = new ChartData();
        public ChartBar Bar { get; } = new ChartBar();
        public ChartRadar Radar { get; } = new ChartRadar();

        /// <summary>The data coordinates of a screen point (on this group's axes).</summary>
        public bool CoordToDataCoord(int x, int y, ref double dataX, ref double dataY)
        {
            if (Chart == null) return false;
            var d = Chart.ToData(this, new PointF(x, y));
            dataX = d.X; dataY = d.Y;
            return Chart.PlotRect.Contains(x, y);
        }
        /// <summary>The series and point nearest to a screen point; returns the distance in pixels.</summary>
        public int CoordToSeriesIndex(int x, int y, PlotElementEnum element, ref int seriesIndex, ref int pointIndex)
        {
            int distance = int.MaxValue;
            return CoordToSeriesIndex(x, y, element, ref seriesIndex, ref pointIndex, ref distance) ? distance : -1;
        }
        /// <summary>
        /// The element argument is ignored in this stub: the search always measures the distance to
        /// data points. The library uses the element to choose what is hit-tested, such as lines or
        /// whole series.
        /// </summary>
        public bool CoordToSeriesIndex(int x, int y, PlotElementEnum element, ref int seriesIndex, ref int pointIndex, ref int distance)
        {
            seriesIndex = pointIndex = -1; distance = int.MaxValue;
            if (Chart == null) return false;
            double best = double.MaxValue;
            var list = ChartData.SeriesList;
            for (int s = 0; s < list.Count; s++)
            {
                if (list[s].Display != SeriesDisplayEnum.Show) continue;
                for (int i = 0; i < list[s].Length; i++)
                {
                    var p = list[s].Point(i);
                    if (p == null) continue;
                    var sp = Chart.ToScreen(this, p.Value);
                    double d = Math.Sqrt((sp.X - x) * (sp.X - x) + (sp.Y - y) * (sp.Y - y));
                    if (d < best) { best = d; seriesIndex = s; pointIndex = i; }
                }
            }
            if (seriesIndex < 0) return false;
            distance = (int)Math.Round(best);
            return true;
        }
    }

    public class ChartGroups : ChartPart, IEnumerable<ChartGroup>
    {
        private readonly ChartGroup[] _groups = { new ChartGroup { Index = 0 }, new ChartGroup { Index = 1 } };
        public ChartGroup Group0 { get { return _groups[0]; } }
        public ChartGroup Group1 { get { return _groups[1]; } }
        public ChartGroup this[int index] { get { return _groups[index]; } }
        public int Count { get { return 2; } }
        public IEnumerator<ChartGroup> GetEnumerator() { return ((IEnumerable<ChartGroup>)_groups).GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class AttachMethodData : ChartPart
    {
        public int GroupIndex { get; set; }
        public int SeriesIndex { get; set; }
        public int PointIndex { get; set; }
        public double X { get; set; }
        public double Y { get; set; }
    }

    /// <summary>A text (and image) placed at a data coordinate or a data point.</summary>
    public class Label : ChartPart
    {
        private string _text = "";
        private bool _visible;
        public string Text { get { return _text; } set { _text = value ?? ""; Changed(); } }
        public bool Visible { get { return _visible; } set { _visible = value; Changed(); } }
        public Image Image { get; set; }
        public AttachMethodEnum AttachMethod { get; set; }
        public AttachMethodData AttachMethodData { get; } = new AttachMethodData();
        public LabelCompassEnum Compass { get; set; }
        /// <summary>
        /// Connected is only stored in this stub, and no line is drawn from the label to its anchor
        /// point; the library draws that connecting line when it is set.
        /// </summary>
        public bool Connected { get; set; }
        public int Offset { get; set; }
        public string TooltipText { get; set; } = "";
        public ChartStyle Style { get; } = new ChartStyle();
    }

    public class LabelsCollection : ChartPart, IEnumerable<Label>, IChartList
    {
        private readonly List<Label> _list = new List<Label>();
        public int Count { get { return _list.Count; } }
        public Label this[int index] { get { return _list[index]; } }
        public Label AddNewLabel() { var l = new Label(); l.Bind(Chart); _list.Add(l); Changed(); return l; }
        public int IndexOf(Label label) { return _list.IndexOf(label); }
        public void Remove(Label label) { _list.Remove(label); Changed(); }
        public void RemoveAll() { _list.Clear(); Changed(); }
        public IEnumerator<Label> GetEnumerator() { return _list.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
        void IChartList.ClearItems() { RemoveAll(); }
        object IChartList.AddNewItem() { return AddNewLabel(); }
    }

    public class ChartAutoLabelArrangement : ChartPart { public AutoLabelArrangementMethodEnum Method { get; set; } }

    public class ChartLabels : ChartPart
    {
        public LabelsCollection LabelsCollection { get; } = new LabelsCollection();
        public ChartAutoLabelArrangement AutoArrangement { get; } = new ChartAutoLabelArrangement();
        /// <summary>Finds the visible label under a screen point.</summary>
        public bool LabelFromCoord(int x, int y, ref int index)
        {
            if (Chart == null) return false;
            for (int i = LabelsCollection.Count - 1; i >= 0; i--)
            {
                var l = LabelsCollection[i];
                if (l.Visible && Chart.LabelRect(l).Contains(x, y)) { index = i; return true; }
            }
            return false;
        }
    }

    /// <summary>
    /// Enabled is only stored in this stub and no mouse zooming, scrolling or rotating happens,
    /// which the library's chart interaction provides.
    /// </summary>
    public class ChartInteraction : ChartPart { public bool Enabled { get; set; } }
    public class ChartToolTip : ChartPart { public bool Enabled { get; set; } }

    /// <summary>The chart control.</summary>
    public class C1Chart : Control, ISupportInitialize
    {
        private static readonly Color[] Palette = { Color.FromArgb(31, 119, 180), Color.FromArgb(255, 127, 14), Color.FromArgb(44, 160, 44), Color.FromArgb(214, 39, 40), Color.FromArgb(148, 103, 189), Color.FromArgb(140, 86, 75), Color.FromArgb(227, 119, 194), Color.FromArgb(127, 127, 127) };
        private static readonly Color[] JellyBeans = { Color.Red, Color.Blue, Color.Green, Color.Orange, Color.Purple, Color.DarkCyan, Color.Magenta, Color.Olive };
        private int _updating;
        private readonly ToolTip _tip = new ToolTip();
        private Rectangle _plot, _header, _footer, _legend;
        internal Rectangle PlotRect { get { if (_plot.IsEmpty) DoLayout(); return _plot; } }

        public C1Chart()
        {
            SetStyle(ControlStyles.SupportsTransparentBackColor, true);
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            BackColor = Color.White;
            Init();
        }
        private void Init()
        {
            ChartArea = new Area(); ChartGroups = new ChartGroups(); ChartLabels = new ChartLabels();
            Header = new Title { Compass = CompassEnum.North, Visible = false }; Footer = new Title { Compass = CompassEnum.South, Visible = false };
            Legend = new ChartLegend(); Style = new ChartStyle(); Interaction = new ChartInteraction(); ToolTip = new ChartToolTip();
            foreach (var p in new ChartPart[] { ChartArea, ChartGroups, ChartLabels, Header, Footer, Legend, Style, Interaction, ToolTip }) p.Bind(this);
            foreach (var g in ChartGroups) g.Bind(this);
        }

        public Area ChartArea { get; private set; }
        public ChartGroups ChartGroups { get; private set; }
        public ChartLabels ChartLabels { get; private set; }
        public Title Header { get; private set; }
        public Title Footer { get; private set; }
        public ChartLegend Legend { get; private set; }
        public ChartStyle Style { get; private set; }
        public ChartInteraction Interaction { get; private set; }
        public ChartToolTip ToolTip { get; private set; }
        /// <summary>
        /// Only JellyBeans gets its own colours in SeriesColor. Pastel, Grayscale and Custom all
        /// fall back to the standard palette in this stub, whereas the library generates a distinct
        /// colour set for each scheme.
        /// </summary>
        public ColorGeneration ColorGeneration { get; set; }
        public new BorderStyle BorderStyle { get; set; }
        public bool UseAntiAliasedGraphics { get; set; }
        public bool UseAntiAliasedText { get; set; }
        /// <summary>The largest Y value of the shown series.</summary>
        public double MaxValue { get { return AllPoints(0).Concat(AllPoints(1)).Select(p => (double)p.Y).DefaultIfEmpty(0).Max(); } }
        /// <summary>Designer settings (kept; the stand-in's own settings format is written by SaveChartToString).</summary>
        public string PropBag { get; set; } = "";

        public void BeginInit() { _updating++; }
        public void EndInit() { if (--_updating <= 0) { _updating = 0; Invalidate(); } }
        public void Reset() { Init(); Invalidate(); }
        public void ShowProperties()
        {
            using (var f = new Form { Text = Name, Width = 420, Height = 560, StartPosition = FormStartPosition.CenterParent })
            {
                f.Controls.Add(new PropertyGrid { Dock = DockStyle.Fill, SelectedObject = this });
                f.ShowDialog(FindForm());
            }
        }
        protected override void OnResize(EventArgs e) { base.OnResize(e); _plot = Rectangle.Empty; Invalidate(); }
        public new void Invalidate() { _plot = Rectangle.Empty; _ranges.Clear(); base.Invalidate(); }
        private readonly Dictionary<Axis, Tuple<double, double>> _ranges = new Dictionary<Axis, Tuple<double, double>>();

        // ---------------------------------------------------------------- data ranges and mapping
        private IEnumerable<PointF> AllPoints(int group)
        {
            var g = ChartGroups[group];
            if (!g.Visible) yield break;
            foreach (var s in g.ChartData.SeriesList.Where(s => s.Display == SeriesDisplayEnum.Show))
                for (int i = 0; i < s.Length; i++) { var p = s.Point(i); if (p.HasValue) yield return p.Value; }
        }
        internal Axis YAxis(ChartGroup g) { return g.Index == 1 && ChartArea.AxisY2.Visible ? ChartArea.AxisY2 : ChartArea.AxisY; }
        /// <summary>The data range of an axis rounded out to its step.</summary>
        internal Tuple<double, double> AutoRange(Axis axis)
        {
            Tuple<double, double> r;
            if (!_ranges.TryGetValue(axis, out r)) _ranges[axis] = r = ComputeRange(axis);
            return r;
        }
        private Tuple<double, double> ComputeRange(Axis axis)
        {
            IEnumerable<double> values;
            if (axis.Key == "AxisX") values = AllPoints(0).Concat(AllPoints(1)).Select(p => (double)p.X);
            else if (axis.Key == "AxisY2") values = AllPoints(1).Select(p => (double)p.Y);
            else values = AllPoints(0).Concat(ChartArea.AxisY2.Visible ? Enumerable.Empty<PointF>() : AllPoints(1)).Select(p => (double)p.Y);
            var list = values.Where(v => !double.IsNaN(v) && !double.IsInfinity(v)).ToList();
            bool bars = ChartGroups.Any(g => g.ChartType == Chart2DTypeEnum.Bar && g.Visible);
            if (bars && axis.Key != "AxisX") list.Add(0);
            if (list.Count == 0) return Tuple.Create(0.0, 10.0);
            double min = list.Min(), max = list.Max();
            if (bars && axis.Key == "AxisX") { min -= 0.5; max += 0.5; return Tuple.Create(min, max); }
            if (min == max) { min -= 1; max += 1; }
            double step = Axis.NiceStep(max - min, 8);
            return Tuple.Create(axis.AutoMin ? Math.Floor(min / step) * step : min, axis.AutoMax ? Math.Ceiling(max / step) * step : max);
        }
        private static double Frac(Axis a, double v)
        {
            double min = a.Min, max = a.Max;
            double f = max == min ? 0 : (v - min) / (max - min);
            return a.Reversed ? 1 - f : f;
        }
        internal PointF ToScreen(ChartGroup g, PointF p)
        {
            var rc = PlotRect;
            if (g.ChartType == Chart2DTypeEnum.Radar || g.ChartType == Chart2DTypeEnum.Polar)
            {
                var ya = YAxis(g);
                double r = Math.Max(0, Frac(ya, p.Y)) * Math.Min(rc.Width, rc.Height) / 2;
                double ang = (g.Radar.Degrees ? p.X : p.X * 180 / Math.PI) + g.Radar.Start;
                if (g.ChartType == Chart2DTypeEnum.Radar && !g.Radar.Degrees) ang = p.X * 360.0 / Math.Max(1, MaxPointCount(g)) + g.Radar.Start;
                double rad = (90 - ang) * Math.PI / 180;
                return new PointF((float)(rc.X + rc.Width / 2.0 + r * Math.Cos(rad)), (float)(rc.Y + rc.Height / 2.0 - r * Math.Sin(rad)));
            }
            return new PointF((float)(rc.X + Frac(ChartArea.AxisX, p.X) * rc.Width), (float)(rc.Bottom - Frac(YAxis(g), p.Y) * rc.Height));
        }
        internal PointF ToData(ChartGroup g, PointF s)
        {
            var rc = PlotRect;
            Axis xa = ChartArea.AxisX, ya = YAxis(g);
            double fx = rc.Width == 0 ? 0 : (s.X - rc.X) / (double)rc.Width, fy = rc.Height == 0 ? 0 : (rc.Bottom - s.Y) / (double)rc.Height;
            if (xa.Reversed) fx = 1 - fx;
            if (ya.Reversed) fy = 1 - fy;
            return new PointF((float)(xa.Min + fx * (xa.Max - xa.Min)), (float)(ya.Min + fy * (ya.Max - ya.Min)));
        }
        private int MaxPointCount(ChartGroup g) { return g.ChartData.SeriesList.Select(s => s.Length).DefaultIfEmpty(0).Max(); }

        public ChartRegionEnum ChartRegionFromCoord(int x, int y)
        {
            if (!ClientRectangle.Contains(x, y)) return ChartRegionEnum.Outside;
            DoLayout();
            if (Header.Visible && _header.Contains(x, y)) return ChartRegionEnum.Header;
            if (Footer.Visible && _footer.Contains(x, y)) return ChartRegionEnum.Footer;
            if (Legend.Visible && _legend.Contains(x, y)) return ChartRegionEnum.Legend;
            if (_plot.Contains(x, y)) return ChartRegionEnum.PlotArea;
            if (y >= _plot.Bottom && x >= _plot.Left && x <= _plot.Right) return ChartRegionEnum.AxisX;
            if (x < _plot.Left && y >= _plot.Top && y <= _plot.Bottom) return ChartRegionEnum.AxisY;
            if (x > _plot.Right && y >= _plot.Top && y <= _plot.Bottom && ChartArea.AxisY2.Visible) return ChartRegionEnum.AxisY2;
            return ChartRegionEnum.ChartArea;
        }

        private Color SeriesColor(int group, int index, ChartDataSeries s)
        {
            if (!s.LineStyle.Color.IsEmpty) return s.LineStyle.Color;
            var pal = ColorGeneration == ColorGeneration.JellyBeans ? JellyBeans : Palette;
            return pal[(index + group * 3) % pal.Length];
        }

        // ---------------------------------------------------------------- layout and drawing
        /// <summary>A graphics for measuring text without creating the window.</summary>
        private static Graphics Measure() { return Graphics.FromImage(new Bitmap(1, 1)); }
        private void DoLayout()
        {
            using (var g = Measure()) DoLayout(g, ClientRectangle);
        }
        private void DoLayout(Graphics g, Rectangle bounds)
        {
            var m = ChartArea.Margins;
            var rc = Rectangle.FromLTRB(bounds.Left + m.Left, bounds.Top + m.Top, bounds.Right - m.Right, bounds.Bottom - m.Bottom);
            _header = _footer = _legend = Rectangle.Empty;
            if (Header.Visible && Header.Text.Length > 0) { var h = g.MeasureString(Header.Text, Header.Style.Font, rc.Width).ToSize(); _header = new Rectangle(rc.X, rc.Y, rc.Width, h.Height + 4); rc.Y += _header.Height; rc.Height -= _header.Height; }
            if (Footer.Visible && Footer.Text.Length > 0) { var h = g.MeasureString(Footer.Text, Footer.Style.Font, rc.Width).ToSize(); _footer = new Rectangle(rc.X, rc.Bottom - h.Height - 4, rc.Width, h.Height + 4); rc.Height -= _footer.Height; }
            if (Legend.Visible)
            {
                var entries = LegendEntries().ToList();
                var font = Legend.Style.Font;
                int w = entries.Select(e => (int)g.MeasureString(e.Item1.Label, font).Width).DefaultIfEmpty(0).Max() + 30;
                int h = entries.Count * (font.Height + 2) + 6 + (Legend.Text.Length > 0 ? font.Height + 2 : 0);
                switch (Legend.Compass)
                {
                    case CompassEnum.East: _legend = new Rectangle(rc.Right - w, rc.Y + (rc.Height - h) / 2, w, h); rc.Width -= w + 4; break;
                    case CompassEnum.West: _legend = new Rectangle(rc.X, rc.Y + (rc.Height - h) / 2, w, h); rc.X += w + 4; rc.Width -= w + 4; break;
                    case CompassEnum.North: _legend = new Rectangle(rc.X + (rc.Width - w) / 2, rc.Y, w, h); rc.Y += h + 4; rc.Height -= h + 4; break;
                    default: _legend = new Rectangle(rc.X + (rc.Width - w) / 2, rc.Bottom - h, w, h); rc.Height -= h + 4; break;
                }
            }
            bool radar = ChartGroups.Any(x => x.Visible && (x.ChartType == Chart2DTypeEnum.Radar || x.ChartType == Chart2DTypeEnum.Polar));
            int left = 0, bottom = 0, right = 8, top = 8;
            if (!radar)
            {
                if (ChartArea.AxisY.Visible) left = (int)g.MeasureString("-00000.0", ChartArea.AxisY.Font).Width + (ChartArea.AxisY.Text.Length > 0 ? ChartArea.AxisY.Font.Height + 4 : 0) + 6;
                if (ChartArea.AxisX.Visible) bottom = ChartArea.AxisX.Font.Height + 8 + (ChartArea.AxisX.Text.Length > 0 ? ChartArea.AxisX.Font.Height + 4 : 0);
                if (ChartArea.AxisY2.Visible) right = (int)g.MeasureString("-00000.0", ChartArea.AxisY2.Font).Width + (ChartArea.AxisY2.Text.Length > 0 ? ChartArea.AxisY2.Font.Height + 4 : 0) + 6;
            }
            _plot = Rectangle.FromLTRB(rc.Left + left, rc.Top + top, Math.Max(rc.Left + left + 1, rc.Right - right), Math.Max(rc.Top + top + 1, rc.Bottom - bottom));
        }

        private IEnumerable<Tuple<ChartDataSeries, Color>> LegendEntries()
        {
            foreach (var g in ChartGroups.Where(x => x.Visible))
            {
                var list = g.ChartData.SeriesList.ToList();
                var idx = Enumerable.Range(0, list.Count);
                if (g.LegendReversed) idx = idx.Reverse();
                foreach (var i in idx) if (list[i].LegendEntry && list[i].Display == SeriesDisplayEnum.Show && list[i].Label.Length > 0) yield return Tuple.Create(list[i], SeriesColor(g.Index, i, list[i]));
            }
        }

        internal GraphicsPath ZonePath(AlarmZone z)
        {
            var g = ChartGroups[Math.Max(0, Math.Min(1, z.GroupIndex))];
            var path = new GraphicsPath();
            if (z.Shape == AlarmZoneShapeEnum.Polygon)
            {
                var pts = z.PolygonData.PointData.Values.OfType<PointF>().Select(p => ToScreen(g, p)).ToArray();
                if (pts.Length > 2) path.AddPolygon(pts);
                return path;
            }
            var a = ToScreen(g, new PointF((float)z.NearExtent, (float)z.LowerExtent));
            var b = ToScreen(g, new PointF((float)z.FarExtent, (float)z.UpperExtent));
            var r = RectangleF.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y));
            if (r.Width < z.MinWidth) r.Width = z.MinWidth;
            if (r.Height < z.MinHeight) r.Height = z.MinHeight;
            if (z.Shape == AlarmZoneShapeEnum.Ellipse) path.AddEllipse(r); else path.AddRectangle(r);
            return path;
        }

        internal Rectangle LabelRect(Label l)
        {
            using (var g = Measure()) return LabelRect(g, l);
        }
        private Rectangle LabelRect(Graphics gr, Label l)
        {
            var grp = ChartGroups[Math.Max(0, Math.Min(1, l.AttachMethodData.GroupIndex))];
            PointF anchor;
            var d = l.AttachMethodData;
            if (l.AttachMethod == AttachMethodEnum.DataIndex || l.AttachMethod == AttachMethodEnum.DataIndexY)
            {
                var list = grp.ChartData.SeriesList;
                var p = d.SeriesIndex >= 0 && d.SeriesIndex < list.Count ? list[d.SeriesIndex].Point(d.PointIndex) : null;
                anchor = p.HasValue ? ToScreen(grp, p.Value) : PointF.Empty;
            }
            else if (l.AttachMethod == AttachMethodEnum.DataCoordinate) anchor = ToScreen(grp, new PointF((float)d.X, (float)d.Y));
            else anchor = new PointF((float)d.X, (float)d.Y);
            var size = gr.MeasureString(l.Text, l.Style.Font).ToSize();
            if (l.Image != null) { size.Width += l.Image.Width + 2; size.Height = Math.Max(size.Height, l.Image.Height); }
            size += new Size(4, 2);
            int off = l.Offset;
            switch (l.Compass)
            {
                case LabelCompassEnum.North: return new Rectangle((int)anchor.X - size.Width / 2, (int)anchor.Y - size.Height - off, size.Width, size.Height);
                case LabelCompassEnum.South: return new Rectangle((int)anchor.X - size.Width / 2, (int)anchor.Y + off, size.Width, size.Height);
                case LabelCompassEnum.West: return new Rectangle((int)anchor.X - size.Width - off, (int)anchor.Y - size.Height / 2, size.Width, size.Height);
                case LabelCompassEnum.East: return new Rectangle((int)anchor.X + off, (int)anchor.Y - size.Height / 2, size.Width, size.Height);
                case LabelCompassEnum.Center: return new Rectangle((int)anchor.X - size.Width / 2, (int)anchor.Y - size.Height / 2, size.Width, size.Height);
                // The default case covers Auto and all four diagonal compass values. NorthWest,
                // SouthEast and SouthWest labels are therefore placed above and to the right, like
                // NorthEast, in this stub. The library puts each on its own side and picks a
                // position for Auto.
                default: return new Rectangle((int)anchor.X + off, (int)anchor.Y - size.Height - off, size.Width, size.Height);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Draw(e.Graphics, ClientRectangle);
        }

        /// <summary>Draws the whole chart into a rectangle of a graphics.</summary>
        private void Draw(Graphics g, Rectangle bounds)
        {
            if (_updating > 0) return;
            g.SmoothingMode = UseAntiAliasedGraphics ? SmoothingMode.AntiAlias : SmoothingMode.Default;
            g.TextRenderingHint = UseAntiAliasedText ? System.Drawing.Text.TextRenderingHint.AntiAlias : System.Drawing.Text.TextRenderingHint.SystemDefault;
            DoLayout(g, bounds);
            using (var b = new SolidBrush(BackColor)) g.FillRectangle(b, bounds);
            FillStyle(g, ChartArea.Style, bounds);
            DrawTitle(g, Header, _header);
            DrawTitle(g, Footer, _footer);
            if (Legend.Visible) DrawLegend(g);
            if (!ChartArea.Visible) return;
            var pa = ChartArea.PlotArea;
            if (pa.Visible)
            {
                if (pa.BackColor.A > 0)
                {
                    Brush br = (int)pa.HatchStyle > 0 && (int)pa.HatchStyle <= (int)System.Drawing.Drawing2D.HatchStyle.SolidDiamond ? new HatchBrush((HatchStyle)pa.HatchStyle, pa.ForeColor, pa.BackColor)
                        : pa.BackColor2.A > 0 && pa.BackColor2 != pa.BackColor ? (Brush)new LinearGradientBrush(_plot, pa.BackColor, pa.BackColor2, 90f) : new SolidBrush(pa.BackColor);
                    using (br) g.FillRectangle(br, _plot);
                }
            }
            bool radar = ChartGroups.Any(x => x.Visible && (x.ChartType == Chart2DTypeEnum.Radar || x.ChartType == Chart2DTypeEnum.Polar));
            if (radar) DrawRadarGrid(g, ChartGroups.First(x => x.Visible && (x.ChartType == Chart2DTypeEnum.Radar || x.ChartType == Chart2DTypeEnum.Polar)));
            else { DrawAxis(g, ChartArea.AxisX, true, false); DrawAxis(g, ChartArea.AxisY, false, false); DrawAxis(g, ChartArea.AxisY2, false, true); }
            foreach (var z in pa.AlarmZones.Where(z => z.Visible))
                using (var path = ZonePath(z))
                {
                    using (var b = new SolidBrush(z.BackColor)) g.FillPath(b, path);
                    if (z.PatternVisible) using (var h = new HatchBrush(z.PatternStyle, z.ForeColor, Color.Transparent)) g.FillPath(h, path);
                }
            var clip = g.Clip;
            g.SetClip(Rectangle.Inflate(_plot, 1, 1));
            foreach (var grp in ChartGroups.Where(x => x.Visible)) DrawGroup(g, grp);
            g.Clip = clip;
            if (pa.Boxed && !radar) using (var p = new Pen(pa.ForeColor.A > 0 ? pa.ForeColor : Color.Black)) g.DrawRectangle(p, _plot);
            foreach (var l in ChartLabels.LabelsCollection.Where(l => l.Visible)) DrawLabel(g, l);
        }

        private static void FillStyle(Graphics g, ChartStyle s, Rectangle rc)
        {
            if (s.BackColor.A > 0) using (var b = s.BackColor2.A > 0 && s.BackColor2 != s.BackColor && rc.Height > 0 ? (Brush)new LinearGradientBrush(rc, s.BackColor, s.BackColor2, 90f) : new SolidBrush(s.BackColor)) g.FillRectangle(b, rc);
            // Every border style other than None and Empty is drawn here as a plain solid
            // rectangle, and Rounding is ignored. The library draws the dashed, dotted, raised,
            // inset and rounded styles as named.
            if (s.Border.BorderStyle != BorderStyleEnum.None && s.Border.BorderStyle != BorderStyleEnum.Empty)
                using (var p = new Pen(s.Border.Color, Math.Max(1, s.Border.Thickness))) g.DrawRectangle(p, rc.X, rc.Y, rc.Width - 1, rc.Height - 1);
        }
        private static void DrawTitle(Graphics g, Title t, Rectangle rc)
        {
            if (!t.Visible || rc.IsEmpty) return;
            FillStyle(g, t.Style, rc);
            using (var b = new SolidBrush(t.Style.ForeColor))
            using (var sf = new StringFormat { Alignment = t.Style.HorizontalAlignment == AlignHorzEnum.Near ? StringAlignment.Near : t.Style.HorizontalAlignment == AlignHorzEnum.Far ? StringAlignment.Far : StringAlignment.Center, LineAlignment = StringAlignment.Center })
                g.DrawString(t.Text, t.Style.Font, b, rc, sf);
        }

        private void DrawAxis(Graphics g, Axis a, bool horizontal, bool second)
        {
            if (!a.Visible) return;
            double min = a.Min, max = a.Max;
            if (!(max > min)) return;
            var rc = _plot;
            using (var pen = new Pen(a.ForeColor, Math.Max(1, a.Thickness)))
            using (var brush = new SolidBrush(a.ForeColor))
            using (var grid = new Pen(a.GridMajor.Color) { DashStyle = DashStyle.Dot })
            using (var minor = new Pen(a.GridMinor.Color) { DashStyle = DashStyle.Dot })
            {
                if (horizontal) g.DrawLine(pen, rc.Left, rc.Bottom, rc.Right, rc.Bottom);
                else if (second) g.DrawLine(pen, rc.Right, rc.Top, rc.Right, rc.Bottom);
                else g.DrawLine(pen, rc.Left, rc.Top, rc.Left, rc.Bottom);
                var marks = new List<Tuple<double, string, bool>>();
                // Only ValueLabels changes the annotation here. DateTimeFormat and Mixed fall
                // through to plain numbers formatted with G6, so date values appear as raw OLE
                // automation numbers. The library formats them as dates for DateTimeFormat.
                if (a.AnnoMethod == AnnotationMethodEnum.ValueLabels && a.ValueLabels.Count > 0)
                    marks.AddRange(a.ValueLabels.Select(v => Tuple.Create(v.NumericValue, v.Text, v.GridLine || a.GridMajor.Visible)));
                else
                {
                    double step = a.UnitMajor;
                    for (double v = Math.Ceiling(min / step) * step; v <= max + step * 1e-9; v += step)
                        marks.Add(Tuple.Create(v, Math.Abs(v) < step * 1e-9 ? "0" : v.ToString("G6", CultureInfo.CurrentCulture), a.GridMajor.Visible));
                    if (a.GridMinor.Visible)
                        for (double v = Math.Ceiling(min / (step / 5)) * (step / 5); v <= max; v += step / 5)
                        {
                            float f = (float)Frac(a, v);
                            if (horizontal) { float x = rc.X + f * rc.Width; g.DrawLine(minor, x, rc.Top, x, rc.Bottom); }
                            else { float y = rc.Bottom - f * rc.Height; g.DrawLine(minor, rc.Left, y, rc.Right, y); }
                        }
                }
                float lastEnd = float.MinValue;
                foreach (var m in marks)
                {
                    if (m.Item1 < min - 1e-12 || m.Item1 > max + 1e-12) continue;
                    float f = (float)Frac(a, m.Item1);
                    var size = g.MeasureString(m.Item2, a.Font);
                    if (horizontal)
                    {
                        float x = rc.X + f * rc.Width;
                        if (m.Item3) g.DrawLine(grid, x, rc.Top, x, rc.Bottom);
                        g.DrawLine(pen, x, rc.Bottom, x, rc.Bottom + 4);
                        if (a.NoAnnoOverlap && x - size.Width / 2 < lastEnd) continue;
                        g.DrawString(m.Item2, a.Font, brush, x - size.Width / 2, rc.Bottom + 5);
                        lastEnd = x + size.Width / 2;
                    }
                    else
                    {
                        float y = rc.Bottom - f * rc.Height;
                        if (m.Item3) g.DrawLine(grid, rc.Left, y, rc.Right, y);
                        if (second) { g.DrawLine(pen, rc.Right, y, rc.Right + 4, y); g.DrawString(m.Item2, a.Font, brush, rc.Right + 5, y - size.Height / 2); }
                        else { g.DrawLine(pen, rc.Left - 4, y, rc.Left, y); g.DrawString(m.Item2, a.Font, brush, rc.Left - 5 - size.Width, y - size.Height / 2); }
                    }
                }
                if (a.Text.Length > 0)
                {
                    var ts = g.MeasureString(a.Text, a.Font);
                    if (horizontal) g.DrawString(a.Text, a.Font, brush, rc.X + (rc.Width - ts.Width) / 2, rc.Bottom + a.Font.Height + 8);
                    else
                    {
                        var state = g.Save();
                        float x = second ? Math.Min(Width - ts.Height, rc.Right + g.MeasureString("-00000.0", a.Font).Width + 6) : Math.Max(0, rc.Left - g.MeasureString("-00000.0", a.Font).Width - ts.Height - 6);
                        g.TranslateTransform(x, rc.Y + (rc.Height + ts.Width) / 2);
                        g.RotateTransform(-90);
                        g.DrawString(a.Text, a.Font, brush, 0, 0);
                        g.Restore(state);
                    }
                }
            }
        }

        private void DrawRadarGrid(Graphics g, ChartGroup grp)
        {
            var rc = _plot;
            var c = new PointF(rc.X + rc.Width / 2f, rc.Y + rc.Height / 2f);
            float rMax = Math.Min(rc.Width, rc.Height) / 2f;
            var ya = YAxis(grp);
            int spokes = grp.Radar.Degrees ? 12 : Math.Max(3, MaxPointCount(grp));
            using (var pen = new Pen(ya.GridMajor.Color.A > 0 ? ya.GridMajor.Color : Color.LightGray))
            using (var brush = new SolidBrush(ya.ForeColor))
            {
                double step = ya.UnitMajor;
                for (double v = ya.Min + step; v <= ya.Max + step * 1e-9; v += step)
                {
                    float r = (float)(Frac(ya, v) * rMax);
                    if (grp.Radar.FlatGridLines)
                        g.DrawPolygon(pen, Enumerable.Range(0, spokes).Select(i => Spoke(c, r, i * 360.0 / spokes + grp.Radar.Start)).ToArray());
                    else g.DrawEllipse(pen, c.X - r, c.Y - r, 2 * r, 2 * r);
                    g.DrawString(v.ToString("G5", CultureInfo.CurrentCulture), ya.Font, brush, c.X + 2, c.Y - r);
                }
                var xa = ChartArea.AxisX;
                for (int i = 0; i < spokes; i++)
                {
                    double ang = i * 360.0 / spokes + grp.Radar.Start;
                    g.DrawLine(pen, c, Spoke(c, rMax, ang));
                    string text = grp.Radar.Degrees ? (i * 360 / spokes).ToString(CultureInfo.CurrentCulture) + "°" : i.ToString(CultureInfo.CurrentCulture);
                    var vl = xa.ValueLabels.FirstOrDefault(v => Math.Abs(v.NumericValue - i) < 1e-9);
                    if (xa.AnnoMethod == AnnotationMethodEnum.ValueLabels && vl != null) text = vl.Text;
                    var p = Spoke(c, rMax + 10, ang);
                    var s = g.MeasureString(text, xa.Font);
                    if (xa.Visible) g.DrawString(text, xa.Font, brush, p.X - s.Width / 2, p.Y - s.Height / 2);
                }
            }
        }
        private static PointF Spoke(PointF c, float r, double angle)
        {
            double rad = (90 - angle) * Math.PI / 180;
            return new PointF((float)(c.X + r * Math.Cos(rad)), (float)(c.Y - r * Math.Sin(rad)));
        }

        /// <summary>
        /// In this stub only Bar and Radar get their own drawing. Every other chart type, including
        /// Pie, Area, HiLo, Candle and Gantt, is drawn as lines and symbols like an XY plot, and
        /// Polar is only mapped to polar coordinates. The library renders each type in its own
        /// form.
        /// </summary>
        private void DrawGroup(Graphics g, ChartGroup grp)
        {
            var list = grp.ChartData.SeriesList;
            int shown = list.Count(s => s.Display == SeriesDisplayEnum.Show), k = 0;
            for (int i = 0; i < list.Count; i++)
            {
                var s = list[i];
                if (s.Display != SeriesDisplayEnum.Show) continue;
                var color = SeriesColor(grp.Index, i, s);
                var pts = Enumerable.Range(0, s.Length).Select(n => s.Point(n)).Where(p => p.HasValue).Select(p => p.Value).ToList();
                if (grp.ChartType == Chart2DTypeEnum.Bar)
                {
                    DrawBars(g, grp, s, pts, color, k++, shown);
                    continue;
                }
                var screen = pts.Select(p => ToScreen(grp, p)).ToArray();
                if (grp.ChartType == Chart2DTypeEnum.Radar && screen.Length > 2 && grp.Radar.Filled)
                {
                    var fill = s.FillStyle.Color1.IsEmpty ? Color.FromArgb(80, color) : Color.FromArgb(s.FillStyle.Alpha < 255 ? s.FillStyle.Alpha : s.FillStyle.Color1.A, s.FillStyle.Color1);
                    using (var b = new SolidBrush(fill)) g.FillPolygon(b, screen);
                }
                if (s.LineStyle.Pattern != LinePatternEnum.None && screen.Length > 1)
                    using (var pen = new Pen(color, Math.Max(1, s.LineStyle.Thickness)) { DashStyle = Dash(s.LineStyle.Pattern) })
                    {
                        if (grp.ChartType == Chart2DTypeEnum.Radar) g.DrawPolygon(pen, screen);
                        else if (s.FitType == FitTypeEnum.Spline) g.DrawCurve(pen, screen);
                        else g.DrawLines(pen, screen);
                    }
                if (s.SymbolStyle.Shape != SymbolShapeEnum.None)
                    foreach (var p in screen) DrawSymbol(g, s.SymbolStyle, s.SymbolStyle.Color.IsEmpty ? color : s.SymbolStyle.Color, p);
            }
        }
        /// <summary>
        /// ClusterOverlap is never read, so the bars of a cluster always sit side by side without
        /// overlapping. The library overlaps them by that percentage.
        /// </summary>
        private void DrawBars(Graphics g, ChartGroup grp, ChartDataSeries s, List<PointF> pts, Color color, int k, int count)
        {
            var xa = ChartArea.AxisX;
            double unit = pts.Count > 1 ? pts.Zip(pts.Skip(1), (a, b) => Math.Abs(b.X - a.X)).Where(d => d > 0).DefaultIfEmpty(1).Min() : 1;
            float slot = (float)(Math.Abs(Frac(xa, xa.Min + unit) - Frac(xa, xa.Min)) * _plot.Width);
            float clusterW = slot * grp.Bar.ClusterWidth / 100f, barW = clusterW / Math.Max(1, count);
            var fill = s.FillStyle.Color1.IsEmpty ? color : s.FillStyle.Color1;
            using (var b = new SolidBrush(fill))
            using (var pen = grp.Bar.BarLineThickness > 0 ? new Pen(grp.Bar.BarLineColor, grp.Bar.BarLineThickness) : null)
                foreach (var p in pts)
                {
                    var top = ToScreen(grp, p); var zero = ToScreen(grp, new PointF(p.X, 0));
                    float x = top.X - clusterW / 2 + k * barW;
                    var r = RectangleF.FromLTRB(x, Math.Min(top.Y, zero.Y), x + barW, Math.Max(top.Y, zero.Y));
                    g.FillRectangle(b, r);
                    if (pen != null) g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height);
                }
        }
        private static DashStyle Dash(LinePatternEnum p)
        {
            switch (p) { case LinePatternEnum.Dash: return DashStyle.Dash; case LinePatternEnum.Dot: return DashStyle.Dot; case LinePatternEnum.DashDot: return DashStyle.DashDot; case LinePatternEnum.DashDotDot: return DashStyle.DashDotDot; default: return DashStyle.Solid; }
        }
        private static void DrawSymbol(Graphics g, ChartSymbolStyle st, Color color, PointF p)
        {
            float r = Math.Max(1, st.Size) / 2f;
            var rc = new RectangleF(p.X - r, p.Y - r, 2 * r, 2 * r);
            using (var b = new SolidBrush(color))
            using (var pen = new Pen(color))
                switch (st.Shape)
                {
                    case SymbolShapeEnum.Box: case SymbolShapeEnum.Square: g.FillRectangle(b, rc); break;
                    case SymbolShapeEnum.Tri: g.FillPolygon(b, new[] { new PointF(p.X, rc.Top), new PointF(rc.Right, rc.Bottom), new PointF(rc.Left, rc.Bottom) }); break;
                    case SymbolShapeEnum.InvertedTri: g.FillPolygon(b, new[] { new PointF(p.X, rc.Bottom), new PointF(rc.Right, rc.Top), new PointF(rc.Left, rc.Top) }); break;
                    case SymbolShapeEnum.Diamond: g.FillPolygon(b, new[] { new PointF(p.X, rc.Top), new PointF(rc.Right, p.Y), new PointF(p.X, rc.Bottom), new PointF(rc.Left, p.Y) }); break;
                    case SymbolShapeEnum.Cross: g.DrawLine(pen, rc.Left, p.Y, rc.Right, p.Y); g.DrawLine(pen, p.X, rc.Top, p.X, rc.Bottom); break;
                    case SymbolShapeEnum.DiagonalCross: case SymbolShapeEnum.Star: g.DrawLine(pen, rc.Left, rc.Top, rc.Right, rc.Bottom); g.DrawLine(pen, rc.Left, rc.Bottom, rc.Right, rc.Top); if (st.Shape == SymbolShapeEnum.Star) goto case SymbolShapeEnum.Cross; break;
                    case SymbolShapeEnum.VerticalLine: g.DrawLine(pen, p.X, rc.Top, p.X, rc.Bottom); break;
                    case SymbolShapeEnum.HorizontalLine: g.DrawLine(pen, rc.Left, p.Y, rc.Right, p.Y); break;
                    // OpenTri, OpenDiamond and OpenInvertedTri are all drawn as a circle outline
                    // in this stub. The library draws them as hollow triangles and diamonds.
                    case SymbolShapeEnum.Circle: case SymbolShapeEnum.OpenTri: case SymbolShapeEnum.OpenDiamond: case SymbolShapeEnum.OpenInvertedTri: g.DrawEllipse(pen, rc); break;
                    default: g.FillEllipse(b, rc); break;
                }
        }
        private void DrawLabel(Graphics g, Label l)
        {
            var rc = LabelRect(g, l);
            FillStyle(g, l.Style, rc);
            int x = rc.X + 2;
            if (l.Image != null) { g.DrawImage(l.Image, x, rc.Y + (rc.Height - l.Image.Height) / 2, l.Image.Width, l.Image.Height); x += l.Image.Width + 2; }
            using (var b = new SolidBrush(l.Style.ForeColor)) g.DrawString(l.Text, l.Style.Font, b, x, rc.Y + 1);
        }
        private void DrawLegend(Graphics g)
        {
            FillStyle(g, Legend.Style, _legend);
            var font = Legend.Style.Font;
            int y = _legend.Y + 3;
            using (var tb = new SolidBrush(Legend.Style.ForeColor))
            {
                if (Legend.Text.Length > 0) { g.DrawString(Legend.Text, font, tb, _legend.X + 3, y); y += font.Height + 2; }
                foreach (var e in LegendEntries())
                {
                    var s = e.Item1;
                    using (var pen = new Pen(e.Item2, Math.Max(1, s.LineStyle.Thickness)) { DashStyle = Dash(s.LineStyle.Pattern) })
                        if (s.LineStyle.Pattern != LinePatternEnum.None) g.DrawLine(pen, _legend.X + 4, y + font.Height / 2, _legend.X + 22, y + font.Height / 2);
                    if (s.SymbolStyle.Shape != SymbolShapeEnum.None) DrawSymbol(g, s.SymbolStyle, s.SymbolStyle.Color.IsEmpty ? e.Item2 : s.SymbolStyle.Color, new PointF(_legend.X + 13, y + font.Height / 2f));
                    g.DrawString(s.Label, font, tb, _legend.X + 26, y);
                    y += font.Height + 2;
                }
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (!ToolTip.Enabled) return;
            string text = null;
            foreach (var grp in ChartGroups.Where(x => x.Visible))
            {
                int s = -1, p = -1, d = 0;
                if (grp.CoordToSeriesIndex(e.X, e.Y, PlotElementEnum.Points, ref s, ref p, ref d) && d <= 5)
                {
                    var ser = grp.ChartData.SeriesList[s];
                    var pt = ser.Point(p).Value;
                    text = string.IsNullOrEmpty(ser.TooltipText) ? $"{ser.Label}: {pt.X:G5}; {pt.Y:G5}" : ser.TooltipText.Replace("{#XVAL}", pt.X.ToString("G5")).Replace("{#YVAL}", pt.Y.ToString("G5"));
                    break;
                }
            }
            if (_tip.GetToolTip(this) != (text ?? "")) _tip.SetToolTip(this, text ?? "");
        }

        // ---------------------------------------------------------------- images
        private Bitmap Render(Size size)
        {
            var bmp = new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
            using (var g = Graphics.FromImage(bmp)) Draw(g, new Rectangle(Point.Empty, bmp.Size));
            _plot = Rectangle.Empty;
            return bmp;
        }
        /// <summary>Puts a picture of the chart on the clipboard.</summary>
        public void SaveImage(ImageFormat format, Size size) { Clipboard.SetImage(Render(size)); }
        public void SaveImage(string fileName, ImageFormat format, Size size) { using (var bmp = Render(size)) bmp.Save(fileName, format); }
        public void SaveImage(Stream stream, ImageFormat format, Size size) { using (var bmp = Render(size)) bmp.Save(stream, format); }
        /// <summary>
        /// The format argument is ignored here, and a Bitmap of the given size always comes back.
        /// The library returns an image of the requested format, for example a metafile.
        /// </summary>
        public Image GetImage(ImageFormat format, Size size) { return Render(size); }

        // ---------------------------------------------------------------- settings as text
        /// <summary>The chart's settings and data as XML.</summary>
        public string SaveChartToString() { return Save(true, false).ToString(); }
        /// <summary>
        /// The compress argument is ignored in this stub. Images are always written as uncompressed
        /// Base64 PNG data inside the same XML that SaveChartToString uses, whereas the library
        /// uses the argument to compress the saved images.
        /// </summary>
        public string SaveChartAndImagesToString(bool compress) { return Save(true, true).ToString(); }
        public void LoadChartFromString(string text) { Load(XElement.Parse(text)); }
        public void LoadChartAndImagesFromString(string text) { Load(XElement.Parse(text)); }
        /// <summary>The settings without the data.</summary>
        public void SaveChartTemplateToFile(string fileName) { Save(false, true).Save(fileName); }
        public void LoadChartTemplateFromFile(string fileName) { Load(XElement.Load(fileName)); }

        private static readonly string[] Parts = { "ChartArea", "ChartGroups", "ChartLabels", "Header", "Footer", "Legend", "Style", "Interaction", "ToolTip" };
        private XElement Save(bool data, bool images)
        {
            var root = new XElement("C1Chart", new XAttribute("ColorGeneration", ColorGeneration), new XAttribute("UseAntiAliasedGraphics", UseAntiAliasedGraphics), new XAttribute("UseAntiAliasedText", UseAntiAliasedText));
            foreach (var name in Parts) root.Add(SavePart(GetType().GetProperty(name).GetValue(this), name, data, images));
            return root;
        }
        private void Load(XElement root)
        {
            BeginInit();
            try
            {
                SetSimple(this, root, "ColorGeneration"); SetSimple(this, root, "UseAntiAliasedGraphics"); SetSimple(this, root, "UseAntiAliasedText");
                foreach (var name in Parts) { var el = root.Element(name); if (el != null) LoadPart(GetType().GetProperty(name).GetValue(this), el); }
            }
            finally { EndInit(); }
        }
        private static bool IsSimple(Type t) { return t.IsPrimitive || t.IsEnum || t == typeof(string) || t == typeof(double) || t == typeof(decimal) || t == typeof(Color) || t == typeof(Font) || t == typeof(DateTime); }
        private static string ToText(object v)
        {
            if (v is Color c) return new ColorConverter().ConvertToInvariantString(c);
            if (v is Font f) return new FontConverter().ConvertToInvariantString(f);
            return Convert.ToString(v, CultureInfo.InvariantCulture);
        }
        private static object FromText(string s, Type t)
        {
            if (t == typeof(Color)) return new ColorConverter().ConvertFromInvariantString(s);
            if (t == typeof(Font)) return new FontConverter().ConvertFromInvariantString(s);
            if (t.IsEnum) return Enum.Parse(t, s);
            return Convert.ChangeType(s, t, CultureInfo.InvariantCulture);
        }
        private static void SetSimple(object o, XElement el, string name)
        {
            var p = o.GetType().GetProperty(name); var a = el.Attribute(name);
            if (p != null && a != null && p.CanWrite) try { p.SetValue(o, FromText(a.Value, p.PropertyType)); } catch (Exception) { }
        }
        private static IEnumerable<PropertyInfo> Props(object o) { return o.GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.GetIndexParameters().Length == 0 && p.CanRead); }
        private XElement SavePart(object o, string name, bool data, bool images)
        {
            var el = new XElement(name);
            if (o is ChartDataArray arr)
            {
                if (data) el.Value = string.Join(";", arr.Values.Select(v => v is PointF p ? "P" + ToText(p.X) + "," + ToText(p.Y) : ToText(ChartDataArray.ToDouble(v))));
                return el;
            }
            foreach (var p in Props(o))
            {
                object v;
                try { v = p.GetValue(o); } catch (Exception) { continue; }
                if (v == null) continue;
                if (IsSimple(p.PropertyType)) { if (p.CanWrite) el.Add(new XAttribute(p.Name, ToText(v))); }
                else if (p.PropertyType == typeof(Image) || p.PropertyType == typeof(HatchStyle))
                {
                    if (v is HatchStyle h) el.Add(new XAttribute(p.Name, h));
                    else if (images) using (var ms = new MemoryStream()) { ((Image)v).Save(ms, ImageFormat.Png); el.Add(new XElement(p.Name, Convert.ToBase64String(ms.ToArray()))); }
                }
                else if (v is IChartList && v is IEnumerable items)
                {
                    if (!data && v is ChartDataSeriesCollection) continue;
                    var list = new XElement(p.Name);
                    foreach (var it in items) list.Add(SavePart(it, "Item", data, images));
                    el.Add(list);
                }
                else if (v is ChartGroups groups) { var list = new XElement(p.Name); foreach (var gr in groups) list.Add(SavePart(gr, "Item", data, images)); el.Add(list); }
                else if (v is ChartPart) el.Add(SavePart(v, p.Name, data, images));
            }
            return el;
        }
        private void LoadPart(object o, XElement el)
        {
            if (o is ChartDataArray arr)
            {
                if (el.Value.Length == 0 && !el.HasAttributes) { arr.Values.Clear(); return; }
                arr.Values.Clear();
                foreach (var s in el.Value.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries))
                    if (s.StartsWith("P")) { var xy = s.Substring(1).Split(','); arr.Values.Add(new PointF(float.Parse(xy[0], CultureInfo.InvariantCulture), float.Parse(xy[1], CultureInfo.InvariantCulture))); }
                    else arr.Values.Add(double.Parse(s, CultureInfo.InvariantCulture));
                return;
            }
            var props = Props(o).ToList();
            foreach (var p in props.Where(p => IsSimple(p.PropertyType) || p.PropertyType == typeof(HatchStyle)).OrderBy(p => p.Name.StartsWith("Auto") ? 1 : 0)) SetSimple(o, el, p.Name);
            foreach (var p in props)
            {
                var child = el.Element(p.Name);
                if (child == null) continue;
                if (p.PropertyType == typeof(Image)) { if (p.CanWrite) p.SetValue(o, Image.FromStream(new MemoryStream(Convert.FromBase64String(child.Value)))); continue; }
                var v = p.GetValue(o);
                if (v is IChartList list)
                {
                    list.ClearItems();
                    foreach (var it in child.Elements("Item")) LoadPart(list.AddNewItem(), it);
                }
                else if (v is ChartGroups groups) { int i = 0; foreach (var it in child.Elements("Item")) if (i < 2) LoadPart(groups[i++], it); }
                else if (v is ChartPart) LoadPart(v, child);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _tip.Dispose();
            base.Dispose(disposing);
        }
    }
}
