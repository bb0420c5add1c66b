// Stand-in for C1.C1Word (C1WordDocument and its Rtf* objects), which no package registry serves.
// Own code, written from the project's callers (025 WordBase, ZenviTiaToWORD, PictureMarker;
// 008 ccSmartDocumenterWordBase, ccSmartDocumenterToWord, FlexgridToWord). It keeps what the code
// adds (paragraphs with font, colour and alignment, tables, pictures, page breaks, a page header)
// and writes it as RTF, or as a Word .docx through DocumentFormat.OpenXml.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using C1.C1Word.Objects;

namespace C1.C1Word
{
    public enum FileFormat { Rtf, OpenXml }
    public enum RtfHorizontalAlignment { Left, Center, Right, Justify, Justified = Justify }
    public enum RtfBorderStyle { None, Single, Double, Dotted, Dashed }
    public enum RtfUnderlineStyle { None, Single, Double, Dotted }

    /// <summary>Paper sizes in points (1/72 inch).</summary>
    public static class RtfPageSize
    {
        public static readonly SizeF A2 = new SizeF(1190.55f, 1683.78f);
        public static readonly SizeF A3 = new SizeF(841.89f, 1190.55f);
        public static readonly SizeF A4 = new SizeF(595.28f, 841.89f);
        internal static readonly SizeF Letter = new SizeF(612f, 792f);
    }

    public class RtfPageAddedArgs : EventArgs
    {
        public RtfPageAddedArgs(int page) { Page = page; }
        public int Page { get; }
    }

    public class DocumentInfo
    {
        public string Author { get; set; } = "";
        public string Company { get; set; } = "";
        public DateTime CreationTime { get; set; } = DateTime.Now;
        public string[] Keywords { get; set; } = new string[0];
        public string Subject { get; set; } = "";
        public string Title { get; set; } = "";
    }

    public class RtfSection
    {
        public RtfObjectCollection Content { get; } = new RtfObjectCollection();
        public RtfObjectCollection Header { get; } = new RtfObjectCollection();
    }

    /// <summary>A document built from Rtf objects; sizes and margins are in points.</summary>
    public class C1WordDocument
    {
        public C1WordDocument() : this(PaperKind.A4) { }
        public C1WordDocument(PaperKind paperKind)
        {
            // Any paper kind other than A3 or Letter gives A4 in this stub, whereas the library
            // sizes the page to the paper kind asked for.
            PageSize = paperKind == PaperKind.A3 ? RtfPageSize.A3 : paperKind == PaperKind.Letter ? RtfPageSize.Letter : RtfPageSize.A4;
        }

        public event EventHandler<RtfPageAddedArgs> RtfPageAdded;

        public string Creator { get; set; } = "";
        public CultureInfo CurrentCulture { get; set; } = CultureInfo.CurrentCulture;
        public DocumentInfo Info { get; } = new DocumentInfo();
        public bool Landscape { get; set; }
        public float LeftIndent { get; set; }
        public float LeftMargin { get; set; } = 72;
        public float RightMargin { get; set; } = 72;
        public float TopMargin { get; set; } = 72;
        public float BottomMargin { get; set; } = 72;
        public SizeF PageSize { get; set; }
        public RtfSection MainSection { get; } = new RtfSection();

        internal SizeF EffectivePageSize => Landscape && PageSize.Width < PageSize.Height ? new SizeF(PageSize.Height, PageSize.Width) : PageSize;
        internal float BodyWidth => Math.Max(72, EffectivePageSize.Width - LeftMargin - RightMargin);

        public void Add(RtfObject item) => MainSection.Content.Add(item);

        public RtfParagraph AddParagraph(string text, Font font = null, Color color = default(Color), RtfHorizontalAlignment alignment = RtfHorizontalAlignment.Left)
        {
            var p = new RtfParagraph { Alignment = alignment };
            if (font != null) p.Font = font;
            if (!color.IsEmpty) p.ForeColor = color;
            if (!string.IsNullOrEmpty(text)) p.Content.Add(new RtfString(text));
            Add(p);
            return p;
        }

        /// <summary>Measures text in points.</summary>
        public SizeF MeasureString(string text, RtfFont font)
        {
            using (var bmp = new Bitmap(1, 1))
            using (var g = Graphics.FromImage(bmp))
            {
                g.PageUnit = GraphicsUnit.Point;
                return g.MeasureString(text ?? "", font?.Font ?? new Font(RtfFont.DefaultName, RtfFont.DefaultSize));
            }
        }

