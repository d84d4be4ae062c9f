// Stand-in for iText 7 kernel (iText.Kernel.*): PdfWriter/PdfReader/PdfDocument/PdfPage, PageSize and
// Rectangle, colours, fonts, PdfCanvas and the text extractor, over PDFsharp 6.2.4. Coordinates are
// iText's: points, origin at the bottom-left corner of the page.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using PdfSharp.Drawing;
using PdfSharp.Pdf.Content;
using PdfSharp.Pdf.Content.Objects;
using PdfSharp.Pdf.IO;
using iText.Kernel.Colors;
using iText.Kernel.Font;
using iText.Kernel.Geom;
using iText.StandIn;

namespace iText.Kernel.Geom
{
    public class Rectangle
    {
        protected float x, y, width, height;
        public Rectangle(float x, float y, float width, float height) { this.x = x; this.y = y; this.width = width; this.height = height; }
        public Rectangle(float width, float height) : this(0, 0, width, height) { }
        public float GetX() => x;
        public float GetY() => y;
        public float GetWidth() => width;
        public float GetHeight() => height;
        // As in iText, the rectangle itself shrinks (or grows when reverse) and is returned.
        public Rectangle ApplyMargins(float topIndent, float rightIndent, float bottomIndent, float leftIndent, bool reverse)
        {
            int s = reverse ? -1 : 1;
            x += s * leftIndent; y += s * bottomIndent; width -= s * (leftIndent + rightIndent); height -= s * (topIndent + bottomIndent);
            return this;
        }
    }

    public class PageSize : Rectangle
    {
        public static readonly PageSize A3 = new PageSize(842, 1191);
        public static readonly PageSize A4 = new PageSize(595, 842);
        public static readonly PageSize A5 = new PageSize(420, 595);
        public static readonly PageSize A6 = new PageSize(298, 420);
        public static readonly PageSize LETTER = new PageSize(612, 792);
        public static PageSize Default = A4;
        public PageSize(float width, float height) : base(0, 0, width, height) { }
        public PageSize(Rectangle box) : base(box.GetX(), box.GetY(), box.GetWidth(), box.GetHeight()) { }
    }
}

namespace iText.Kernel.Colors
{
    public class Color
    {
        internal readonly XColor Colore;
        internal Color(XColor c) { Colore = c; }
    }
    public class DeviceRgb : Color
    {
        public DeviceRgb(int r, int g, int b) : base(XColor.FromArgb(Math.Max(0, Math.Min(255, r)), Math.Max(0, Math.Min(255, g)), Math.Max(0, Math.Min(255, b)))) { }
        public DeviceRgb(float r, float g, float b) : this((int)(r * 255), (int)(g * 255), (int)(b * 255)) { }
        public DeviceRgb() : this(0, 0, 0) { }
    }
    public static class ColorConstants
    {
        public static readonly Color BLACK = new DeviceRgb(0, 0, 0);
        public static readonly Color WHITE = new DeviceRgb(255, 255, 255);
        public static readonly Color LIGHT_GRAY = new DeviceRgb(192, 192, 192);
        public static readonly Color GRAY = new DeviceRgb(128, 128, 128);
        public static readonly Color RED = new DeviceRgb(255, 0, 0);
        public static readonly Color GREEN = new DeviceRgb(0, 255, 0);
        public static readonly Color BLUE = new DeviceRgb(0, 0, 255);
        public static readonly Color YELLOW = new DeviceRgb(255, 255, 0);
    }
}

