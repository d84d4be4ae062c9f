// Stand-in for iText 7 layout (iText.Layout.*): Document, Paragraph, Table, Cell, Image, borders and
// properties, laid out top-down with page breaks and drawn through PDFsharp.
using System;
using System.Collections.Generic;
using System.Linq;
using PdfSharp.Drawing;
using iText.Kernel.Colors;
using iText.Kernel.Font;
using iText.Kernel.Geom;
using iText.Kernel.Pdf;
using iText.Layout.Borders;
using iText.Layout.Element;
using iText.Layout.Properties;
using iText.StandIn;

namespace iText.Layout.Properties
{
    public enum TextAlignment { LEFT = 0, CENTER = 1, RIGHT = 2, JUSTIFIED = 3, JUSTIFIED_ALL = 4 }
    public enum VerticalAlignment { TOP = 0, MIDDLE = 1, BOTTOM = 2 }
    public enum HorizontalAlignment { LEFT = 0, CENTER = 1, RIGHT = 2 }

    public class UnitValue
    {
        public const int POINT = 1, PERCENT = 2;
        private readonly int tipo; private readonly float valore;
        public UnitValue(int unitType, float value) { tipo = unitType; valore = value; }
        public float GetValue() => valore;
        public bool IsPercentValue() => tipo == PERCENT;
        public bool IsPointValue() => tipo == POINT;
        public static UnitValue CreatePointValue(float value) => new UnitValue(POINT, value);
        public static UnitValue CreatePercentValue(float value) => new UnitValue(PERCENT, value);
        public static UnitValue[] CreatePointArray(float[] values) => values.Select(CreatePointValue).ToArray();
        public static UnitValue[] CreatePercentArray(float[] values)
        {
            float tot = values.Sum();
            return values.Select(v => CreatePercentValue(tot == 0 ? 0 : v * 100 / tot)).ToArray();
        }
        public static UnitValue[] CreatePercentArray(int size) => Enumerable.Range(0, size).Select(i => CreatePercentValue(100f / size)).ToArray();
    }
}

namespace iText.Layout.Borders
{
    public abstract class Border
    {
        public static readonly Border NO_BORDER = null;
        internal readonly XColor Colore; internal readonly float Spessore;
        protected Border(Color color, float width) { Colore = color?.Colore ?? XColors.Black; Spessore = width; }
        public float GetWidth() => Spessore;
    }
    public class SolidBorder : Border
    {
        public SolidBorder(float width) : base(null, width) { }
        public SolidBorder(Color color, float width) : base(color, width) { }
    }
}

namespace iText.Layout.Element
{
    public interface IElement { }
    public interface IBlockElement : IElement { }
    public interface ILeafElement : IElement { }

    // Properties set by the fluent setters; a missing one is taken from the parent (cell → table → document).
    public abstract class ElementoBase<T> : IElement where T : ElementoBase<T>
    {
        internal readonly Dictionary<string, object> Prop = new Dictionary<string, object>();
        internal object Genitore; // ElementoBase or Document
        internal TP Leggi<TP>(string nome, TP predefinito)
        {
            if (Prop.TryGetValue(nome, out var v)) return (TP)v;
            if (Genitore is IProprieta p) return p.Leggi(nome, predefinito);
            return predefinito;
        }
        private T Metti(string nome, object valore) { Prop[nome] = valore; return (T)this; }
        public T SetFont(PdfFont font) => Metti("font", font);
        public T SetFontSize(float fontSize) => Metti("size", fontSize);
        public T SetBold() => Metti("bold", true);
        public T SetTextAlignment(TextAlignment alignment) => Metti("align", alignment);
        /// <summary>
        /// Only cells paint a background, taking it from themselves or their table; a paragraph or
        /// image given one shows none here, unlike iText. The same holds for borders below, which
        /// only cells draw.
        /// </summary>
        public T SetBackgroundColor(Color backgroundColor) => Metti("bg", backgroundColor);
        public T SetBorder(Border border) => Metti("border", new Tuple<Border>(border));
        public T SetPadding(float padding) { Metti("pt", padding); Metti("pb", padding); Metti("pl", padding); return Metti("pr", padding); }
        public T SetPaddingBottom(float padding) => Metti("pb", padding);
        public T SetMultipliedLeading(float leading) => Metti("lead", leading);
        /// <summary>
        /// Only images and tables read this width. A paragraph keeps the width the layout gives it,
        /// whereas iText honours the width of any element.
        /// </summary>
        public T SetWidth(float width) => Metti("width", UnitValue.CreatePointValue(width));
        public T SetWidth(UnitValue width) => Metti("width", width);
        public T SetMaxHeight(float maxHeight) => Metti("maxh", maxHeight);
        /// <summary>
        /// Only images are placed at this position. A paragraph or table with a fixed position is
        /// still laid out in the flow here, unlike iText, which draws it at the given spot.
        /// </summary>
        public T SetFixedPosition(float left, float bottom) { Metti("fx", left); return Metti("fy", bottom); }
        public T SetFixedPosition(float left, float bottom, float width) { Metti("width", UnitValue.CreatePointValue(width)); return SetFixedPosition(left, bottom); }
    }