        /// <summary>Adds the paragraphs of a Word (.docx) file, e.g. a template, to the document.</summary>
        public void Load(string fileName) => DocxWriter.Load(this, fileName);

        /// <summary>Saves as RTF when the file name ends in .rtf, else as a Word .docx file.</summary>
        public void Save(string fileName)
        {
            var format = string.Equals(Path.GetExtension(fileName), ".rtf", StringComparison.OrdinalIgnoreCase) ? FileFormat.Rtf : FileFormat.OpenXml;
            using (var stream = new FileStream(fileName, FileMode.Create)) Save(stream, format);
        }

        public void Save(Stream stream, FileFormat format)
        {
            int pages = 1 + MainSection.Content.OfType<RtfPageBreak>().Count();
            for (int i = 2; i <= pages; i++) RtfPageAdded?.Invoke(this, new RtfPageAddedArgs(i));
            if (format == FileFormat.Rtf) RtfWriter.Write(this, stream); else DocxWriter.Write(this, stream);
        }
    }

    /// <summary>A run of paragraph content or a table, as the writers walk the content.</summary>
    internal class Block
    {
        public RtfParagraph Paragraph;          // settings of the paragraph (null: an implicit one)
        public List<RtfObject> Inlines;         // strings, line breaks, pictures
        public RtfTable Table;
        public bool PageBreak;
        public RtfHorizontalAlignment? Alignment => Paragraph?.AlignmentSet ?? (Inlines?.FirstOrDefault() as RtfPicture)?.AlignmentSet;

        /// <summary>Groups loose strings, breaks and pictures into implicit paragraphs.</summary>
        public static List<Block> From(IEnumerable<RtfObject> content)
        {
            var blocks = new List<Block>();
            List<RtfObject> loose = null;
            foreach (var o in content)
            {
                if (o is RtfParagraph p) { loose = null; blocks.Add(new Block { Paragraph = p, Inlines = p.Content.ToList() }); }
                else if (o is RtfTable t) { loose = null; blocks.Add(new Block { Table = t }); }
                else if (o is RtfPageBreak) { loose = null; blocks.Add(new Block { PageBreak = true }); }
                else
                {
                    if (loose == null) blocks.Add(new Block { Inlines = loose = new List<RtfObject>() });
                    loose.Add(o);
                }
            }
            return blocks;
        }

        /// <summary>Column widths in points: set widths win, the columns left share the rest of the body.</summary>
        public static float[] ColumnWidths(RtfTable t, float bodyWidth)
        {
            var w = new float[t.Columns];
            for (int c = 0; c < t.Columns; c++)
                for (int r = 0; r < t.Rows && w[c] <= 0; r++) w[c] = t[r, c].Width;
            int unset = w.Count(x => x <= 0);
            float rest = Math.Max(bodyWidth - w.Where(x => x > 0).Sum(), unset * 36f);
            for (int c = 0; c < w.Length; c++) if (w[c] <= 0) w[c] = rest / unset;
            return w;
        }

        /// <summary>True for a cell covered by another cell's merge; spans of the cell that starts a merge.</summary>
        public static bool Covered(RtfTable t, int row, int col)
        {
            for (int r = 0; r <= row; r++)
                for (int c = 0; c <= col; c++)
                {
                    var cell = t[r, c];
                    if ((r != row || c != col) && row < r + cell.RowSpan && col < c + cell.ColSpan) return true;
                }
            return false;
        }

        public static ContentAlignment Horizontal(ContentAlignment a, out RtfHorizontalAlignment h)
        {
            var s = a.ToString();
            h = s.EndsWith("Center") ? RtfHorizontalAlignment.Center : s.EndsWith("Right") ? RtfHorizontalAlignment.Right : RtfHorizontalAlignment.Left;
            return a;
        }
    }

