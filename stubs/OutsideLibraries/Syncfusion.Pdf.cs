// Stand-in for Syncfusion.Pdf (document, pages, graphics, fonts, brushes, pens, string format and grid; a paid
// library, not served), with the members 003's grade sheet calls. Drawing is recorded per page in the library's
// coordinates (points, origin at the top left of the page's client area inside 40-point margins) and written as a
// real PDF file by iTextSharp when the document is saved.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using BaseFont = iTextSharp.text.pdf.BaseFont;
using PdfContentByte = iTextSharp.text.pdf.PdfContentByte;
using PdfGState = iTextSharp.text.pdf.PdfGState;
using PdfWriter = iTextSharp.text.pdf.PdfWriter;
using Syncfusion.Pdf.Graphics;

namespace Syncfusion.Pdf
{
    public static class PdfPageSize
    {
        public static readonly SizeF A4 = new SizeF(595f, 842f);
        public static readonly SizeF Letter = new SizeF(612f, 792f);
    }

    public class PdfMargins
    {
        public float Left { get; set; } = 40f;
        public float Top { get; set; } = 40f;
        public float Right { get; set; } = 40f;
        public float Bottom { get; set; } = 40f;
        public float All { set { Left = Top = Right = Bottom = value; } }
    }

    public class PdfPageSettings
    {
        public SizeF Size { get; set; } = PdfPageSize.A4;
        public PdfMargins Margins { get; set; } = new PdfMargins();
    }

    public class PdfDocument
    {
        public PdfDocument()
        {
            Pages = new PdfPageCollection(this);
        }

        public PdfPageSettings PageSettings { get; set; } = new PdfPageSettings();
        public PdfPageCollection Pages { get; }

        /// <summary>Writes the pages drawn so far to a PDF file.</summary>
        public void Save(string fileName)
        {
            using (var stream = new FileStream(LocalPath.ForWrite(fileName), FileMode.Create, FileAccess.Write))
            {
                Save(stream);
            }
        }

        public void Save(Stream stream)
        {
            var first = Pages.Count > 0 ? Pages[0].Size : PageSettings.Size;
            var document = new iTextSharp.text.Document(new iTextSharp.text.Rectangle(first.Width, first.Height), 0, 0, 0, 0);
            var writer = PdfWriter.GetInstance(document, stream);
            writer.CloseStream = false;
            document.Open();
            if (Pages.Count == 0)
                writer.PageEmpty = false;
            for (int i = 0; i < Pages.Count; i++)
            {
                var page = Pages[i];
                if (i > 0)
                {
                    document.SetPageSize(new iTextSharp.text.Rectangle(page.Size.Width, page.Size.Height));
                    document.NewPage();
                }
                writer.PageEmpty = false;
                page.Graphics.WriteTo(writer.DirectContent, page);
            }
            document.Close();
        }

        /// <summary>Ends the document; its pages can no longer be drawn on.</summary>
        public void Close(bool completely)
        {
            Pages.Clear();
        }
    }

    public class PdfPageCollection : IEnumerable<PdfPage>
    {
        private readonly List<PdfPage> pages = new List<PdfPage>();
        private readonly PdfDocument document;

        internal PdfPageCollection(PdfDocument document)
        {
            this.document = document;
        }

        public int Count => pages.Count;
        public PdfPage this[int index] => pages[index];

        public PdfPage Add()
        {
            var page = new PdfPage(document, document.PageSettings);
            pages.Add(page);
            return page;
        }

        internal void Clear() => pages.Clear();
        public IEnumerator<PdfPage> GetEnumerator() => pages.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => pages.GetEnumerator();
    }

    public class PdfPage
    {
        internal PdfPage(PdfDocument document, PdfPageSettings settings)
        {
            Document = document;
            Size = settings.Size;
            Margins = new PdfMargins { Left = settings.Margins.Left, Top = settings.Margins.Top, Right = settings.Margins.Right, Bottom = settings.Margins.Bottom };
            Graphics = new PdfGraphics(new SizeF(Size.Width - Margins.Left - Margins.Right, Size.Height - Margins.Top - Margins.Bottom));
        }

