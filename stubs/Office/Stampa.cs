// Stand-in for Microsoft Office Interop: the printing and PDF export of Excel/Word (internal helpers).
// The printer is a stand-in too: a print becomes a PDF in the folder named by the environment variable
// WELVOVIK_STAMPANTE (default: <temp>/welvovik-stampante), named after the printer.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using iText.Kernel.Pdf;
using iText.Layout;
using iText.Layout.Element;
using iText.Layout.Properties;

namespace Microsoft.Office.Interop
{
    internal static class Stampante
    {
        internal static string Cartella =>
            Environment.GetEnvironmentVariable("WELVOVIK_STAMPANTE") is string s && s.Length > 0 ? s : Path.Combine(Path.GetTempPath(), "welvovik-stampante");

        internal static string Stampa(string stampante, Action<string> scriviPdf)
        {
            Directory.CreateDirectory(Cartella);
            string nome = string.IsNullOrWhiteSpace(stampante) ? "stampante" : string.Concat(stampante.Split(Path.GetInvalidFileNameChars()));
            string file = Path.Combine(Cartella, nome + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") + ".pdf");
            scriviPdf(file);
            return file;
        }
    }

    // Writes text blocks as a PDF: each block is a table of its used cells (Excel) or a flow of paragraphs (Word).
    internal static class PdfFogli
    {
        internal static void Scrivi(IEnumerable<Excel.Worksheet> fogli, string file)
        {
            using (var pdf = new PdfDocument(new PdfWriter(file)))
            {
                var doc = new Document(pdf);
                bool primo = true;
                foreach (var ws in fogli)
                {
                    var u = ws.Foglio.RangeUsed();
                    if (u == null) continue;
                    if (!primo) doc.Add(new AreaBreak());
                    primo = false;
                    int nc = u.ColumnCount();
                    var t = new Table(UnitValue.CreatePercentArray(nc)).UseAllAvailableWidth();
                    foreach (var riga in u.Rows())
                        foreach (var cella in riga.Cells())
                            t.AddCell(new Cell().Add(new Paragraph(cella.GetFormattedString())).SetFontSize(9).SetBorder(iText.Layout.Borders.Border.NO_BORDER));
                    doc.Add(t);
                }
                doc.Close();
            }
        }

        internal static void Scrivi(IEnumerable<string> paragrafi, string file)
        {
            using (var pdf = new PdfDocument(new PdfWriter(file)))
            {
                var doc = new Document(pdf);
                foreach (var p in paragrafi) doc.Add(new Paragraph(p.Length == 0 ? " " : p).SetFontSize(11));
                doc.Close();
            }
        }
    }
}