namespace iText.Kernel.Font
{
    // Standard PDF font names map onto DejaVu (Helvetica → Sans, Times → Serif, Courier → Mono).
    public class PdfFont
    {
        internal readonly string Famiglia;
        internal readonly bool Grassetto;
        internal PdfFont(string nome)
        {
            nome = nome ?? "Helvetica";
            Grassetto = nome.IndexOf("Bold", StringComparison.OrdinalIgnoreCase) >= 0;
            Famiglia = nome.StartsWith("Times", StringComparison.OrdinalIgnoreCase) ? "Times" : nome.StartsWith("Courier", StringComparison.OrdinalIgnoreCase) ? "Courier" : "Helvetica";
        }
        internal XFont XFont(float dimensione, bool grassetto = false) => RisolutoreCaratteri.Font(Famiglia, dimensione, Grassetto || grassetto);
        public float GetWidth(string text, float fontSize)
        {
            var g = XGraphics.CreateMeasureContext(new XSize(1000, 1000), XGraphicsUnit.Point, XPageDirection.Downwards);
            return (float)g.MeasureString(text ?? "", XFont(fontSize)).Width;
        }
    }
    public static class PdfFontFactory
    {
        public static PdfFont CreateFont() => new PdfFont("Helvetica");
        /// <summary>
        /// The font program is never loaded: a name or path only picks Times, Courier or Helvetica
        /// by how it starts, and any other name is Helvetica (bold when it contains Bold). The
        /// encoding argument below is ignored too, unlike iText, which reads the given font file or
        /// standard font with that encoding.
        /// </summary>
        public static PdfFont CreateFont(string fontProgram) => new PdfFont(fontProgram);
        public static PdfFont CreateFont(string fontProgram, string encoding) => new PdfFont(fontProgram);
    }
}

namespace iText.Kernel.Pdf
{
    public class PdfWriter : IDisposable
    {
        internal readonly string Percorso;
        internal readonly Stream Flusso;
        public PdfWriter(string filename) { Percorso = filename; }
        public PdfWriter(Stream os) { Flusso = os; }
        /// <summary>
        /// Both do nothing, so the output is written only when the PdfDocument closes and a given
        /// stream stays open afterwards, whereas closing an iText PdfWriter closes its output
        /// stream.
        /// </summary>
        public void Dispose() { }
        public void Close() { }
    }

    public class PdfReader : IDisposable
    {
        internal readonly string Percorso;
        internal readonly Stream Flusso;
        public PdfReader(string filename) { Percorso = filename; }
        public PdfReader(Stream inputStream) { Flusso = inputStream; }
        /// <summary>
        /// Both do nothing and leave a given source stream open, unlike iText's PdfReader, which
        /// closes it.
        /// </summary>
        public void Dispose() { }
        public void Close() { }
    }

    public class PdfDocument : IDisposable
    {
        internal readonly PdfSharp.Pdf.PdfDocument Doc;
        private readonly PdfWriter writer;
        private readonly List<PdfPage> pagine = new List<PdfPage>();
        private PageSize predefinita = PageSize.A4;
        private bool chiuso;

        public PdfDocument(PdfWriter writer) { this.writer = writer; Doc = new PdfSharp.Pdf.PdfDocument(); }
        public PdfDocument(PdfReader reader) : this(reader, null) { }
        public PdfDocument(PdfReader reader, PdfWriter writer)
        {
            this.writer = writer;
            Doc = reader.Percorso != null ? PdfSharp.Pdf.IO.PdfReader.Open(reader.Percorso, PdfDocumentOpenMode.Modify)
                                          : PdfSharp.Pdf.IO.PdfReader.Open(reader.Flusso, PdfDocumentOpenMode.Modify);
            foreach (PdfSharp.Pdf.PdfPage p in Doc.Pages) pagine.Add(new PdfPage(this, p));
        }

        public PdfPage AddNewPage() => AddNewPage(predefinita);
        public PdfPage AddNewPage(PageSize pageSize)
        {
            var p = Doc.AddPage();
            p.Width = XUnit.FromPoint(pageSize.GetWidth());
            p.Height = XUnit.FromPoint(pageSize.GetHeight());
            var pagina = new PdfPage(this, p);
            pagine.Add(pagina);
            return pagina;
        }
        public PdfPage GetFirstPage() => pagine[0];
        public PdfPage GetLastPage() => pagine[pagine.Count - 1];
        public PdfPage GetPage(int pageNum) => pagine[pageNum - 1];
        public int GetNumberOfPages() => pagine.Count;
        public PageSize GetDefaultPageSize() => predefinita;
        public void SetDefaultPageSize(PageSize pageSize) { predefinita = pageSize; }