        internal PdfDocument Document { get; }
        internal PdfMargins Margins { get; }
        public SizeF Size { get; }
        public PdfGraphics Graphics { get; }
    }

    /// <summary>Paths the programs build with backslashes.</summary>
    internal static class LocalPath
    {
        public static string ForRead(string path)
        {
            if (File.Exists(path) || Path.DirectorySeparatorChar == '\\') return path;
            return path.Replace('\\', '/');
        }

        public static string ForWrite(string path)
        {
            return Path.DirectorySeparatorChar == '\\' ? path : path.Replace('\\', '/');
        }
    }
}

namespace Syncfusion.Pdf.Graphics
{
    public enum PdfVerticalAlignment { Top, Middle, Bottom }
    public enum PdfTextAlignment { Left, Center, Right, Justify }
    public enum PdfWordWrapType { None, Word, WordOnly, Character }
    public enum PdfLayoutBreakType { FitPage, FitElement, FitColumnsToPage }
    public enum PdfLayoutType { Paginate, OnePage }
    public enum PdfFontFamily { Helvetica, Courier, TimesRoman, Symbol, ZapfDingbats }

    [Flags]
    public enum PdfFontStyle { Regular = 0, Bold = 1, Italic = 2, Underline = 4, Strikeout = 8 }

    public class PdfStringFormat
    {
        public PdfTextAlignment Alignment { get; set; }
        public PdfVerticalAlignment LineAlignment { get; set; }
        public bool EnableBaseline { get; set; }
        public PdfWordWrapType WordWrap { get; set; } = PdfWordWrapType.Word;
    }

    public abstract class PdfFont
    {
        protected PdfFont(float size, PdfFontStyle style)
        {
            Size = size;
            Style = style;
        }

        public float Size { get; }
        public PdfFontStyle Style { get; }
        internal abstract BaseFont BaseFont { get; }

        public float Height => (BaseFont.GetFontDescriptor(BaseFont.ASCENT, Size) - BaseFont.GetFontDescriptor(BaseFont.DESCENT, Size)) * 1.15f;
        internal float Ascent => BaseFont.GetFontDescriptor(BaseFont.ASCENT, Size);
        internal float Descent => -BaseFont.GetFontDescriptor(BaseFont.DESCENT, Size);
        internal float Width(string text) => BaseFont.GetWidthPoint(text, Size);

        internal static BaseFont Standard(PdfFontFamily family, PdfFontStyle style)
        {
            bool bold = (style & PdfFontStyle.Bold) != 0, italic = (style & PdfFontStyle.Italic) != 0;
            string name;
            switch (family)
            {
                case PdfFontFamily.Courier:
                    name = bold ? (italic ? BaseFont.COURIER_BOLDOBLIQUE : BaseFont.COURIER_BOLD) : (italic ? BaseFont.COURIER_OBLIQUE : BaseFont.COURIER);
                    break;
                case PdfFontFamily.TimesRoman:
                    name = bold ? (italic ? BaseFont.TIMES_BOLDITALIC : BaseFont.TIMES_BOLD) : (italic ? BaseFont.TIMES_ITALIC : BaseFont.TIMES_ROMAN);
                    break;
                case PdfFontFamily.Symbol:
                    return BaseFont.CreateFont(BaseFont.SYMBOL, BaseFont.SYMBOL, BaseFont.NOT_EMBEDDED);
                case PdfFontFamily.ZapfDingbats:
                    return BaseFont.CreateFont(BaseFont.ZAPFDINGBATS, BaseFont.ZAPFDINGBATS, BaseFont.NOT_EMBEDDED);
                default:
                    name = bold ? (italic ? BaseFont.HELVETICA_BOLDOBLIQUE : BaseFont.HELVETICA_BOLD) : (italic ? BaseFont.HELVETICA_OBLIQUE : BaseFont.HELVETICA);
                    break;
            }
            return BaseFont.CreateFont(name, BaseFont.CP1252, BaseFont.NOT_EMBEDDED);
        }
    }

    public class PdfStandardFont : PdfFont
    {
        private readonly BaseFont font;

        public PdfStandardFont(PdfFontFamily fontFamily, float size) : this(fontFamily, size, PdfFontStyle.Regular) { }

