// Stand-in for Microsoft.Office.Interop.Excel (the Excel COM host): the members Welvovik calls,
// reading and writing real .xlsx files through ClosedXML and .xls files through
// ExcelDataReader. ExportAsFixedFormat writes the used cells as a PDF table; PrintOutEx hands that
// PDF to the printer stand-in (Stampante).
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlFixedFormatType { xlTypePDF = 0, xlTypeXPS = 1 }
    public enum XlLookAt { xlWhole = 1, xlPart = 2 }
    public enum XlSearchOrder { xlByRows = 1, xlByColumns = 2 }

    [ComVisible(true), ProgId("Excel.Application")]
    public class Application
    {
        public Application() { Workbooks = new Workbooks(this); }
        public Workbooks Workbooks { get; }
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; }
        internal Workbook Attiva;
        public Worksheet ActiveSheet => Attiva?.FoglioAttivo;
        public void Quit() { Workbooks.Close(); }
    }

    [ComVisible(true), ProgId("Excel.Application.16")]
    public class ApplicationClass : Application { }

    public class Workbooks : IEnumerable
    {
        private readonly Application app;
        private readonly List<Workbook> aperti = new List<Workbook>();
        internal Workbooks(Application app) { this.app = app; }

        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null, object Format = null,
            object Password = null, object WriteResPassword = null, object IgnoreReadOnlyRecommended = null,
            object Origin = null, object Delimiter = null, object Editable = null, object Notify = null,
            object Converter = null, object AddToMru = null, object Local = null, object CorruptLoad = null)
        {
            // Every optional argument is ignored, so ReadOnly, Password, UpdateLinks and the rest
            // have no effect, unlike Excel, which honours them.
            return Aggiungi(Workbook.Apri(app, Filename));
        }

        public Workbook Add(object Template = null)
        {
            var wb = new XLWorkbook();
            wb.AddWorksheet("Foglio1");
            return Aggiungi(new Workbook(app, wb, null));
        }

        private Workbook Aggiungi(Workbook wb) { aperti.Add(wb); app.Attiva = wb; return wb; }
        internal void Rimuovi(Workbook wb) { aperti.Remove(wb); if (app.Attiva == wb) app.Attiva = aperti.LastOrDefault(); }

        public int Count => aperti.Count;
        [System.Runtime.CompilerServices.IndexerName("_Default")]
        public Workbook this[object Index] => Index is string s ? aperti.First(w => string.Equals(w.Name, s, StringComparison.OrdinalIgnoreCase)) : aperti[Convert.ToInt32(Index) - 1];
        public void Close() { foreach (var wb in aperti.ToList()) wb.Close(false); }
        public IEnumerator GetEnumerator() => aperti.ToList().GetEnumerator();
    }

    public class Workbook
    {
        private readonly Application app;
        internal readonly XLWorkbook Libro;
        internal Worksheet FoglioAttivo;
        private string percorso;

        internal Workbook(Application app, XLWorkbook libro, string percorso)
        {
            this.app = app; Libro = libro; this.percorso = percorso;
            Worksheets = new Sheets(this);
            var attivo = libro.Worksheets.FirstOrDefault(w => w.TabActive) ?? libro.Worksheets.First();
            FoglioAttivo = Worksheets.Di(attivo);
        }

        internal static Workbook Apri(Application app, string file)
        {
            if (!File.Exists(file)) throw new COMException("Impossibile trovare '" + file + "'.");
            if (string.Equals(Path.GetExtension(file), ".xls", StringComparison.OrdinalIgnoreCase))
                return new Workbook(app, LeggiXls(file), file);
            return new Workbook(app, new XLWorkbook(file), file);
        }

        // .xls (BIFF) is read with ExcelDataReader into an in-memory workbook.
        private static XLWorkbook LeggiXls(string file)
        {
            var wb = new XLWorkbook();
            using (var flusso = File.Open(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var lettore = ExcelDataReader.ExcelReaderFactory.CreateReader(flusso))
            {
                do
                {
                    var ws = wb.AddWorksheet(string.IsNullOrEmpty(lettore.Name) ? "Foglio" + (wb.Worksheets.Count + 1) : lettore.Name);
                    int r = 0;
                    while (lettore.Read())
                    {
                        r++;
                        for (int c = 0; c < lettore.FieldCount; c++)
                        {
                            var v = lettore.GetValue(c);
                            if (v != null) Range.Scrivi(ws.Cell(r, c + 1), v);
                        }
                    }
                } while (lettore.NextResult());
            }
            return wb;
        }

        /// <summary>
        /// A new unsaved workbook is always named Cartel1, while Excel numbers each new one in
        /// turn.
        /// </summary>
        public string Name => percorso == null ? "Cartel1" : Path.GetFileName(percorso);
        public string FullName => percorso ?? Name;
        public Sheets Worksheets { get; }
        public Sheets Sheets => Worksheets;
        public Worksheet ActiveSheet => FoglioAttivo;
        /// <summary>
        /// Saved is a plain flag set only by SaveAs. Editing cells never clears it, unlike Excel,
        /// which tracks unsaved changes.
        /// </summary>
        public bool Saved { get; set; }
        public void Activate() { app.Attiva = this; }

        public void Save() { SaveAs(percorso); }
        public void SaveAs(object Filename, object FileFormat = null, object Password = null, object WriteResPassword = null,
            object ReadOnlyRecommended = null, object CreateBackup = null, object AccessMode = null, object ConflictResolution = null,
            object AddToMru = null, object TextCodepage = null, object TextVisualLayout = null, object Local = null)
        {
            // Only the path is used. FileFormat and the other arguments are ignored and ClosedXML
            // writes the file, unlike Excel, which saves in the format that FileFormat names.
            percorso = Convert.ToString(Filename);
            Libro.SaveAs(percorso);
            Saved = true;
        }

        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
            // Unless SaveChanges is a Boolean true, the workbook closes unsaved without asking,
            // whereas Excel prompts about unsaved changes when alerts are on.
            if (SaveChanges is bool salva && salva) { if (Filename != null) SaveAs(Filename); else Save(); }
            app.Workbooks.Rimuovi(this);
        }

        public void ExportAsFixedFormat(XlFixedFormatType Type, object Filename = null, object Quality = null, object IncludeDocProperties = null,
            object IgnorePrintAreas = null, object From = null, object To = null, object OpenAfterPublish = null, object FixedFormatExtClassPtr = null)
        {
            // Type is ignored, so xlTypeXPS also gives a PDF. From, To, Quality and
            // OpenAfterPublish have no effect either, unlike Excel.
            PdfFogli.Scrivi(Worksheets.Cast<Worksheet>(), Convert.ToString(Filename));
        }

        public void PrintOutEx(object From = null, object To = null, object Copies = null, object Preview = null, object ActivePrinter = null,
            object PrintToFile = null, object Collate = null, object PrToFileName = null, object IgnorePrintAreas = null)
        {
            // Only Copies and ActivePrinter are used. Preview, PrintToFile, From and To are
            // ignored, so a preview request prints at once, unlike Excel.
            int copie = Copies == null ? 1 : Convert.ToInt32(Copies);
            for (int i = 0; i < copie; i++)
                Stampante.Stampa(Convert.ToString(ActivePrinter), f => PdfFogli.Scrivi(Worksheets.Cast<Worksheet>(), f));
        }
    }

    public class Sheets : IEnumerable
    {
        private readonly Workbook wb;
        private readonly Dictionary<IXLWorksheet, Worksheet> fogli = new Dictionary<IXLWorksheet, Worksheet>();
        internal Sheets(Workbook wb) { this.wb = wb; }
        internal Worksheet Di(IXLWorksheet ws)
        {
            if (!fogli.TryGetValue(ws, out var f)) fogli[ws] = f = new Worksheet(wb, ws);
            return f;
        }
        public int Count => wb.Libro.Worksheets.Count;
        [System.Runtime.CompilerServices.IndexerName("_Default")]
        public Worksheet this[object Index] => Item(Index);
        public Worksheet Item(object Index) =>
            Di(Index is string s ? wb.Libro.Worksheet(s) : wb.Libro.Worksheet(Convert.ToInt32(Index)));
        public IEnumerator GetEnumerator() => wb.Libro.Worksheets.Select(Di).ToList().GetEnumerator();
    }

    public class _Worksheet
    {
        internal readonly Workbook Libro;
        internal readonly IXLWorksheet Foglio;
        internal _Worksheet(Workbook wb, IXLWorksheet ws) { Libro = wb; Foglio = ws; }

        public string Name { get => Foglio.Name; set => Foglio.Name = value; }
        public Range Cells => new Range(Foglio, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber);
        public Range Rows => new Range(Foglio, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber, Range.Modo.Righe);
        public Range Columns => new Range(Foglio, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber, Range.Modo.Colonne);
        public Range UsedRange
        {
            get
            {
                var u = Foglio.RangeUsed();
                if (u == null) return new Range(Foglio, 1, 1, 1, 1);
                return new Range(Foglio, u.FirstRow().RowNumber(), u.FirstColumn().ColumnNumber(), u.LastRow().RowNumber(), u.LastColumn().ColumnNumber());
            }
        }
        public void Activate() { Libro.FoglioAttivo = (Worksheet)this; Libro.Activate(); }
        public Pictures Pictures(object Index = null) => new Pictures(Foglio);

        public void ExportAsFixedFormat(XlFixedFormatType Type, object Filename = null, object Quality = null, object IncludeDocProperties = null,
            object IgnorePrintAreas = null, object From = null, object To = null, object OpenAfterPublish = null, object FixedFormatExtClassPtr = null)
        {
            PdfFogli.Scrivi(new[] { (Worksheet)this }, Convert.ToString(Filename));
        }

        public void PrintOutEx(object From = null, object To = null, object Copies = null, object Preview = null, object ActivePrinter = null,
            object PrintToFile = null, object Collate = null, object PrToFileName = null, object IgnorePrintAreas = null)
        {
            int copie = Copies == null ? 1 : Convert.ToInt32(Copies);
            for (int i = 0; i < copie; i++)
                Stampante.Stampa(Convert.ToString(ActivePrinter), f => PdfFogli.Scrivi(new[] { (Worksheet)this }, f));
        }
    }

    public class Worksheet : _Worksheet
    {
        internal Worksheet(Workbook wb, IXLWorksheet ws) : base(wb, ws) { }
    }

    // A block of cells (r1,c1)-(r2,c2), 1-based; Rows/Columns of a range index whole rows or columns.
    public class Range : IEnumerable
    {
        internal enum Modo { Celle, Righe, Colonne }
        private readonly IXLWorksheet ws;
        private readonly int r1, c1, r2, c2;
        private readonly Modo modo;

        internal Range(IXLWorksheet ws, int r1, int c1, int r2, int c2, Modo modo = Modo.Celle)
        { this.ws = ws; this.r1 = r1; this.c1 = c1; this.r2 = r2; this.c2 = c2; this.modo = modo; }

        // Default member: Cells(r, c) gives the cell (as Object, as in Excel); assigning to it sets the value.
        [System.Runtime.CompilerServices.IndexerName("_Default")]
        public object this[object RowIndex, object ColumnIndex = null]
        {
            get => Elemento(RowIndex, ColumnIndex);
            set => Elemento(RowIndex, ColumnIndex).Value = value;
        }
        public object Item(object RowIndex, object ColumnIndex = null) => Elemento(RowIndex, ColumnIndex);

        private Range Elemento(object riga, object colonna)
        {
            int i = Convert.ToInt32(riga);
            if (colonna == null)
            {
                if (modo == Modo.Righe) return new Range(ws, r1 + i - 1, c1, r1 + i - 1, c2);
                if (modo == Modo.Colonne) return new Range(ws, r1, c1 + i - 1, r2, c1 + i - 1);
                int larg = c2 - c1 + 1;
                return new Range(ws, r1 + (i - 1) / larg, c1 + (i - 1) % larg, r1 + (i - 1) / larg, c1 + (i - 1) % larg);
            }
            int r = r1 + i - 1, c = c1 + Convert.ToInt32(colonna) - 1;
            return new Range(ws, r, c, r, c);
        }

        public object Value
        {
            // Only the top-left cell is read, where Excel returns a two-dimensional array for a
            // multi-cell range.
            get => Leggi(ws.Cell(r1, c1));
            // An array is not spread over the cells: each cell gets the same value, where Excel
            // assigns an array element by element.
            set { foreach (var cella in ws.Range(r1, c1, r2, c2).Cells()) Scrivi(cella, value); }
        }
        /// <summary>
        /// Dates come back as DateTime, just as from Value, whereas Excel's Value2 gives them as
        /// Double serial numbers.
        /// </summary>
        public object Value2 { get => Value; set => Value = value; }
        public string Text => ws.Cell(r1, c1).GetFormattedString();
        public int Row => r1;
        public int Column => c1;
        public string Address
        {
            get
            {
                string a = "$" + XLHelper.GetColumnLetterFromNumber(c1) + "$" + r1;
                return r1 == r2 && c1 == c2 ? a : a + ":$" + XLHelper.GetColumnLetterFromNumber(c2) + "$" + r2;
            }
        }

        public Range Rows => new Range(ws, r1, c1, r2, c2, Modo.Righe);
        public Range Columns => new Range(ws, r1, c1, r2, c2, Modo.Colonne);
        public int Count => modo == Modo.Righe ? r2 - r1 + 1 : modo == Modo.Colonne ? c2 - c1 + 1 : (r2 - r1 + 1) * (c2 - c1 + 1);

        public Range Resize(object RowSize = null, object ColumnSize = null)
        {
            int nr = RowSize == null ? r2 - r1 + 1 : Convert.ToInt32(RowSize);
            int nc = ColumnSize == null ? c2 - c1 + 1 : Convert.ToInt32(ColumnSize);
            return new Range(ws, r1, c1, r1 + nr - 1, c1 + nc - 1, modo);
        }

        // Rows are inserted above the range, pushing it down (only whole rows are inserted).
        public object Insert(object Shift = null, object CopyOrigin = null)
        {
            // Shift and CopyOrigin are ignored, and whole rows are inserted even for a range a few
            // columns wide, where Excel shifts only the range's own cells.
            ws.Row(r1).InsertRowsAbove(r2 - r1 + 1);
            return true;
        }

        private IEnumerable<IXLCell> Usate() =>
            ws.CellsUsed().Where(x => x.Address.RowNumber >= r1 && x.Address.RowNumber <= r2 && x.Address.ColumnNumber >= c1 && x.Address.ColumnNumber <= c2)
              .OrderBy(x => x.Address.RowNumber).ThenBy(x => x.Address.ColumnNumber);

        private static bool Corrisponde(string testo, string cerca, object LookAt, object MatchCase)
        {
            var confronto = MatchCase is bool mc && mc ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase;
            if (LookAt != null && Convert.ToInt32(LookAt) == (int)XlLookAt.xlWhole) return string.Equals(testo, cerca, confronto);
            return testo.IndexOf(cerca, confronto) >= 0;
        }

        public Range Find(object What, object After = null, object LookIn = null, object LookAt = null, object SearchOrder = null,
            object SearchDirection = null, object MatchCase = null, object MatchByte = null, object SearchFormat = null)
        {
            string cerca = Convert.ToString(What);
            // After, LookIn, SearchOrder and SearchDirection are ignored. The scan always runs by
            // rows from the range's first cell, while Excel starts after the After cell and
            // searches the first cell last.
            var cella = Usate().FirstOrDefault(x => Corrisponde(x.GetFormattedString(), cerca, LookAt, MatchCase));
            if (cella == null) return null;
            return new Range(ws, cella.Address.RowNumber, cella.Address.ColumnNumber, cella.Address.RowNumber, cella.Address.ColumnNumber);
        }

        public bool Replace(object What, object Replacement, object LookAt = null, object SearchOrder = null, object MatchCase = null,
            object MatchByte = null, object SearchFormat = null, object ReplaceFormat = null)
        {
            string cerca = Convert.ToString(What), nuovo = Convert.ToString(Replacement);
            bool maiuscole = MatchCase is bool mc && mc;
            foreach (var cella in Usate().ToList())
            {
                // Only text cells are changed, unlike Excel, which also replaces within numbers
                // and formulas.
                if (!cella.Value.IsText) continue;
                string testo = cella.GetText();
                if (!Corrisponde(testo, cerca, LookAt, MatchCase)) continue;
                if (LookAt != null && Convert.ToInt32(LookAt) == (int)XlLookAt.xlWhole) { cella.Value = nuovo; continue; }
                var sb = new System.Text.StringBuilder();
                int da = 0, pos;
                while ((pos = testo.IndexOf(cerca, da, maiuscole ? StringComparison.Ordinal : StringComparison.OrdinalIgnoreCase)) >= 0)
                {
                    sb.Append(testo, da, pos - da).Append(nuovo);
                    da = pos + cerca.Length;
                }
                sb.Append(testo.Substring(da));
                cella.Value = sb.ToString();
            }
            return true;
        }

        public IEnumerator GetEnumerator()
        {
            if (modo == Modo.Righe) { for (int i = 1; i <= Count; i++) yield return Elemento(i, null); yield break; }
            if (modo == Modo.Colonne) { for (int i = 1; i <= Count; i++) yield return Elemento(i, null); yield break; }
            for (int r = r1; r <= r2; r++) for (int c = c1; c <= c2; c++) yield return new Range(ws, r, c, r, c);
        }

        // Cell values as Excel gives them: Nothing for an empty cell, Double, String, Boolean or Date.
        internal static object Leggi(IXLCell cella)
        {
            var v = cella.Value;
            if (v.IsBlank) return null;
            if (v.IsNumber) return v.GetNumber();
            if (v.IsBoolean) return v.GetBoolean();
            if (v.IsDateTime) return v.GetDateTime();
            if (v.IsTimeSpan) return v.GetTimeSpan().TotalDays;
            return v.ToString();
        }

        internal static void Scrivi(IXLCell cella, object valore)
        {
            switch (valore)
            {
                case null: cella.Value = Blank.Value; break;
                case Range r: Scrivi(cella, r.Value); break;
                case string s: cella.Value = s; break;
                case bool b: cella.Value = b; break;
                case DateTime d: cella.Value = d; break;
                case TimeSpan t: cella.Value = t; break;
                case DBNull _: cella.Value = Blank.Value; break;
                default:
                    if (valore is IConvertible && !(valore is char)) { try { cella.Value = Convert.ToDouble(valore); break; } catch (FormatException) { } catch (InvalidCastException) { } }
                    cella.Value = Convert.ToString(valore); break;
            }
        }

        public override string ToString() => Convert.ToString(Value);
    }

    public class Pictures : IEnumerable
    {
        private readonly IXLWorksheet ws;
        internal Pictures(IXLWorksheet ws) { this.ws = ws; }
        public int Count => ws.Pictures.Count;
        public Picture Insert(string Filename, object Converter = null) => new Picture(ws, ws.AddPicture(Filename));
        public IEnumerator GetEnumerator() => ws.Pictures.ToList().Select(p => new Picture(ws, p)).GetEnumerator();
    }

    // Top/Left are in points, as in Excel (ClosedXML keeps pixels at 96 dpi).
    public class Picture
    {
        private readonly IXLWorksheet ws;
        private readonly ClosedXML.Excel.Drawings.IXLPicture pic;
        internal Picture(IXLWorksheet ws, ClosedXML.Excel.Drawings.IXLPicture pic) { this.ws = ws; this.pic = pic; }
        public string Name { get => pic.Name; set => pic.Name = value; }
        public double Top { get => pic.Top * 0.75; set => pic.MoveTo((int)pic.Left, (int)(value / 0.75)); }
        public double Left { get => pic.Left * 0.75; set => pic.MoveTo((int)(value / 0.75), (int)pic.Top); }
        public void Delete() { pic.Delete(); }
    }
}