    internal interface IProprieta { TP Leggi<TP>(string nome, TP predefinito); }


    public class Paragraph : ElementoBase<Paragraph>, IBlockElement, IProprieta
    {
        internal string Testo;
        public Paragraph() { Testo = ""; }
        public Paragraph(string text) { Testo = text ?? ""; }
        public Paragraph Add(string text) { Testo += text; return this; }
        TP IProprieta.Leggi<TP>(string nome, TP predefinito) => Leggi(nome, predefinito);

        internal XFont Font() => Leggi<PdfFont>("font", PdfFontFactory.CreateFont()).XFont(Leggi("size", 12f), Leggi("bold", false));
        internal double Interlinea(XFont f) => f.Size * 1.2 * Leggi("lead", 1f);
        internal List<string> Righe(XGraphics g, double larghezza) => RisolutoreCaratteri.Righe(g, Testo, Font(), larghezza);
        internal double Altezza(XGraphics g, double larghezza)
        {
            var f = Font();
            double h = Righe(g, larghezza).Count * Interlinea(f) + Leggi("mt", 0f) + Leggi("mb", 0f);
            float max = Leggi("maxh", 0f);
            return max > 0 ? Math.Min(h, max) : h;
        }
        internal void Disegna(XGraphics g, double x, double y, double larghezza)
        {
            var f = Font();
            var pennello = new XSolidBrush(Leggi<Color>("color", ColorConstants.BLACK).Colore);
            var allinea = Leggi("align", TextAlignment.LEFT);
            double riga = Interlinea(f), fine = y + Altezza(g, larghezza);
            y += Leggi("mt", 0f);
            foreach (var r in Righe(g, larghezza))
            {
                if (y + riga > fine + 0.01) break;
                double w = g.MeasureString(r, f).Width;
                // JUSTIFIED and JUSTIFIED_ALL fall through to left alignment, so no word spacing
                // is stretched, unlike iText.
                double xr = allinea == TextAlignment.RIGHT ? x + larghezza - w : allinea == TextAlignment.CENTER ? x + (larghezza - w) / 2 : x;
                g.DrawString(r, f, pennello, xr, y + (riga - f.Size * 1.2) / 2 + f.Size * 0.95, XStringFormats.BaseLineLeft);
                y += riga;
            }
        }
    }

    public class Image : ElementoBase<Image>, ILeafElement, IBlockElement
    {
        internal readonly iText.IO.Image.ImageData Dati;
        internal readonly iText.Kernel.Pdf.Xobject.PdfFormXObject Oggetto;
        public Image(iText.IO.Image.ImageData img) { Dati = img; }
        public Image(iText.Kernel.Pdf.Xobject.PdfFormXObject xObject) { Oggetto = xObject; }
        public float GetImageWidth() => Oggetto != null ? Oggetto.Larghezza : (float)Dati.Immagine.PointWidth;
        public float GetImageHeight() => Oggetto != null ? Oggetto.Altezza : (float)Dati.Immagine.PointHeight;

        internal double Scala(double larghezzaMax)
        {
            var w = Leggi<UnitValue>("width", null);
            double voluta = w == null ? GetImageWidth() : w.IsPercentValue() ? larghezzaMax * w.GetValue() / 100 : w.GetValue();
            return Math.Min(voluta, larghezzaMax) / GetImageWidth();
        }
        internal double Altezza(double larghezzaMax) => GetImageHeight() * Scala(larghezzaMax);
        internal void Disegna(XGraphics g, double x, double y, double larghezzaMax)
        {
            double s = Scala(larghezzaMax);
            if (Oggetto != null) { g.Save(); g.TranslateTransform(x, y); g.ScaleTransform(s); Oggetto.Disegna(g, 0, 0); g.Restore(); }
            else g.DrawImage(Dati.Immagine, x, y, GetImageWidth() * s, GetImageHeight() * s);
        }
    }