        public PdfStandardFont(PdfFontFamily fontFamily, float size, PdfFontStyle style) : base(size, style)
        {
            FontFamily = fontFamily;
            font = Standard(fontFamily, style);
        }

        public PdfFontFamily FontFamily { get; }
        internal override BaseFont BaseFont => font;
    }

    /// <summary>A system font: drawn with the standard PDF face nearest to it (sans serif, serif or fixed width).</summary>
    public class PdfTrueTypeFont : PdfFont
    {
        private readonly BaseFont font;

        public PdfTrueTypeFont(Font font, float size) : base(size, StyleOf(font))
        {
            string name = font.Name.ToLowerInvariant();
            var family = name.Contains("courier") || name.Contains("mono") || name.Contains("consol") ? PdfFontFamily.Courier
                : name.Contains("times") || name.Contains("serif") && !name.Contains("sans") || name.Contains("georgia") ? PdfFontFamily.TimesRoman
                : PdfFontFamily.Helvetica;
            this.font = Standard(family, Style);
        }

        private static PdfFontStyle StyleOf(Font font)
        {
            var style = PdfFontStyle.Regular;
            if (font.Bold) style |= PdfFontStyle.Bold;
            if (font.Italic) style |= PdfFontStyle.Italic;
            return style;
        }

        internal override BaseFont BaseFont => font;
    }

    public abstract class PdfBrush
    {
        internal abstract Color FillColor { get; }
    }

    public class PdfSolidBrush : PdfBrush
    {
        public PdfSolidBrush(Color color) { Color = color; }
        public Color Color { get; set; }
        internal override Color FillColor => Color;
    }

    public static class PdfBrushes
    {
        public static PdfBrush Black => new PdfSolidBrush(Color.Black);
        public static PdfBrush White => new PdfSolidBrush(Color.White);
        public static PdfBrush Red => new PdfSolidBrush(Color.Red);
        public static PdfBrush Green => new PdfSolidBrush(Color.Green);
        public static PdfBrush AliceBlue => new PdfSolidBrush(Color.AliceBlue);
        public static PdfBrush LightGray => new PdfSolidBrush(Color.LightGray);
        public static PdfBrush Pink => new PdfSolidBrush(Color.Pink);
    }

    public class PdfPen
    {
        public PdfPen(Color color) : this(color, 1f) { }
        public PdfPen(Color color, float width) { Color = color; Width = width; }
        public Color Color { get; set; }
        public float Width { get; set; }
    }

    public static class PdfPens
    {
        public static PdfPen Black => new PdfPen(Color.Black);
        public static PdfPen Red => new PdfPen(Color.Red);
        public static PdfPen DimGray => new PdfPen(Color.DimGray);
    }

    public abstract class PdfImage
    {
        internal iTextSharp.text.Image Image { get; set; }

        /// <summary>The size in points the image is drawn at when no size is given.</summary>
        public SizeF PhysicalDimension
        {
            get
            {
                float dx = Image.DpiX > 0 ? Image.DpiX : 96f, dy = Image.DpiY > 0 ? Image.DpiY : 96f;
                return new SizeF(Image.Width * 72f / dx, Image.Height * 72f / dy);
            }
        }

        public int Width => (int)Image.Width;
        public int Height => (int)Image.Height;
    }

    public class PdfBitmap : PdfImage
    {
        public PdfBitmap(string path)
        {
            Image = iTextSharp.text.Image.GetInstance(File.ReadAllBytes(Syncfusion.Pdf.LocalPath.ForRead(path)));
        }
    }

    public class PdfGraphicsState
    {
        internal PdfGraphicsState(int depth) { Depth = depth; }
        internal int Depth { get; }
    }

    public class PdfLayoutResult
    {
        internal PdfLayoutResult(PdfPage page, RectangleF bounds) { Page = page; Bounds = bounds; }
        public PdfPage Page { get; }
        public RectangleF Bounds { get; }
    }

    public class PdfGraphics
    {
        private readonly List<Action<PdfContentByte>> operations = new List<Action<PdfContentByte>>();
        private int depth;

        internal PdfGraphics(SizeF clientSize) { ClientSize = clientSize; }

