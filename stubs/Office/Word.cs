// Stand-in for Microsoft.Office.Interop.Word (the Word COM host): the members Welvovik calls.
// A document is a .docx edited in memory through DocumentFormat.OpenXml:
// find/replace over the body, tables and cells, SaveAs, PDF export of its text, print to the
// printer stand-in.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using W = DocumentFormat.OpenXml.Wordprocessing;

namespace Microsoft.Office.Interop.Word
{
    public enum WdReplace { wdReplaceNone = 0, wdReplaceOne = 1, wdReplaceAll = 2 }
    public enum WdFindWrap { wdFindStop = 0, wdFindContinue = 1, wdFindAsk = 2 }
    public enum WdExportFormat { wdExportFormatPDF = 17, wdExportFormatXPS = 18 }
    public enum WdSaveOptions { wdDoNotSaveChanges = 0, wdSaveChanges = -1, wdPromptToSaveChanges = -2 }
    public enum WdCollapseDirection { wdCollapseEnd = 0, wdCollapseStart = 1 }

    [ComVisible(true), ProgId("Word.Application")]
    public class Application
    {
        public Application() { Documents = new Documents(this); Selection = new Selection(this); }
        public Documents Documents { get; }
        public Selection Selection { get; }
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; }
        /// <summary>The printer PrintOut writes to (a stand-in printer, see Stampa.cs).</summary>
        public string ActivePrinter { get; set; } = "stampante";
        internal Document Attivo;
        public Document ActiveDocument => Attivo ?? throw new COMException("Nessun documento aperto.");
        public void PrintOut(object Background = null, object Append = null, object Range = null, object OutputFileName = null,
            object From = null, object To = null, object Item = null, object Copies = null) => ActiveDocument.PrintOut(Background, Append, Range, OutputFileName, From, To, Item, Copies);
        public void Quit(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null) { Documents.Close(SaveChanges); }
    }

    [ComVisible(true), ProgId("Word.Application.16")]
    public class ApplicationClass : Application { }

    public class Documents : IEnumerable
    {
        private readonly Application app;
        private readonly List<Document> aperti = new List<Document>();
        internal Documents(Application app) { this.app = app; }
        public Document Open(object FileName, object ConfirmConversions = null, object ReadOnly = null, object AddToRecentFiles = null,
            object PasswordDocument = null, object PasswordTemplate = null, object Revert = null, object WritePasswordDocument = null,
            object WritePasswordTemplate = null, object Format = null, object Encoding = null, object Visible = null)
        {
            // ReadOnly, the passwords, Visible and the other arguments are ignored, so the file is
            // always opened editable in memory, whereas Word honours ReadOnly and checks
            // passwords.
            var d = new Document(app, Convert.ToString(FileName));
            aperti.Add(d); app.Attivo = d;
            return d;
        }
        public int Count => aperti.Count;
        public void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            foreach (var d in aperti.ToList()) d.Close(SaveChanges);
        }
        internal void Rimuovi(Document d) { aperti.Remove(d); if (app.Attivo == d) app.Attivo = aperti.LastOrDefault(); }
        public IEnumerator GetEnumerator() => aperti.ToList().GetEnumerator();
    }

    public class Document
    {
        private readonly Application app;
        private readonly MemoryStream memoria = new MemoryStream();
        internal readonly WordprocessingDocument Doc;
        private string percorso;

        internal Document(Application app, string file)
        {
            this.app = app; percorso = file;
            // Only a .docx package can be loaded, because WordprocessingDocument.Open throws on
            // .doc, .rtf and other formats that Word itself opens.
            var byte_ = File.ReadAllBytes(file);
            memoria.Write(byte_, 0, byte_.Length);
            Doc = WordprocessingDocument.Open(memoria, true);
        }

        internal W.Body Corpo => Doc.MainDocumentPart.Document.Body;
        public string FullName => percorso;
        public string Name => Path.GetFileName(percorso);
        /// <summary>
        /// Nothing here sets Saved back to false when the content changes, unlike Word; only Save
        /// makes it true.
        /// </summary>
        public bool Saved { get; set; }
        /// <summary>The main text, as a range that Find moves over its paragraphs.</summary>
        public Range Content => new Range(this);
        internal List<W.Paragraph> Paragrafi => Corpo.Descendants<W.Paragraph>().ToList();
        internal static string Testo(W.Paragraph p) => string.Concat(p.Descendants<W.Text>().Select(t => t.Text));
        public Tables Tables => new Tables(Corpo.Elements<W.Table>().ToList());

        public void SaveAs(object FileName = null, object FileFormat = null, object LockComments = null, object Password = null,
            object AddToRecentFiles = null, object WritePassword = null, object ReadOnlyRecommended = null, object EmbedTrueTypeFonts = null,
            object SaveNativePictureFormat = null, object SaveFormsData = null, object SaveAsAOCELetter = null, object Encoding = null)
        {
            // FileFormat is ignored, so the .docx bytes are written under the new name whatever
            // format is asked, where Word would convert, for example to PDF or .doc.
            if (FileName != null) percorso = Convert.ToString(FileName);
            Save();
        }
        public void Save()
        {
            Doc.Save();
            File.WriteAllBytes(percorso, memoria.ToArray());
            Saved = true;
        }

        // The text of each paragraph (and of each table row, cells separated by spaces) as a PDF.
        public void ExportAsFixedFormat(string OutputFileName, WdExportFormat ExportFormat, bool OpenAfterExport = false,
            object OptimizeFor = null, object Range = null, int From = 1, int To = 1, object Item = null, bool IncludeDocProps = true,
            bool KeepIRM = true, object CreateBookmarks = null, bool DocStructureTags = true, bool BitmapMissingFonts = true, bool UseISO19005_1 = false, object FixedFormatExtClassPtr = null)
        {
            // ExportFormat, Range and the page arguments are ignored, so the output is always a
            // PDF of bare text with no layout or formatting, unlike Word, which exports the
            // laid-out pages or XPS.
            PdfFogli.Scrivi(Testi(), OutputFileName);
        }

        private IEnumerable<string> Testi()
        {
            foreach (var e in Corpo.Elements())
            {
                if (e is W.Paragraph p) yield return p.InnerText;
                else if (e is W.Table t)
                    foreach (var r in t.Elements<W.TableRow>())
                        yield return string.Join("   ", r.Elements<W.TableCell>().Select(c => c.InnerText));
            }
        }

        public void PrintOut(object Background = null, object Append = null, object Range = null, object OutputFileName = null,
            object From = null, object To = null, object Item = null, object Copies = null)
        {
            int copie = Copies == null ? 1 : Convert.ToInt32(Copies);
            for (int i = 0; i < copie; i++) Stampante.Stampa(app.ActivePrinter, f => PdfFogli.Scrivi(Testi(), f));
        }

        public void Activate() { app.Attivo = this; }
        public void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            // With SaveChanges left null or set to wdPromptToSaveChanges, changes are dropped
            // without asking, whereas Word prompts by default when the document has unsaved
            // changes.
            if (SaveChanges != null && Convert.ToInt32(SaveChanges) == (int)WdSaveOptions.wdSaveChanges) Save();
            Doc.Dispose();
            app.Documents.Rimuovi(this);
        }

        // Replaces every occurrence in the paragraphs of the document, also across runs.
        internal int Sostituisci(string cerca, string nuovo, bool maiuscole)
        {
            if (string.IsNullOrEmpty(cerca)) return 0;
            var confronto = maiuscole ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            int n = 0;
            // Headers and footers are searched too, whereas Word's Find covers only the story it
            // runs in; MatchWholeWord, MatchWildcards, Forward and Wrap are not used.
            var parti = new OpenXmlElement[] { Doc.MainDocumentPart.Document }
                .Concat(Doc.MainDocumentPart.HeaderParts.Select(h => (OpenXmlElement)h.Header))
                .Concat(Doc.MainDocumentPart.FooterParts.Select(f => (OpenXmlElement)f.Footer));
            foreach (var parte in parti)
                foreach (var par in parte.Descendants<W.Paragraph>().ToList())
                {
                    int da = 0;
                    while (true)
                    {
                        int pos = Testo(par).IndexOf(cerca, da, confronto);
                        if (pos < 0) break;
                        Scrivi(par, pos, pos + cerca.Length, nuovo);
                        da = pos + nuovo.Length;
                        n++;
                    }
                }
            return n;
        }

        // Puts nuovo in place of the characters pos..fine of the paragraph, also across runs.
        internal static void Scrivi(W.Paragraph par, int pos, int fine, string nuovo)
        {
            int inizio = 0;
            bool messo = false;
            foreach (var t in par.Descendants<W.Text>().ToList())
            {
                int a = inizio, b = inizio + t.Text.Length;
                inizio = b;
                if (b <= pos || a >= fine) continue;
                string prima = pos > a ? t.Text.Substring(0, pos - a) : "";
                string dopo = fine < b ? t.Text.Substring(fine - a) : "";
                t.Text = prima + (messo ? "" : nuovo) + dopo;
                t.Space = SpaceProcessingModeValues.Preserve;
                messo = true;
            }
        }
    }

    public class Selection
    {
        private readonly Application app;
        /// <summary>
        /// Text is a plain property here, so setting it changes no document and a successful Find
        /// does not move it, unlike Word's Selection.
        /// </summary>
        internal Selection(Application app) { this.app = app; Find = new Find(app); }
        public Find Find { get; }
        public string Text { get; set; }
    }

    public class Replacement
    {
        public string Text { get; set; }
        public void ClearFormatting() { }
    }

    public class Find
    {
        private readonly Application app;
        private readonly Range intervallo;
        internal Find(Application app) { this.app = app; }
        internal Find(Range intervallo) { this.intervallo = intervallo; }
        public string Text { get; set; }
        public Replacement Replacement { get; } = new Replacement();
        public bool Forward { get; set; } = true;
        public WdFindWrap Wrap { get; set; }
        public bool Format { get; set; }
        public bool MatchCase { get; set; }
        public bool MatchWholeWord { get; set; }
        public bool MatchWildcards { get; set; }
        public bool MatchSoundsLike { get; set; }
        public bool MatchAllWordForms { get; set; }
        public void ClearFormatting() { }

        public bool Execute(object FindText = null, object MatchCase = null, object MatchWholeWord = null, object MatchWildcards = null,
            object MatchSoundsLike = null, object MatchAllWordForms = null, object Forward = null, object Wrap = null, object Format = null,
            object ReplaceWith = null, object Replace = null, object MatchKashida = null, object MatchDiacritics = null,
            object MatchAlefHamza = null, object MatchControl = null)
        {
            string cerca = FindText != null ? Convert.ToString(FindText) : Text;
            string nuovo = ReplaceWith != null ? Convert.ToString(ReplaceWith) : Replacement.Text ?? "";
            bool maiuscole = MatchCase != null ? Convert.ToBoolean(MatchCase) : this.MatchCase;
            var modo = Replace == null ? WdReplace.wdReplaceNone : (WdReplace)Convert.ToInt32(Replace);
            // A Find run on a Range only moves the range to the next match: Replace and
            // ReplaceWith are ignored, whereas Word would replace within the range.
            if (intervallo != null) return intervallo.Cerca(cerca ?? "", maiuscole);
            var doc = app.ActiveDocument;
            if (modo == WdReplace.wdReplaceNone)
                return doc.Corpo.InnerText.IndexOf(cerca ?? "", maiuscole ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase) >= 0;
            return doc.Sostituisci(cerca, nuovo, maiuscole) > 0;
        }
    }

    public class Tables : IEnumerable
    {
        private readonly List<W.Table> tabelle;
        internal Tables(List<W.Table> t) { tabelle = t; }
        public int Count => tabelle.Count;
        [System.Runtime.CompilerServices.IndexerName("_Default")]
        public Table this[int Index] => new Table(tabelle[Index - 1]);
        public Table Item(int Index) => this[Index];
        public IEnumerator GetEnumerator() => tabelle.Select(t => new Table(t)).GetEnumerator();
    }

    public class Table
    {
        internal readonly W.Table T;
        internal Table(W.Table t) { T = t; }
        public Rows Rows => new Rows(T);
        public Columns Columns => new Columns(T);
        public Cell Cell(int Row, int Column) => new Cell(T.Elements<W.TableRow>().ElementAt(Row - 1).Elements<W.TableCell>().ElementAt(Column - 1));
    }

    public class Columns
    {
        private readonly W.Table t;
        internal Columns(W.Table t) { this.t = t; }
        public int Count
        {
            get
            {
                var griglia = t.GetFirstChild<W.TableGrid>();
                int g = griglia?.Elements<W.GridColumn>().Count() ?? 0;
                return g > 0 ? g : t.Elements<W.TableRow>().Select(r => r.Elements<W.TableCell>().Count()).DefaultIfEmpty(0).Max();
            }
        }
    }

    public class Rows : IEnumerable
    {
        private readonly W.Table t;
        internal Rows(W.Table t) { this.t = t; }
        public int Count => t.Elements<W.TableRow>().Count();
        [System.Runtime.CompilerServices.IndexerName("_Default")]
        public Row this[int Index] => new Row(t.Elements<W.TableRow>().ElementAt(Index - 1));
        public Row Item(int Index) => this[Index];
        // Adds a row like the last one, with empty cells.
        public Row Add(object BeforeRow = null)
        {
            // BeforeRow is ignored and the new row always goes after the last one, where Word
            // inserts it before BeforeRow when given; a table with no rows makes Last throw.
            var ultima = t.Elements<W.TableRow>().Last();
            var nuova = (W.TableRow)ultima.CloneNode(true);
            foreach (var c in nuova.Elements<W.TableCell>()) new Cell(c).Range.Text = "";
            ultima.InsertAfterSelf(nuova);
            return new Row(nuova);
        }
        public IEnumerator GetEnumerator() => t.Elements<W.TableRow>().Select(r => new Row(r)).ToList().GetEnumerator();
    }

    public class Row
    {
        private readonly W.TableRow r;
        internal Row(W.TableRow r) { this.r = r; }
        public CellsCollection Cells => new CellsCollection(r);
    }

    public class CellsCollection : IEnumerable
    {
        private readonly W.TableRow r;
        internal CellsCollection(W.TableRow r) { this.r = r; }
        public int Count => r.Elements<W.TableCell>().Count();
        [System.Runtime.CompilerServices.IndexerName("_Default")]
        public Cell this[int Index] => new Cell(r.Elements<W.TableCell>().ElementAt(Index - 1));
        public Cell Item(int Index) => this[Index];
        public IEnumerator GetEnumerator() => r.Elements<W.TableCell>().Select(c => new Cell(c)).ToList().GetEnumerator();
    }

    public class Cell
    {
        private readonly W.TableCell c;
        internal Cell(W.TableCell c) { this.c = c; }
        public Range Range => new Range(c);
    }

    // The text of a cell: read with Word's end-of-cell mark "\r\a"; written as one paragraph,
    // keeping the formatting of the first paragraph and run.
    // A range of the document's text is a stretch of one paragraph: Find moves it to the next match,
    // Text replaces it, Collapse shrinks it to one end.
    public class Range
    {
        private readonly W.TableCell c;
        private readonly Document doc;
        private int par, da, a;
        internal Range(W.TableCell c) { this.c = c; }
        internal Range(Document doc) { this.doc = doc; }
        public Find Find => new Find(this);
        public void Collapse(object Direction = null)
        {
            if (Direction != null && Convert.ToInt32(Direction) == (int)WdCollapseDirection.wdCollapseEnd) da = a; else a = da;
        }
        internal bool Cerca(string cerca, bool maiuscole)
        {
            var paragrafi = doc.Paragrafi;
            for (int p = par; p < paragrafi.Count && cerca.Length > 0; p++)
            {
                int pos = Document.Testo(paragrafi[p]).IndexOf(cerca, p == par ? da : 0, maiuscole ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase);
                if (pos >= 0) { par = p; da = pos; a = pos + cerca.Length; return true; }
            }
            return false;
        }
        public string Text
        {
            get => doc != null ? Document.Testo(doc.Paragrafi[par]).Substring(da, a - da)
                : string.Join("\r", c.Elements<W.Paragraph>().Select(p => p.InnerText)) + "\r\a";
            set
            {
                if (doc != null) { Document.Scrivi(doc.Paragrafi[par], da, a, value ?? ""); a = da + (value ?? "").Length; return; }
                var paragrafi = c.Elements<W.Paragraph>().ToList();
                var primo = paragrafi.FirstOrDefault() ?? c.AppendChild(new W.Paragraph());
                foreach (var p in paragrafi.Skip(1)) p.Remove();
                var run = primo.Elements<W.Run>().FirstOrDefault();
                var proprieta = run?.RunProperties?.CloneNode(true);
                foreach (var r in primo.Elements<W.Run>().ToList()) r.Remove();
                var nuovo = new W.Run();
                if (proprieta != null) nuovo.AppendChild(proprieta);
                // A "\r" in the value stays inside this one text element, whereas setting Word's
                // Range.Text with "\r" starts a new paragraph.
                nuovo.AppendChild(new W.Text(value ?? "") { Space = SpaceProcessingModeValues.Preserve });
                primo.AppendChild(nuovo);
            }
        }
    }
}