    public class Cell : ElementoBase<Cell>, IProprieta
    {
        internal readonly List<IElement> Contenuto = new List<IElement>();
        internal readonly int RigheUnite, ColonneUnite;
        public Cell() : this(1, 1) { }
        /// <summary>
        /// The rowspan is kept but never used by the table rows, so a cell always fills a single
        /// row here, unlike iText, which merges it across rowspan rows.
        /// </summary>
        public Cell(int rowspan, int colspan) { RigheUnite = Math.Max(1, rowspan); ColonneUnite = Math.Max(1, colspan); }
        public Cell Add(IBlockElement element) { Aggiungi(element); return this; }
        public Cell Add(Image element) { Aggiungi(element); return this; }
        private void Aggiungi(IElement e)
        {
            if (e is Paragraph p) p.Genitore = this; else if (e is Image i) i.Genitore = this; else if (e is Table t) t.Genitore = this;
            Contenuto.Add(e);
        }
        TP IProprieta.Leggi<TP>(string nome, TP predefinito) => Leggi(nome, predefinito);

        internal Border Bordo => Prop.TryGetValue("border", out var b) ? ((Tuple<Border>)b).Item1 : new SolidBorder(0.5f);
        private double P(string lato) => Prop.TryGetValue(lato, out var v) ? (float)v : 2;
        internal double Altezza(XGraphics g, double larghezza)
        {
            double w = larghezza - P("pl") - P("pr");
            double h = P("pt") + P("pb") + Contenuto.Sum(e => Impaginazione.Misura(g, e, w));
            return Math.Max(h, Leggi("height", 0f));
        }
        internal void Disegna(XGraphics g, double x, double y, double larghezza, double altezza)
        {
            var bg = Leggi<Color>("bg", null);
            if (bg != null) g.DrawRectangle(new XSolidBrush(bg.Colore), x, y, larghezza, altezza);
            var bordo = Bordo;
            if (bordo != null) g.DrawRectangle(new XPen(bordo.Colore, bordo.Spessore), x, y, larghezza, altezza);
            double w = larghezza - P("pl") - P("pr");
            double contenuto = Contenuto.Sum(e => Impaginazione.Misura(g, e, w));
            var va = Leggi("valign", VerticalAlignment.TOP);
            double yy = y + P("pt") + (va == VerticalAlignment.MIDDLE ? (altezza - P("pt") - P("pb") - contenuto) / 2 : va == VerticalAlignment.BOTTOM ? altezza - P("pt") - P("pb") - contenuto : 0);
            foreach (var e in Contenuto) { Impaginazione.DisegnaIn(g, e, x + P("pl"), yy, w); yy += Impaginazione.Misura(g, e, w); }
        }
    }

    public class Table : ElementoBase<Table>, IBlockElement, IProprieta
    {
        private readonly UnitValue[] colonne;
        internal readonly List<Cell> Intestazione = new List<Cell>();
        internal readonly List<Cell> Celle = new List<Cell>();
        private bool tuttaLarghezza;
        public Table(UnitValue[] columnWidths) { colonne = columnWidths; }
        public Table(float[] pointColumnWidths) : this(UnitValue.CreatePointArray(pointColumnWidths)) { }
        public Table(int numColumns) : this(UnitValue.CreatePercentArray(numColumns)) { tuttaLarghezza = true; }
        public Table UseAllAvailableWidth() { tuttaLarghezza = true; return this; }
        public Table AddCell(Cell cell) { cell.Genitore = this; Celle.Add(cell); return this; }
        public Table AddCell(string content) => AddCell(new Cell().Add(new Paragraph(content)));
        public Table AddCell(IBlockElement blockElement) => AddCell(new Cell().Add(blockElement));
        public Table AddHeaderCell(Cell headerCell) { headerCell.Genitore = this; Intestazione.Add(headerCell); return this; }
        public Table AddHeaderCell(string content) => AddHeaderCell(new Cell().Add(new Paragraph(content)));
        TP IProprieta.Leggi<TP>(string nome, TP predefinito) => Leggi(nome, predefinito);