        public SizeF ClientSize { get; }

        public void DrawImage(PdfImage image, float x, float y) => DrawImage(image, new PointF(x, y), image.PhysicalDimension);

        public void DrawImage(PdfImage image, PointF point, SizeF size)
        {
            var picture = image.Image;
            operations.Add(cb => cb.AddImage(picture, size.Width, 0, 0, -size.Height, point.X, point.Y + size.Height));
        }

        public void DrawString(string s, PdfFont font, PdfBrush brush, PointF point) => DrawString(s, font, null, brush, point, null);
        public void DrawString(string s, PdfFont font, PdfBrush brush, PointF point, PdfStringFormat format) => DrawString(s, font, null, brush, point, format);
        public void DrawString(string s, PdfFont font, PdfPen pen, PdfBrush brush, PointF point) => DrawString(s, font, pen, brush, point, null);

        public void DrawString(string s, PdfFont font, PdfPen pen, PdfBrush brush, PointF point, PdfStringFormat format)
        {
            if (string.IsNullOrEmpty(s)) return;
            format = format ?? new PdfStringFormat();
            float baseline;
            if (format.EnableBaseline) baseline = point.Y;
            else if (format.LineAlignment == PdfVerticalAlignment.Bottom) baseline = point.Y - font.Descent;
            else if (format.LineAlignment == PdfVerticalAlignment.Middle) baseline = point.Y + (font.Ascent - font.Descent) / 2f;
            else baseline = point.Y + font.Ascent;
            float x = point.X;
            if (format.Alignment == PdfTextAlignment.Right) x -= font.Width(s);
            else if (format.Alignment == PdfTextAlignment.Center) x -= font.Width(s) / 2f;
            Text(s, font, pen, brush, x, baseline);
        }

        internal void Text(string s, PdfFont font, PdfPen pen, PdfBrush brush, float x, float baseline)
        {
            var bf = font.BaseFont;
            float size = font.Size;
            Color? fill = brush?.FillColor;
            operations.Add(cb =>
            {
                cb.BeginText();
                cb.SetFontAndSize(bf, size);
                if (fill.HasValue) cb.SetColorFill(new iTextSharp.text.BaseColor(fill.Value.R, fill.Value.G, fill.Value.B));
                if (pen != null)
                {
                    cb.SetColorStroke(new iTextSharp.text.BaseColor(pen.Color.R, pen.Color.G, pen.Color.B));
                    cb.SetLineWidth(pen.Width * 0.5f);
                    cb.SetTextRenderingMode(fill.HasValue ? PdfContentByte.TEXT_RENDER_MODE_FILL_STROKE : PdfContentByte.TEXT_RENDER_MODE_STROKE);
                }
                else cb.SetTextRenderingMode(PdfContentByte.TEXT_RENDER_MODE_FILL);
                cb.SetTextMatrix(1, 0, 0, -1, x, baseline);
                cb.ShowText(s);
                cb.EndText();
            });
        }

        internal void Rectangle(PdfPen pen, PdfBrush brush, RectangleF r)
        {
            Color? fill = brush?.FillColor;
            operations.Add(cb =>
            {
                if (fill.HasValue)
                {
                    cb.SetColorFill(new iTextSharp.text.BaseColor(fill.Value.R, fill.Value.G, fill.Value.B));
                    cb.Rectangle(r.X, r.Y, r.Width, r.Height);
                    cb.Fill();
                }
                if (pen != null)
                {
                    cb.SetColorStroke(new iTextSharp.text.BaseColor(pen.Color.R, pen.Color.G, pen.Color.B));
                    cb.SetLineWidth(pen.Width * 0.5f);
                    cb.Rectangle(r.X, r.Y, r.Width, r.Height);
                    cb.Stroke();
                }
            });
        }

        /// <summary>Keeps the current state; what follows (transparency, rotation) stays until the page ends.</summary>
        public PdfGraphicsState Save()
        {
            depth++;
            operations.Add(cb => cb.SaveState());
            return new PdfGraphicsState(depth);
        }

        public void Restore()
        {
            if (depth == 0) return;
            depth--;
            operations.Add(cb => cb.RestoreState());
        }

