// Stand-in for ComponentOne C1.Framework (not served by any registry): the icon classes and the
// auto-size enum the ribbon, input panel and split container designer code sets.
using System;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;

namespace C1.Framework
{
    public enum AutoSizeElement { None, Width, Height, Both }
    public enum ShowAsMonochrome { None, Always, WhenDisabled }

    /// <summary>An element of a drawn control (what has the focus in a ribbon).</summary>
    public class Element
    {
        public object Owner { get; set; }
    }

    /// <summary>An icon of a given size that can draw itself into a bitmap.</summary>
    public abstract class C1Icon
    {
        protected C1Icon() { }
        protected C1Icon(string key, Size size, Color color) { Key = key; Size = size; Color = color; }
        public string Key { get; set; }
        public Size Size { get; set; } = new Size(16, 16);
        public Color Color { get; set; } = Color.Transparent;
        public Color BackColor { get; set; } = Color.Transparent;
        public System.Windows.Forms.Padding Padding { get; set; }
        public ShowAsMonochrome ShowAsMonochrome { get; set; }
        public bool AllowSmoothing { get; set; }
        public abstract Image ToImage();
    }

    public class C1BitmapIcon : C1Icon
    {
        public C1BitmapIcon() { }
        public C1BitmapIcon(string key) { Key = key; }
        public C1BitmapIcon(string key, Size size, Color color, Image source) : base(key, size, color) { Source = source; }
        public Image Source { get; set; }
        public override Image ToImage()
        {
            if (Source == null) return null;
            var bmp = new Bitmap(Math.Max(1, Size.Width), Math.Max(1, Size.Height));
            using (var g = Graphics.FromImage(bmp))
            {
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                g.DrawImage(Source, new Rectangle(Point.Empty, bmp.Size));
            }
            // In this stub, WhenDisabled grays the bitmap just as Always does, whether or not the
            // owning control is enabled, while in the library a WhenDisabled icon keeps its
            // colours until the control is disabled.
            if (ShowAsMonochrome != ShowAsMonochrome.None)
                for (int x = 0; x < bmp.Width; x++)
                    for (int y = 0; y < bmp.Height; y++)
                    {
                        var c = bmp.GetPixel(x, y);
                        int l = (c.R * 30 + c.G * 59 + c.B * 11) / 100;
                        bmp.SetPixel(x, y, Color.FromArgb(c.A, l, l, l));
                    }
            return bmp;
        }
    }

    /// <summary>An icon drawn from the path data of an SVG document.</summary>
    public class C1PathIcon : C1Icon
    {
        public C1PathIcon() { }
        public C1PathIcon(string key, Size size, Color color, string data) : base(key, size, color) { Data = data; }
        public string Data { get; set; }
        public override Image ToImage()
        {
            var bmp = new Bitmap(Math.Max(1, Size.Width), Math.Max(1, Size.Height));
            if (string.IsNullOrEmpty(Data)) return bmp;
            try
            {
                var doc = new System.Xml.XmlDocument();
                doc.LoadXml(Data);
                var ns = new System.Xml.XmlNamespaceManager(doc.NameTable);
                ns.AddNamespace("s", "http://www.w3.org/2000/svg");
                var paths = doc.SelectNodes("//*[local-name()='path']/@d").Cast<System.Xml.XmlNode>().Select(n => n.Value).ToList();
                var root = doc.DocumentElement;
                float w = 24, h = 24;
                var vb = root?.GetAttribute("viewBox");
                if (!string.IsNullOrEmpty(vb))
                {
                    var p = vb.Split(new[] { ' ', ',' }, StringSplitOptions.RemoveEmptyEntries);
                    if (p.Length == 4) { w = float.Parse(p[2], System.Globalization.CultureInfo.InvariantCulture); h = float.Parse(p[3], System.Globalization.CultureInfo.InvariantCulture); }
                }
                using (var g = Graphics.FromImage(bmp))
                using (var brush = new SolidBrush(Color == Color.Transparent ? Color.Black : Color))
                {
                    if (AllowSmoothing) g.SmoothingMode = SmoothingMode.AntiAlias;
                    g.ScaleTransform(bmp.Width / w, bmp.Height / h);
                    foreach (var d in paths) g.FillPath(brush, SvgPath.Parse(d));
                }
            }
            catch (Exception) { }
            return bmp;
        }
    }

    /// <summary>Reads the absolute and relative M/L/H/V/C/Q/Z commands of SVG path data.</summary>
    internal static class SvgPath
    {
        public static GraphicsPath Parse(string d)
        {
            var path = new GraphicsPath(FillMode.Winding);
            var tokens = System.Text.RegularExpressions.Regex.Matches(d, @"[A-Za-z]|-?[0-9]*\.?[0-9]+(?:[eE][-+]?[0-9]+)?")
                .Cast<System.Text.RegularExpressions.Match>().Select(m => m.Value).ToList();
            int i = 0; char cmd = 'M'; PointF cur = PointF.Empty, start = PointF.Empty;
            Func<float> num = () => float.Parse(tokens[i++], System.Globalization.CultureInfo.InvariantCulture);
            while (i < tokens.Count)
            {
                if (char.IsLetter(tokens[i][0])) cmd = tokens[i++][0];
                bool rel = char.IsLower(cmd);
                Func<PointF> pt = () => { var x = num(); var y = num(); return rel ? new PointF(cur.X + x, cur.Y + y) : new PointF(x, y); };
                switch (char.ToUpper(cmd))
                {
                    case 'M': path.StartFigure(); cur = start = pt(); cmd = rel ? 'l' : 'L'; break;
                    case 'L': { var p = pt(); path.AddLine(cur, p); cur = p; break; }
                    case 'H': { var x = num(); var p = new PointF(rel ? cur.X + x : x, cur.Y); path.AddLine(cur, p); cur = p; break; }
                    case 'V': { var y = num(); var p = new PointF(cur.X, rel ? cur.Y + y : y); path.AddLine(cur, p); cur = p; break; }
                    case 'C': { var a = pt(); var b = pt(); var p = pt(); path.AddBezier(cur, a, b, p); cur = p; break; }
                    case 'Q': { var a = pt(); var p = pt(); path.AddBezier(cur, new PointF(cur.X + 2f / 3 * (a.X - cur.X), cur.Y + 2f / 3 * (a.Y - cur.Y)), new PointF(p.X + 2f / 3 * (a.X - p.X), p.Y + 2f / 3 * (a.Y - p.Y)), p); cur = p; break; }
                    case 'Z': path.CloseFigure(); cur = start; break;
                    default: i++; break;
                }
            }
            return path;
        }
    }

    /// <summary>The icons of one item in several sizes; the best fit for a size is drawn.</summary>
    public class IconSet : Collection<C1Icon>
    {
        public event EventHandler Changed;
        protected override void InsertItem(int index, C1Icon item) { base.InsertItem(index, item); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(this, EventArgs.Empty); }
        public Image GetImage(int size)
        {
            var icon = this.OrderBy(ic => Math.Abs(ic.Size.Height - size)).FirstOrDefault();
            return icon?.ToImage();
        }
    }
}