        internal double[] Larghezze(double disponibile)
        {
            var w = Leggi<UnitValue>("width", null);
            double totale = w != null ? (w.IsPercentValue() ? disponibile * w.GetValue() / 100 : w.GetValue())
                : tuttaLarghezza || colonne.Any(c => c.IsPercentValue()) ? disponibile : colonne.Sum(c => c.GetValue());
            double punti = colonne.Where(c => c.IsPointValue()).Sum(c => c.GetValue());
            double percento = colonne.Where(c => c.IsPercentValue()).Sum(c => c.GetValue());
            var r = colonne.Select(c => c.IsPercentValue() ? (totale - Math.Min(punti, totale)) * c.GetValue() / Math.Max(percento, 100) : c.GetValue()).ToArray();
            double somma = r.Sum();
            if (somma > disponibile || (tuttaLarghezza && somma > 0)) r = r.Select(x => x * Math.Min(disponibile, tuttaLarghezza ? totale : disponibile) / somma).ToArray();
            return r;
        }

        // Rows: cells in order, each taking colspan columns.
        internal List<List<(Cell cella, int col)>> Righe(List<Cell> celle)
        {
            var righe = new List<List<(Cell, int)>>();
            var riga = new List<(Cell, int)>(); int col = 0;
            foreach (var c in celle)
            {
                if (col + c.ColonneUnite > colonne.Length && riga.Count > 0) { righe.Add(riga); riga = new List<(Cell, int)>(); col = 0; }
                riga.Add((c, col)); col += c.ColonneUnite;
                if (col >= colonne.Length) { righe.Add(riga); riga = new List<(Cell, int)>(); col = 0; }
            }
            if (riga.Count > 0) righe.Add(riga);
            return righe;
        }

        internal static double LarghezzaCella(double[] l, int col, Cell c) => l.Skip(col).Take(c.ColonneUnite).Sum();
        internal static double AltezzaRiga(XGraphics g, double[] l, List<(Cell cella, int col)> riga) =>
            riga.Count == 0 ? 0 : riga.Max(x => x.cella.Altezza(g, LarghezzaCella(l, x.col, x.cella)));
        internal static void DisegnaRiga(XGraphics g, double[] l, List<(Cell cella, int col)> riga, double x, double y, double h)
        {
            foreach (var (c, col) in riga) c.Disegna(g, x + l.Take(col).Sum(), y, LarghezzaCella(l, col, c), h);
        }
    }

    internal static class Impaginazione
    {
        internal static double Misura(XGraphics g, IElement e, double larghezza)
        {
            switch (e)
            {
                case Paragraph p: return p.Altezza(g, larghezza);
                case Image i: return i.Prop.ContainsKey("fx") ? 0 : i.Altezza(larghezza);
                case Table t:
                    var l = t.Larghezze(larghezza);
                    return t.Righe(t.Intestazione).Concat(t.Righe(t.Celle)).Sum(r => Table.AltezzaRiga(g, l, r));
            }
            return 0;
        }
        internal static void DisegnaIn(XGraphics g, IElement e, double x, double y, double larghezza)
        {
            switch (e)
            {
                case Paragraph p: p.Disegna(g, x, y, larghezza); break;
                case Image i: i.Disegna(g, x, y, larghezza); break;
                case Table t:
                    var l = t.Larghezze(larghezza);
                    foreach (var r in t.Righe(t.Intestazione).Concat(t.Righe(t.Celle)))
                    { double h = Table.AltezzaRiga(g, l, r); Table.DisegnaRiga(g, l, r, x, y, h); y += h; }
                    break;
            }
        }
    }
}

namespace iText.Layout
{
    public class Document : IDisposable, IProprieta
    {
        private readonly PdfDocument pdf;
        private float alto = 36, destro = 36, basso = 36, sinistro = 36;
        private PdfPage pagina;
        private double y; // from the top of the page, in points
        internal readonly Dictionary<string, object> Prop = new Dictionary<string, object>();

        public Document(PdfDocument pdfDoc) { pdf = pdfDoc; }
        public Document(PdfDocument pdfDoc, PageSize pageSize) { pdf = pdfDoc; pdf.SetDefaultPageSize(pageSize); }
        /// <summary>
        /// immediateFlush is ignored: content is drawn as soon as it is added, whereas iText with
        /// false keeps it for a later relayout.
        /// </summary>
        public Document(PdfDocument pdfDoc, PageSize pageSize, bool immediateFlush) : this(pdfDoc, pageSize) { }

        public TP Leggi<TP>(string nome, TP predefinito) => Prop.TryGetValue(nome, out var v) ? (TP)v : predefinito;
        public PdfDocument GetPdfDocument() => pdf;
        public void SetMargins(float topMargin, float rightMargin, float bottomMargin, float leftMargin) { alto = topMargin; destro = rightMargin; basso = bottomMargin; sinistro = leftMargin; }
        public float GetLeftMargin() => sinistro;
        public float GetRightMargin() => destro;
        public Document SetFont(PdfFont font) { Prop["font"] = font; return this; }
        public Document SetFontSize(float fontSize) { Prop["size"] = fontSize; return this; }
        public Document SetTextAlignment(TextAlignment alignment) { Prop["align"] = alignment; return this; }