        public void Restore(PdfGraphicsState state)
        {
            while (depth >= state.Depth) Restore();
        }

        public void SetTransparency(float alpha)
        {
            operations.Add(cb => cb.SetGState(new PdfGState { FillOpacity = alpha, StrokeOpacity = alpha }));
        }

        /// <summary>Turns what follows by the angle in degrees, clockwise as seen on the page, about the client area's top left.</summary>
        public void RotateTransform(float angle)
        {
            double r = angle * Math.PI / 180.0;
            float c = (float)Math.Cos(r), s = (float)Math.Sin(r);
            operations.Add(cb => cb.ConcatCtm(c, s, -s, c, 0, 0));
        }

        public void TranslateTransform(float offsetX, float offsetY)
        {
            operations.Add(cb => cb.ConcatCtm(1, 0, 0, 1, offsetX, offsetY));
        }

        internal void WriteTo(PdfContentByte cb, Syncfusion.Pdf.PdfPage page)
        {
            cb.SaveState();
            // The library's y axis points down from the client area's top left corner.
            cb.ConcatCtm(1, 0, 0, -1, page.Margins.Left, page.Size.Height - page.Margins.Top);
            foreach (var op in operations)
            {
                op(cb);
            }
            for (int open = depth; open > 0; open--) cb.RestoreState();
            cb.RestoreState();
        }
    }
}

namespace Syncfusion.Pdf.Grid
{
    public class PdfGridRowStyle
    {
        public PdfBrush BackgroundBrush { get; set; }
        public PdfFont Font { get; set; }
        public PdfPen TextPen { get; set; }
        public PdfBrush TextBrush { get; set; }
    }

    public class PdfGridCellStyle : PdfGridRowStyle
    {
        public PdfStringFormat StringFormat { get; set; }
        public PdfPen BorderPen { get; set; }
    }

    public class PdfGridCell
    {
        public object Value { get; set; }
        public PdfGridCellStyle Style { get; set; } = new PdfGridCellStyle();
    }

    public class PdfGridCellCollection : IEnumerable<PdfGridCell>
    {
        private readonly List<PdfGridCell> cells = new List<PdfGridCell>();
        internal void Add(PdfGridCell cell) => cells.Add(cell);
        public int Count => cells.Count;
        public PdfGridCell this[int index] => cells[index];
        public IEnumerator<PdfGridCell> GetEnumerator() => cells.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => cells.GetEnumerator();
    }

    public class PdfGridRow
    {
        public PdfGridCellCollection Cells { get; } = new PdfGridCellCollection();
        public PdfGridRowStyle Style { get; set; } = new PdfGridRowStyle();
    }

    public class PdfGridRowCollection : IEnumerable<PdfGridRow>
    {
        protected readonly List<PdfGridRow> rows = new List<PdfGridRow>();
        internal void Add(PdfGridRow row) => rows.Add(row);
        internal void Clear() => rows.Clear();
        public int Count => rows.Count;
        public PdfGridRow this[int index] => rows[index];
        public IEnumerator<PdfGridRow> GetEnumerator() => rows.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => rows.GetEnumerator();
    }

    public class PdfGridHeaderCollection : PdfGridRowCollection
    {
        /// <summary>Gives every header cell the style.</summary>
        public void ApplyStyle(PdfGridCellStyle style)
        {
            foreach (var row in rows)
                foreach (var cell in row.Cells)
                    cell.Style = style;
        }
    }

    public class PdfGridLayoutFormat
    {
        public PdfLayoutBreakType Break { get; set; }
        public PdfLayoutType Layout { get; set; }
    }

    public class PdfGridLayoutResult : PdfLayoutResult
    {
        internal PdfGridLayoutResult(Syncfusion.Pdf.PdfPage page, RectangleF bounds) : base(page, bounds) { }
    }

    /// <summary>A table drawn from a DataTable: a header row of column names, then one row per data row.</summary>
    public class PdfGrid
    {
        private object dataSource;
        private const float Padding = 2f;

        public PdfGridHeaderCollection Headers { get; } = new PdfGridHeaderCollection();
        public PdfGridRowCollection Rows { get; } = new PdfGridRowCollection();