        /// <summary>
        /// A document with no pages gets one blank page here, where iText refuses to close a
        /// document without pages. The writer's stream is flushed but left open, while iText closes
        /// it by default.
        /// </summary>
        public void Close()
        {
            if (chiuso) return;
            chiuso = true;
            foreach (var p in pagine) p.Chiudi();
            if (pagine.Count == 0) AddNewPage().Chiudi();
            if (writer == null) return;
            if (writer.Percorso != null) Doc.Save(writer.Percorso);
            else { Doc.Save(writer.Flusso, false); writer.Flusso.Flush(); }
        }
        public void Dispose() { Close(); }
    }

    public class PdfPage
    {
        internal readonly PdfDocument Documento;
        internal readonly PdfSharp.Pdf.PdfPage Pagina;
        private XGraphics grafica;
        internal PdfPage(PdfDocument doc, PdfSharp.Pdf.PdfPage p) { Documento = doc; Pagina = p; }
        public Rectangle GetPageSize() => new Rectangle((float)Pagina.Width.Point, (float)Pagina.Height.Point);
        // One XGraphics per page, shared by every canvas and by the layout, kept until the document closes.
        internal XGraphics Grafica
        {
            get
            {
                RisolutoreCaratteri.Imposta();
                return grafica ?? (grafica = XGraphics.FromPdfPage(Pagina, XGraphicsPdfPageOptions.Append));
            }
        }
        internal double Altezza => Pagina.Height.Point;
        internal void Chiudi() { grafica?.Dispose(); grafica = null; }
    }
}

namespace iText.Kernel.Pdf.Xobject
{
    // A drawn object (here: the bars of a barcode), width and height in points.
    public class PdfFormXObject
    {
        internal readonly float Larghezza, Altezza;
        internal readonly Action<XGraphics, double, double> Disegna; // (g, left, top)
        internal PdfFormXObject(float larghezza, float altezza, Action<XGraphics, double, double> disegna) { Larghezza = larghezza; Altezza = altezza; Disegna = disegna; }
        public float GetWidth() => Larghezza;
        public float GetHeight() => Altezza;
    }
}

namespace iText.Kernel.Pdf.Canvas
{
    using iText.Kernel.Pdf;

    public class PdfCanvas
    {
        private readonly PdfPage pagina;
        private readonly Stack<object[]> stati = new Stack<object[]>();
        private readonly List<XRect> percorso = new List<XRect>();
        private XColor riempimento = XColors.Black, tratto = XColors.Black;
        private double spessore = 1, tx, ty, dimensione = 12;
        private PdfFont font;

        public PdfCanvas(PdfPage page) { pagina = page; }
        private XGraphics G => pagina.Grafica;

        /// <summary>
        /// Only fill colour, stroke colour and line width are saved, not the font, text position or
        /// any other part of the graphics state that iText's q operator keeps.
        /// </summary>
        public PdfCanvas SaveState() { stati.Push(new object[] { riempimento, tratto, spessore }); return this; }
        public PdfCanvas RestoreState()
        {
            if (stati.Count > 0) { var s = stati.Pop(); riempimento = (XColor)s[0]; tratto = (XColor)s[1]; spessore = (double)s[2]; }
            return this;
        }
        public PdfCanvas SetFillColor(Color color) { riempimento = color?.Colore ?? XColors.Black; return this; }
        public PdfCanvas SetStrokeColor(Color color) { tratto = color?.Colore ?? XColors.Black; return this; }
        public PdfCanvas SetLineWidth(float lineWidth) { spessore = lineWidth; return this; }

        public PdfCanvas Rectangle(double x, double y, double width, double height)
        {
            double x0 = Math.Min(x, x + width), y0 = Math.Max(y, y + height);
            percorso.Add(new XRect(x0, pagina.Altezza - y0, Math.Abs(width), Math.Abs(height)));
            return this;
        }
        public PdfCanvas Fill() { foreach (var r in percorso) G.DrawRectangle(new XSolidBrush(riempimento), r); percorso.Clear(); return this; }
        public PdfCanvas Stroke() { foreach (var r in percorso) G.DrawRectangle(new XPen(tratto, spessore), r); percorso.Clear(); return this; }