    internal static class RtfWriter
    {
        public static void Write(C1WordDocument doc, Stream stream)
        {
            var fonts = new List<string> { RtfFont.DefaultName };
            var colors = new List<Color>();
            var body = new StringBuilder();
            var page = doc.EffectivePageSize;

            if (doc.MainSection.Header.Count > 0)
            {
                body.Append(@"{\header ");
                Blocks(Block.From(doc.MainSection.Header), doc, fonts, colors, body, false, null);
                body.Append("}\n");
            }
            Blocks(Block.From(doc.MainSection.Content), doc, fonts, colors, body, false, null);

            var sb = new StringBuilder(@"{\rtf1\ansi\ansicpg1252\deff0\uc1{\fonttbl");
            for (int i = 0; i < fonts.Count; i++) sb.Append(@"{\f").Append(i).Append(@"\fnil ").Append(Escape(fonts[i])).Append(";}");
            sb.Append(@"}{\colortbl ;");
            foreach (var c in colors) sb.Append(@"\red").Append(c.R).Append(@"\green").Append(c.G).Append(@"\blue").Append(c.B).Append(';');
            var info = doc.Info;
            sb.Append(@"}{\info{\title ").Append(Escape(info.Title)).Append(@"}{\subject ").Append(Escape(info.Subject))
              .Append(@"}{\author ").Append(Escape(info.Author)).Append(@"}{\company ").Append(Escape(info.Company))
              .Append(@"}{\keywords ").Append(Escape(string.Join(" ", info.Keywords ?? new string[0])))
              .Append(@"}{\doccomm ").Append(Escape(doc.Creator)).Append(@"}{\creatim\yr").Append(info.CreationTime.Year).Append(@"\mo").Append(info.CreationTime.Month)
              .Append(@"\dy").Append(info.CreationTime.Day).Append(@"\hr").Append(info.CreationTime.Hour).Append(@"\min").Append(info.CreationTime.Minute).Append("}}\n");
            sb.Append(@"\paperw").Append(Tw(page.Width)).Append(@"\paperh").Append(Tw(page.Height)).Append(@"\margl").Append(Tw(doc.LeftMargin))
              .Append(@"\margr").Append(Tw(doc.RightMargin)).Append(@"\margt").Append(Tw(doc.TopMargin)).Append(@"\margb").Append(Tw(doc.BottomMargin));
            if (doc.Landscape) sb.Append(@"\landscape");
            sb.Append('\n').Append(body).Append('}');
            var bytes = Encoding.ASCII.GetBytes(sb.ToString());
            stream.Write(bytes, 0, bytes.Length);
        }

        static int Tw(float points) => (int)Math.Round(points * 20);

        static string Escape(string s)
        {
            var sb = new StringBuilder();
            foreach (char ch in s ?? "")
            {
                if (ch == '\\' || ch == '{' || ch == '}') sb.Append('\\').Append(ch);
                else if (ch == '\n') sb.Append(@"\line ");
                else if (ch == '\r') continue;
                else if (ch == '\t') sb.Append(@"\tab ");
                else if (ch > 127) sb.Append(@"\u").Append((short)ch).Append('?');
                else sb.Append(ch);
            }
            return sb.ToString();
        }

        static int ColorIndex(List<Color> colors, Color c)
        {
            int i = colors.FindIndex(x => x.ToArgb() == c.ToArgb());
            if (i < 0) { colors.Add(c); i = colors.Count - 1; }
            return i + 1;
        }

        // Writes blocks; inside a table cell (inCell) paragraphs end with \cell after the last one.
        static void Blocks(List<Block> blocks, C1WordDocument doc, List<string> fonts, List<Color> colors, StringBuilder sb, bool inCell, RtfHorizontalAlignment? cellAlign)
        {
            if (inCell) blocks = blocks.Where(b => b.Table == null && !b.PageBreak).ToList();
            if (inCell && blocks.Count == 0) { sb.Append(@"\pard\intbl\cell "); return; }
            for (int i = 0; i < blocks.Count; i++)
            {
                var b = blocks[i];
                if (b.PageBreak) { sb.Append(@"\pard\page" + "\n"); continue; }
                if (b.Table != null) { Table(b.Table, doc, fonts, colors, sb); continue; }
                var p = b.Paragraph;
                var align = b.Alignment ?? cellAlign ?? RtfHorizontalAlignment.Left;
                sb.Append(@"\pard\plain").Append(inCell ? @"\intbl" : "")
                  .Append(align == RtfHorizontalAlignment.Center ? @"\qc" : align == RtfHorizontalAlignment.Right ? @"\qr" : align == RtfHorizontalAlignment.Justify ? @"\qj" : @"\ql");
                if (!inCell && doc.LeftIndent != 0) sb.Append(@"\li").Append(Tw(doc.LeftIndent));
                if (p != null)
                {
                    if (p.FirstLineIndent != 0) sb.Append(@"\fi").Append(Tw(p.FirstLineIndent));
                    if (p.SpacesAfter != 0) sb.Append(@"\sa").Append(Tw(p.SpacesAfter));
                    if (p.SpaceBetweenLines != 0) sb.Append(@"\sl").Append(Tw(p.SpaceBetweenLines)).Append(@"\slmult0");
                }
                sb.Append(' ');
                foreach (var o in b.Inlines)
                {
                    if (o is RtfLineBreak) sb.Append(@"\line ");
                    else if (o is RtfString s) Run(s, p, fonts, colors, sb);
                    else if (o is RtfPicture pic) Picture(pic, sb);
                }
                sb.Append(inCell && i == blocks.Count - 1 ? @"\cell " : @"\par" + "\n");
            }
        }