        public object DataSource
        {
            get { return dataSource; }
            set
            {
                dataSource = value;
                Headers.Clear();
                Rows.Clear();
                var table = value as DataTable ?? (value as DataView)?.Table;
                if (table == null) return;
                var header = new PdfGridRow();
                foreach (DataColumn column in table.Columns)
                    header.Cells.Add(new PdfGridCell { Value = column.ColumnName });
                Headers.Add(header);
                foreach (DataRow dataRow in table.Rows)
                {
                    var row = new PdfGridRow();
                    foreach (DataColumn column in table.Columns)
                        row.Cells.Add(new PdfGridCell { Value = dataRow[column] });
                    Rows.Add(row);
                }
            }
        }

        /// <summary>Draws the grid across the client width from the point, going on to new pages where it runs past the bottom.</summary>
        public PdfGridLayoutResult Draw(Syncfusion.Pdf.PdfPage page, PointF location) => Draw(page, location, null);

        /// <summary>As above; with Layout OnePage the rows that run past the bottom are not carried to new pages.</summary>
        public PdfGridLayoutResult Draw(Syncfusion.Pdf.PdfPage page, PointF location, PdfGridLayoutFormat format)
        {
            int columns = 0;
            foreach (var row in Headers) columns = Math.Max(columns, row.Cells.Count);
            foreach (var row in Rows) columns = Math.Max(columns, row.Cells.Count);
            float width = page.Graphics.ClientSize.Width - location.X;
            if (columns == 0) return new PdfGridLayoutResult(page, new RectangleF(location, SizeF.Empty));
            float columnWidth = width / columns;
            float y = location.Y, top = location.Y;
            var all = new List<PdfGridRow>(Headers);
            all.AddRange(Rows);
            foreach (var row in all)
            {
                var lines = new List<List<string>>();
                var fonts = new List<PdfFont>();
                float height = 0;
                foreach (var cell in row.Cells)
                {
                    var font = cell.Style?.Font ?? row.Style?.Font ?? new PdfStandardFont(PdfFontFamily.Helvetica, 8);
                    var wrapped = Wrap(Convert.ToString(cell.Value), font, columnWidth - 2 * Padding);
                    lines.Add(wrapped);
                    fonts.Add(font);
                    height = Math.Max(height, wrapped.Count * font.Height + 2 * Padding);
                }
                if (y + height > page.Graphics.ClientSize.Height && y > 0)
                {
                    if (format?.Layout == PdfLayoutType.OnePage) break;
                    page = page.Document.Pages.Add();
                    y = 0;
                    top = 0;
                }
                for (int c = 0; c < row.Cells.Count; c++)
                {
                    var cell = row.Cells[c];
                    var rect = new RectangleF(location.X + c * columnWidth, y, columnWidth, height);
                    var background = cell.Style?.BackgroundBrush ?? row.Style?.BackgroundBrush;
                    page.Graphics.Rectangle(cell.Style?.BorderPen ?? PdfPens.Black, background, rect);
                    var pen = cell.Style?.TextPen ?? row.Style?.TextPen;
                    var brush = cell.Style?.TextBrush ?? row.Style?.TextBrush ?? PdfBrushes.Black;
                    float line = rect.Y + Padding;
                    foreach (var text in lines[c])
                    {
                        page.Graphics.Text(text, fonts[c], pen, brush, rect.X + Padding, line + fonts[c].Ascent);
                        line += fonts[c].Height;
                    }
                }
                y += height;
            }
            return new PdfGridLayoutResult(page, new RectangleF(location.X, top, width, y - top));
        }

        private static List<string> Wrap(string text, PdfFont font, float width)
        {
            var result = new List<string>();
            foreach (var paragraph in (text ?? "").Replace("\r\n", "\n").Split('\n'))
            {
                string line = "";
                foreach (var word in paragraph.Split(' '))
                {
                    string candidate = line.Length == 0 ? word : line + " " + word;
                    if (line.Length > 0 && font.Width(candidate) > width)
                    {
                        result.Add(line);
                        line = word;
                    }
                    else line = candidate;
                }
                result.Add(line);
            }
            return result;
        }
    }
}
