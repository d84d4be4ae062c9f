// Stand-in for Syncfusion.HtmlConverter / Syncfusion.Pdf / Syncfusion.Drawing / Syncfusion.Licensing
// (Syncfusion Essential PDF, paid licence): HtmlToPdfConverter.Convert draws the HTML's text on A4 pages
// through PDFsharp 6.2.4 with the DejaVu fonts; RegisterLicense only records the key.
using System;
using System.IO;
using System.Text.RegularExpressions;
using PdfSharp.Drawing;
using PdfSharp.Fonts;

namespace Syncfusion.Licensing
{
    public static class SyncfusionLicenseProvider
    {
        public static string LicenseKey { get; private set; }

        /// <summary>
        /// Only stores the key, with no check of any kind, unlike Syncfusion's provider, which
        /// registers it so that the licensed components stop reporting a missing licence.
        /// </summary>
        public static void RegisterLicense(string licenseKey)
        {
            LicenseKey = licenseKey;
        }
    }
}

namespace Syncfusion.Drawing
{
    public struct Size
    {
        public Size(int width, int height) { Width = width; Height = height; }
        public int Width { get; set; }
        public int Height { get; set; }
    }
}

namespace Syncfusion.Pdf
{
    public class PdfDocument
    {
        internal PdfSharp.Pdf.PdfDocument Inner = new PdfSharp.Pdf.PdfDocument();

        public void Save(Stream stream)
        {
            Inner.Save(stream, false);
        }

        /// <summary>
        /// The completely flag is ignored and the PDFsharp document is closed either way, whereas
        /// Syncfusion's Close(true) also disposes the document and its resources.
        /// </summary>
        public void Close(bool completely)
        {
            Inner.Close();
        }
    }
}

namespace Syncfusion.HtmlConverter
{
    public class BlinkConverterSettings
    {
        public Syncfusion.Drawing.Size ViewPortSize { get; set; }
    }

    public class HtmlToPdfConverter
    {
        public BlinkConverterSettings ConverterSettings { get; set; } = new BlinkConverterSettings();

        /// <summary>
        /// Lays the text of the HTML (tags dropped, blocks and rows on their own lines) on A4 pages.
        /// baseUrl is only where relative references would resolve; the text needs none.
        /// </summary>
        public Syncfusion.Pdf.PdfDocument Convert(string html, string baseUrl)
        {
            // ConverterSettings, including ViewPortSize, and baseUrl are never read here, unlike
            // the Blink-based converter, which lays out styles, images and links at that viewport.
            if (GlobalFontSettings.FontResolver == null)
                GlobalFontSettings.FontResolver = new DejaVuFontResolver();

            string text = Regex.Replace(html ?? "", @"<(script|style|head)[^>]*>.*?</\1>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            text = Regex.Replace(text, @"<br\s*/?>|</(p|div|tr|h\d|li|table|thead|tbody)>", "\n", RegexOptions.IgnoreCase);
            text = Regex.Replace(text, @"</t[dh]>", "  ", RegexOptions.IgnoreCase);
            text = Regex.Replace(text, @"<[^>]+>", "");
            text = System.Net.WebUtility.HtmlDecode(text);

            var result = new Syncfusion.Pdf.PdfDocument();
            var font = new XFont("DejaVu Sans", 9);
            double margin = 40, y = 0, lineHeight = 12;
            PdfSharp.Pdf.PdfPage page = null;
            XGraphics gfx = null;
            foreach (string rawLine in text.Replace("\r", "").Split('\n'))
            {
                string line = Regex.Replace(rawLine, @"[ \t]+", " ").Trim();
                if (line.Length == 0) continue;
                foreach (string piece in Wrap(line, font, 595 - 2 * margin))
                {
                    if (page == null || y + lineHeight > page.Height.Point - margin)
                    {
                        gfx?.Dispose();
                        page = result.Inner.AddPage();
                        page.Size = PdfSharp.PageSize.A4;
                        gfx = XGraphics.FromPdfPage(page);
                        y = margin;
                    }
                    gfx.DrawString(piece, font, XBrushes.Black, new XPoint(margin, y + 9));
                    y += lineHeight;
                }
            }
            gfx?.Dispose();
            if (result.Inner.PageCount == 0)
                result.Inner.AddPage().Size = PdfSharp.PageSize.A4;
            return result;
        }

        private static System.Collections.Generic.IEnumerable<string> Wrap(string line, XFont font, double width)
        {
            // Text measurement needs a graphics context; a measure-only one on a scratch page does it.
            using (var scratch = XGraphics.CreateMeasureContext(new XSize(2000, 2000), XGraphicsUnit.Point, XPageDirection.Downwards))
            {
                string current = "";
                foreach (string word in line.Split(' '))
                {
                    string next = current.Length == 0 ? word : current + " " + word;
                    if (current.Length > 0 && scratch.MeasureString(next, font).Width > width)
                    {
                        yield return current;
                        current = word;
                    }
                    else current = next;
                }
                if (current.Length > 0) yield return current;
            }
        }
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
