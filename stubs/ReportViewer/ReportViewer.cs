// Stand-in for Microsoft ReportViewer (Microsoft.Reporting.WinForms): the RDLC renderer is not rebuilt.
// LocalReport keeps the report path, parameters and data sources; Render("PDF") writes them as a
// plain PDF (parameters, then each data table as rows of text) with PDFsharp.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace Microsoft.Reporting.WinForms
{
    public enum ProcessingMode { Local, Remote }

    public enum DisplayMode { Normal, PrintLayout }

    public class ReportParameter
    {
        public ReportParameter(string name, string value)
        {
            Name = name;
            Values.Add(value);
        }

        public string Name { get; set; }
        public List<string> Values { get; } = new List<string>();
    }

    public class ReportDataSource
    {
        public ReportDataSource(string name, DataTable dataSourceValue)
        {
            Name = name;
            Value = dataSourceValue;
        }

        public string Name { get; set; }
        public object Value { get; set; }
    }

    public class ReportDataSourceCollection : Collection<ReportDataSource> { }

    public class LocalReport
    {
        private readonly List<ReportParameter> parameters = new List<ReportParameter>();

        public string ReportPath { get; set; }
        public bool EnableExternalImages { get; set; }
        public ReportDataSourceCollection DataSources { get; } = new ReportDataSourceCollection();

        /// <summary>The parameters set so far; a later value of the same name replaces the earlier one.</summary>
        public IList<ReportParameter> Parameters => parameters;

        public void SetParameters(ReportParameter parameter) => SetParameters(new[] { parameter });

        public void SetParameters(IEnumerable<ReportParameter> values)
        {
            foreach (var p in values)
            {
                // Any name is accepted here, while the real LocalReport rejects a parameter that
                // its report definition does not declare.
                parameters.RemoveAll(x => string.Equals(x.Name, p.Name, StringComparison.OrdinalIgnoreCase));
                parameters.Add(p);
            }
        }

        /// <summary>Only "PDF" is produced: the parameters' text, then every data source's rows.</summary>
        public byte[] Render(string format)
        {
            // ReportPath is never read, so the RDLC layout plays no part, while the real
            // LocalReport lays out the report definition and also renders formats such as Excel,
            // Word and Image.
            if (!string.Equals(format, "PDF", StringComparison.OrdinalIgnoreCase))
                throw new NotSupportedException("Formato non gestito: " + format);
            if (GlobalFontSettings.FontResolver == null)
                GlobalFontSettings.FontResolver = new DejaVuFontResolver();

            var lines = new List<string>();
            foreach (var p in parameters)
                if (!p.Name.StartsWith("percorso", StringComparison.OrdinalIgnoreCase))
                    lines.AddRange(string.Join(" ", p.Values).Replace("\r", "").Split('\n'));
            foreach (var ds in DataSources)
            {
                var table = ds.Value as DataTable;
                if (table == null) continue;
                lines.Add("");
                lines.Add(string.Join("  ", table.Columns.Cast<DataColumn>().Select(c => c.ColumnName)));
                foreach (DataRow r in table.Rows)
                    lines.Add(string.Join("  ", r.ItemArray.Select(v => Convert.ToString(v))));
            }

            using (var doc = new PdfDocument())
            {
                var font = new XFont("DejaVu Sans", 10);
                XGraphics g = null;
                double y = 0, top = 40, bottom = 0;
                foreach (var line in lines)
                {
                    if (g == null || y > bottom)
                    {
                        g?.Dispose();
                        var page = doc.AddPage();
                        page.Size = PdfSharp.PageSize.A4;
                        g = XGraphics.FromPdfPage(page);
                        bottom = page.Height.Point - 40;
                        y = top;
                    }
                    g.DrawString(line, font, XBrushes.Black, new XPoint(40, y));
                    y += 14;
                }
                if (g == null) doc.AddPage();
                g?.Dispose();
                using (var ms = new MemoryStream())
                {
                    doc.Save(ms, false);
                    return ms.ToArray();
                }
            }
        }
    }

    public class ReportViewer : UserControl
    {
        public LocalReport LocalReport { get; } = new LocalReport();
        public ProcessingMode ProcessingMode { get; set; }
        public DisplayMode DisplayMode { get; private set; }
        public PageSettings PageSettings { get; private set; } = new PageSettings();

        public void SetPageSettings(PageSettings pageSettings) => PageSettings = pageSettings;

        public void SetDisplayMode(DisplayMode mode) => DisplayMode = mode;

        /// <summary>Nothing is drawn on screen; the data stays in LocalReport for Render.</summary>
        public void RefreshReport() => Invalidate();
    }

    /// <summary>Resolves every family to the DejaVu Sans faces of /usr/share/fonts/truetype/dejavu.</summary>
    internal class DejaVuFontResolver : IFontResolver
    {
        private const string Folder = "/usr/share/fonts/truetype/dejavu/";

        public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
        {
            return new FontResolverInfo("DejaVuSans" + (isBold ? "-Bold" : "") + (isItalic ? (isBold ? "Oblique" : "-Oblique") : ""));
        }

        public byte[] GetFont(string faceName)
        {
            return File.ReadAllBytes(Folder + faceName + ".ttf");
        }
    }
}