        private XGraphics G => Pagina().Grafica;
        private PdfPage Pagina()
        {
            if (pagina == null) { pagina = pdf.GetNumberOfPages() > 0 ? pdf.GetLastPage() : pdf.AddNewPage(); y = alto; }
            return pagina;
        }
        private void NuovaPagina() { pagina = pdf.AddNewPage(); y = alto; }
        private double Larghezza => Pagina().Pagina.Width.Point - sinistro - destro;
        private double Fondo => Pagina().Altezza - basso;

        public Document Add(Image image) => Aggiungi(image);
        public Document Add(IBlockElement element) => Aggiungi(element);
        public Document Add(AreaBreak areaBreak) { Pagina(); NuovaPagina(); return this; }

        private Document Aggiungi(IElement e)
        {
            if (e is Paragraph p) p.Genitore = this; else if (e is Image i) i.Genitore = this; else if (e is Table t) t.Genitore = this;
            Pagina();
            if (e is Image img && img.Prop.ContainsKey("fx"))
            {
                double s = img.Scala(double.MaxValue);
                img.Disegna(G, img.Leggi("fx", 0f), pagina.Altezza - img.Leggi("fy", 0f) - img.GetImageHeight() * s, double.MaxValue);
                return this;
            }
            if (e is Table tab)
            {
                var l = tab.Larghezze(Larghezza);
                var intest = tab.Righe(tab.Intestazione);
                foreach (var r in intest.Concat(tab.Righe(tab.Celle)))
                {
                    double h = Table.AltezzaRiga(G, l, r);
                    // A row is never split: one taller than the space left moves whole to a new
                    // page, and one taller than a page runs past the bottom margin, whereas iText
                    // splits cell content across pages.
                    if (y + h > Fondo && y > alto) { NuovaPagina(); foreach (var ri in intest) if (!intest.Contains(r)) { double hi = Table.AltezzaRiga(G, l, ri); Table.DisegnaRiga(G, l, ri, sinistro, y, hi); y += hi; } }
                    Table.DisegnaRiga(G, l, r, sinistro, y, h);
                    y += h;
                }
                return this;
            }
            double alt = Impaginazione.Misura(G, e, Larghezza);
            // A block that does not fit moves whole to a new page, and one taller than a page
            // overflows its bottom margin, unlike iText, which splits paragraphs and tables
            // between pages.
            if (y + alt > Fondo && y > alto) NuovaPagina();
            Impaginazione.DisegnaIn(G, e, sinistro, y, Larghezza);
            y += alt;
            return this;
        }

        // Text at (x, y) of page pageNumber, y from the bottom; TOP puts the top of the text at y.
        public Document ShowTextAligned(Paragraph p, float x, float y, int pageNumber, TextAlignment textAlign, VerticalAlignment vertAlign, float radAngle)
        {
            // radAngle is ignored and the text is never rotated, unlike iText's ShowTextAligned,
            // which turns it by that angle around (x, y).
            p.Genitore = this;
            var pg = pdf.GetPage(pageNumber);
            var g = pg.Grafica;
            double w = p.Righe(g, 100000).Max(r => g.MeasureString(r, p.Font()).Width);
            double h = p.Altezza(g, 100000);
            double left = textAlign == TextAlignment.RIGHT ? x - w : textAlign == TextAlignment.CENTER ? x - w / 2 : x;
            double top = pg.Altezza - (vertAlign == VerticalAlignment.BOTTOM ? y + h : vertAlign == VerticalAlignment.MIDDLE ? y + h / 2 : y);
            p.Prop["align"] = TextAlignment.LEFT;
            p.Disegna(g, left, top, w + 1);
            return this;
        }
        public Document ShowTextAligned(string text, float x, float y, TextAlignment textAlign) =>
            ShowTextAligned(new Paragraph(text), x, y, pdf.GetNumberOfPages() == 0 ? Pagina() == null ? 1 : 1 : pdf.GetNumberOfPages(), textAlign, VerticalAlignment.BOTTOM, 0);

        public void Close() { pdf.Close(); }
        public void Dispose() { Close(); }
    }
}

namespace iText.Layout.Element
{
    public class AreaBreak : IElement { }
}