        static void Run(RtfString s, RtfParagraph p, List<string> fonts, List<Color> colors, StringBuilder sb)
        {
            var font = s.Font ?? p?.Font;
            var color = s.ForeColor ?? p?.ForeColor;
            string name = font?.Name ?? RtfFont.DefaultName;
            int f = fonts.IndexOf(name);
            if (f < 0) { fonts.Add(name); f = fonts.Count - 1; }
            sb.Append(@"{\f").Append(f).Append(@"\fs").Append((int)Math.Round((font?.Size ?? RtfFont.DefaultSize) * 2));
            if (font != null && font.Bold) sb.Append(@"\b");
            if (font != null && font.Italic) sb.Append(@"\i");
            if (font != null && font.Strikeout) sb.Append(@"\strike");
            if (s.Underline != RtfUnderlineStyle.None || (font != null && font.Underline)) sb.Append(s.Underline == RtfUnderlineStyle.Double ? @"\uldb" : s.Underline == RtfUnderlineStyle.Dotted ? @"\uld" : @"\ul");
            if (color != null && !color.Color.IsEmpty) sb.Append(@"\cf").Append(ColorIndex(colors, color.Color));
            if (s.Superscript) sb.Append(@"\super");
            if (s.Subscript) sb.Append(@"\sub");
            sb.Append(' ').Append(Escape(s.Text)).Append('}');
        }

        static void Picture(RtfPicture pic, StringBuilder sb)
        {
            var png = pic.PngBytes();
            sb.Append(@"{\pict\pngblip\picw").Append(pic.Image.Width).Append(@"\pich").Append(pic.Image.Height)
              .Append(@"\picwgoal").Append(Tw(pic.Width)).Append(@"\pichgoal").Append(Tw(pic.Height)).Append('\n');
            for (int i = 0; i < png.Length; i++) { sb.Append(png[i].ToString("x2")); if (i % 64 == 63) sb.Append('\n'); }
            sb.Append('}');
        }

        static void Border(StringBuilder sb, string side, RtfBorderStyle style, float width, Color color, List<Color> colors)
        {
            if (style == RtfBorderStyle.None) return;
            sb.Append(@"\clbrdr").Append(side).Append(style == RtfBorderStyle.Double ? @"\brdrdb" : style == RtfBorderStyle.Dotted ? @"\brdrdot" : style == RtfBorderStyle.Dashed ? @"\brdrdash" : @"\brdrs")
              .Append(@"\brdrw").Append(Math.Max(1, Tw(width)));
            if (!color.IsEmpty) sb.Append(@"\brdrcf").Append(ColorIndex(colors, color));
        }