        public PdfCanvas BeginText() { tx = ty = 0; return this; }
        public PdfCanvas EndText() { return this; }
        public PdfCanvas SetFontAndSize(PdfFont font, float size) { this.font = font; dimensione = size; return this; }
        public PdfCanvas MoveText(double x, double y) { tx += x; ty += y; return this; }
        public PdfCanvas ShowText(string text)
        {
            var f = (font ?? PdfFontFactory.CreateFont()).XFont((float)dimensione);
            G.DrawString(text ?? "", f, new XSolidBrush(riempimento), tx, pagina.Altezza - ty, XStringFormats.BaseLineLeft);
            tx += G.MeasureString(text ?? "", f).Width;
            return this;
        }
    }
}

namespace iText.Kernel.Pdf.Canvas.Parser.Listener
{
    public interface ITextExtractionStrategy { string GetResultantText(); }

    public class SimpleTextExtractionStrategy : ITextExtractionStrategy
    {
        internal readonly StringBuilder Testo = new StringBuilder();
        public string GetResultantText() => Testo.ToString();
    }
}

namespace iText.Kernel.Pdf.Canvas.Parser
{
    using iText.Kernel.Pdf;
    using iText.Kernel.Pdf.Canvas.Parser.Listener;

    // Reads the text-showing operators of the page content (Tj, TJ, ', "); a change of line (Td, TD,
    // T*, Tm with another y) starts a new line. Strings are decoded as WinAnsi, the encoding the
    // stand-in and PDFsharp's WinAnsi fonts write.
    public static class PdfTextExtractor
    {
        private static readonly Encoding WinAnsi = Encoding.GetEncoding(1252);

        public static string GetTextFromPage(PdfPage page) => GetTextFromPage(page, new SimpleTextExtractionStrategy());
        public static string GetTextFromPage(PdfPage page, ITextExtractionStrategy strategy)
        {
            // A strategy other than SimpleTextExtractionStrategy receives nothing, so its
            // GetResultantText stays unchanged and only the returned string holds the text,
            // whereas iText feeds every strategy the page's text events.
            var sb = strategy is SimpleTextExtractionStrategy s ? s.Testo : new StringBuilder();
            page.Chiudi();
            bool aCapo = false;
            double ultimaY = double.NaN;
            Leggi(ContentReader.ReadContent(page.Pagina), sb, ref aCapo, ref ultimaY);
            return sb.ToString();
        }

        private static void Leggi(CSequence seq, StringBuilder sb, ref bool aCapo, ref double ultimaY)
        {
            foreach (var voce in seq)
            {
                if (voce is CSequence sotto) { Leggi(sotto, sb, ref aCapo, ref ultimaY); continue; }
                if (!(voce is COperator op)) continue;
                switch (op.OpCode.Name)
                {
                    case "Td": case "TD":
                        if (Numero(op.Operands[1]) != 0) aCapo = true;
                        else if (Numero(op.Operands[0]) != 0 && sb.Length > 0 && sb[sb.Length - 1] != ' ') sb.Append(' ');
                        break;
                    case "T*": aCapo = true; break;
                    case "Tm":
                        double y = Numero(op.Operands[5]);
                        if (!double.IsNaN(ultimaY) && y != ultimaY) aCapo = true;
                        else if (!double.IsNaN(ultimaY) && sb.Length > 0 && sb[sb.Length - 1] != ' ') sb.Append(' ');
                        ultimaY = y; break;
                    case "Tj": case "'": case "\"": case "TJ":
                        if (op.OpCode.Name != "Tj" && op.OpCode.Name != "TJ") aCapo = true;
                        if (aCapo && sb.Length > 0) sb.Append('\n');
                        aCapo = false;
                        foreach (var o in op.Operands) Stringhe(o, sb);
                        break;
                }
            }
        }

        private static void Stringhe(CObject o, StringBuilder sb)
        {
            if (o is CString s)
            {
                var b = new byte[s.Value.Length];
                for (int i = 0; i < b.Length; i++) b[i] = (byte)s.Value[i];
                sb.Append(WinAnsi.GetString(b));
            }
            else if (o is CArray a) foreach (var x in a) Stringhe(x, sb);
        }

        private static double Numero(CObject o) => o is CInteger i ? i.Value : o is CReal r ? r.Value : 0;
    }
}
