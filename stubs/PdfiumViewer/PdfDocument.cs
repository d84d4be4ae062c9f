// Stand-in for PdfiumViewer: PdfDocument.Load(file) and CreatePrintDocument(), used by Funzioni to
// print a PDF. The printer is a stand-in: printing copies the PDF into the folder named by the
// environment variable WELVOVIK_STAMPANTE (default <temp>/welvovik-stampante), named after the printer.
using System;
using System.Drawing.Printing;
using System.IO;

namespace PdfiumViewer
{
    public class PdfDocument : IDisposable
    {
        private readonly string file;
        private PdfDocument(string file) { this.file = file; }

        public static PdfDocument Load(string path)
        {
            if (!File.Exists(path)) throw new FileNotFoundException("File PDF non trovato.", path);
            return new PdfDocument(path);
        }

        public PrintDocument CreatePrintDocument() => new StampaPdf(file);
        public void Dispose() { }
    }

    internal class StampaPdf : PrintDocument
    {
        private readonly string file;
        internal StampaPdf(string file) { this.file = file; DocumentName = Path.GetFileName(file); }

        // Print() begins here: the file goes to the printer stand-in and the real print is cancelled.
        protected override void OnBeginPrint(PrintEventArgs e)
        {
            string cartella = Environment.GetEnvironmentVariable("WELVOVIK_STAMPANTE") is string s && s.Length > 0 ? s : Path.Combine(Path.GetTempPath(), "welvovik-stampante");
            Directory.CreateDirectory(cartella);
            string stampante;
            try { stampante = PrinterSettings.PrinterName; } catch (Exception) { stampante = null; }
            stampante = string.Concat((string.IsNullOrEmpty(stampante) ? "stampante" : stampante).Split(Path.GetInvalidFileNameChars()));
            File.Copy(file, Path.Combine(cartella, stampante + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") + ".pdf"), true);
            e.Cancel = true;
        }
    }
}