        static void Table(RtfTable t, C1WordDocument doc, List<string> fonts, List<Color> colors, StringBuilder sb)
        {
            var widths = Block.ColumnWidths(t, doc.BodyWidth);
            for (int r = 0; r < t.Rows; r++)
            {
                sb.Append(@"\trowd\trgaph").Append(Tw(t.Style.Cell.LeftPadding + 2)).Append(@"\trleft").Append(Tw(t.LeftSpace));
                Block.Horizontal(t.Alignment, out var ta);
                sb.Append(ta == RtfHorizontalAlignment.Center ? @"\trqc" : ta == RtfHorizontalAlignment.Right ? @"\trqr" : @"\trql");
                float x = t.LeftSpace;
                for (int c = 0; c < t.Columns; c++)
                {
                    var cell = t[r, c];
                    bool covered = Block.Covered(t, r, c);
                    var owner = Owner(t, r, c);
                    if (owner.RowSpan > 1 || covered && r > owner.Row) sb.Append(r == owner.Row ? @"\clvmgf" : @"\clvmrg");
                    if (owner.ColSpan > 1 || covered && c > owner.Column) sb.Append(c == owner.Column ? @"\clmgf" : @"\clmrg");
                    var a = cell.Alignment.ToString();
                    sb.Append(a.StartsWith("Middle") ? @"\clvertalc" : a.StartsWith("Bottom") ? @"\clvertalb" : @"\clvertalt");
                    Border(sb, "t", cell.TopBorderStyle, cell.TopBorderWidth, cell.TopBorderColor, colors);
                    Border(sb, "l", cell.LeftBorderStyle, cell.LeftBorderWidth, cell.LeftBorderColor, colors);
                    Border(sb, "b", r == t.Rows - 1 && cell.BottomBorderStyle == RtfBorderStyle.None ? t.BottomBorderStyle : cell.BottomBorderStyle,
                        Math.Max(cell.BottomBorderWidth, t.BottomBorderWidth), cell.BottomBorderColor, colors);
                    Border(sb, "r", cell.RightBorderStyle, cell.RightBorderWidth, cell.RightBorderColor, colors);
                    if (!cell.BackFilling.IsEmpty) sb.Append(@"\clcbpat").Append(ColorIndex(colors, cell.BackFilling));
                    x += widths[c];
                    sb.Append(@"\cellx").Append(Tw(x));
                }
                sb.Append('\n');
                for (int c = 0; c < t.Columns; c++)
                {
                    Block.Horizontal(t[r, c].Alignment, out var h);
                    Blocks(Block.From(t[r, c].Content), doc, fonts, colors, sb, true, h);
                }
                sb.Append(@"\row" + "\n");
            }
            sb.Append(@"\pard" + "\n");
        }

        internal static RtfCell Owner(RtfTable t, int row, int col)
        {
            for (int r = 0; r <= row; r++)
                for (int c = 0; c <= col; c++)
                {
                    var cell = t[r, c];
                    if (row < r + cell.RowSpan && col < c + cell.ColSpan && (cell.RowSpan > 1 || cell.ColSpan > 1)) return cell;
                }
            return t[row, col];
        }
    }
}

namespace C1.C1Word.Objects
{
    public abstract class RtfObject { }

    public class RtfObjectCollection : Collection<RtfObject> { }

    public class RtfFont
    {
        internal const string DefaultName = "Arial";
        internal const float DefaultSize = 10;
        public RtfFont(Font font) { Font = font; }
        public Font Font { get; }
        internal string Name => Font == null ? DefaultName : string.IsNullOrEmpty(Font.OriginalFontName) ? Font.Name : Font.OriginalFontName;
        internal float Size => Font?.SizeInPoints ?? DefaultSize;
        internal bool Bold => Font != null && Font.Bold;
        internal bool Italic => Font != null && Font.Italic;
        internal bool Underline => Font != null && Font.Underline;
        internal bool Strikeout => Font != null && Font.Strikeout;
        public static implicit operator RtfFont(Font font) => font == null ? null : new RtfFont(font);
        public static implicit operator Font(RtfFont font) => font?.Font;
    }

    public class RtfColor
    {
        public RtfColor(Color color) { Color = color; }
        public Color Color { get; }
        public static implicit operator RtfColor(Color color) => new RtfColor(color);
    }

    public class RtfString : RtfObject
    {
        public RtfString(string text) { Text = text ?? ""; }
        public RtfString(string text, RtfFont font) : this(text) { Font = font; }
        public string Text { get; set; }
        public RtfFont Font { get; set; }
        public RtfColor ForeColor { get; set; }
        public bool Subscript { get; set; }
        public bool Superscript { get; set; }
        public RtfUnderlineStyle Underline { get; set; }
    }

    public class RtfLineBreak : RtfObject { }
    public class RtfPageBreak : RtfObject { }
    public class RtfParagraphStyle { }

    public class RtfParagraph : RtfObject
    {
        internal RtfHorizontalAlignment? AlignmentSet;
        public RtfObjectCollection Content { get; } = new RtfObjectCollection();
        public void Add(RtfObject item) => Content.Add(item);
        public RtfHorizontalAlignment Alignment { get => AlignmentSet ?? RtfHorizontalAlignment.Left; set => AlignmentSet = value; }
        public RtfFont Font { get; set; }
        public RtfColor ForeColor { get; set; }
        public float FirstLineIndent { get; set; }
        public float SpaceBetweenLines { get; set; }
        public float SpacesAfter { get; set; }
        public RtfParagraphStyle Style { get; set; }
        public bool WordWrap { get; set; } = true;
    }

    /// <summary>A picture; Width and Height are in points and start at the image's size.</summary>
    public class RtfPicture : RtfObject
    {
        float width, height;
        internal RtfHorizontalAlignment? AlignmentSet;
        public RtfPicture(Image image)
        {
            Image = image;
            float dpiX = image.HorizontalResolution > 0 ? image.HorizontalResolution : 96, dpiY = image.VerticalResolution > 0 ? image.VerticalResolution : 96;
            width = image.Width * 72f / dpiX;
            height = image.Height * 72f / dpiY;
        }
        public Image Image { get; }
        /// <summary>While true, setting one side scales the other with the image's aspect ratio.</summary>
        public bool ProportionalScale { get; set; } = true;
        public RtfHorizontalAlignment Alignment { get => AlignmentSet ?? RtfHorizontalAlignment.Left; set => AlignmentSet = value; }
        public float Width
        {
            get => width;
            set { if (ProportionalScale && Image.Width > 0) height = value * Image.Height / Image.Width; width = value; }
        }
        public float Height
        {
            get => height;
            set { if (ProportionalScale && Image.Height > 0) width = value * Image.Width / Image.Height; height = value; }
        }
        internal byte[] PngBytes()
        {
            using (var ms = new MemoryStream()) { Image.Save(ms, ImageFormat.Png); return ms.ToArray(); }
        }
    }

    public class RtfCell
    {
        internal int Row, Column, RowSpan = 1, ColSpan = 1;
        public RtfObjectCollection Content { get; } = new RtfObjectCollection();
        public float Width { get; set; }
        public ContentAlignment Alignment { get; set; } = ContentAlignment.TopLeft;
        public Color BackFilling { get; set; }
        public float LeftPadding { get; set; }
        public float RightPadding { get; set; }
        public RtfBorderStyle TopBorderStyle { get; set; }
        public RtfBorderStyle LeftBorderStyle { get; set; }
        public RtfBorderStyle BottomBorderStyle { get; set; }
        public RtfBorderStyle RightBorderStyle { get; set; }
        public float TopBorderWidth { get; set; } = 0.5f;
        public float LeftBorderWidth { get; set; } = 0.5f;
        public float BottomBorderWidth { get; set; } = 0.5f;
        public float RightBorderWidth { get; set; } = 0.5f;
        public Color TopBorderColor { get; set; }
        public Color LeftBorderColor { get; set; }
        public Color BottomBorderColor { get; set; }
        public Color RightBorderColor { get; set; }

        /// <summary>Joins this cell with the cells to its right and below into one.</summary>
        public void SetMerged(int rowSpan, int columnSpan) { RowSpan = Math.Max(1, rowSpan); ColSpan = Math.Max(1, columnSpan); }

        public void SetRectBorder(RtfBorderStyle style, Color color, float width)
        {
            TopBorderStyle = LeftBorderStyle = BottomBorderStyle = RightBorderStyle = style;
            TopBorderColor = LeftBorderColor = BottomBorderColor = RightBorderColor = color;
            TopBorderWidth = LeftBorderWidth = BottomBorderWidth = RightBorderWidth = width;
        }
    }

    public class RtfTableStyle
    {
        public class CellStyle { public float LeftPadding { get; set; } public float RightPadding { get; set; } }
        public class RowStyle { public float LeftCellSpacing { get; set; } public float RightCellSpacing { get; set; } }
        public CellStyle Cell { get; } = new CellStyle();
        public RowStyle Row { get; } = new RowStyle();
    }

    public class RtfTable : RtfObject
    {
        readonly RtfCell[,] cells;
        public RtfTable(int rows, int columns)
        {
            cells = new RtfCell[rows, columns];
            for (int r = 0; r < rows; r++)
                for (int c = 0; c < columns; c++) cells[r, c] = new RtfCell { Row = r, Column = c };
        }
        public int Rows => cells.GetLength(0);
        public int Columns => cells.GetLength(1);
        public RtfCell this[int row, int column] => cells[row, column];
        public ContentAlignment Alignment { get; set; } = ContentAlignment.TopLeft;
        public RtfBorderStyle BottomBorderStyle { get; set; }
        public float BottomBorderWidth { get; set; } = 0.5f;
        public float BottomSpace { get; set; }
        public float LeftSpace { get; set; }
        public bool IsCellsFitPage { get; set; } = true;
        public RtfTableStyle Style { get; set; } = new RtfTableStyle();
    }
}
