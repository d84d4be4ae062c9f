// Stand-in for iText 7: image data (iText.IO.Image), Barcode128 (iText.Barcodes, bars from ZXing.Net),
// HtmlConverter (iText.Html2pdf: the text of the HTML as a flow of paragraphs) and MediaDeviceDescription.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text.RegularExpressions;
using PdfSharp.Drawing;
using iText.Kernel.Pdf;
using iText.Kernel.Pdf.Xobject;

namespace iText.IO.Image
{
    public class ImageData
    {
        internal readonly XImage Immagine;
        internal ImageData(XImage img) { Immagine = img; }
        public float GetWidth() => (float)Immagine.PixelWidth;
        public float GetHeight() => (float)Immagine.PixelHeight;
    }
    public static class ImageDataFactory
    {
        public static ImageData Create(string filename) => new ImageData(XImage.FromFile(filename));
        public static ImageData Create(byte[] bytes) => new ImageData(XImage.FromStream(new MemoryStream(bytes)));
    }
}

namespace iText.Barcodes
{
    public class Barcode128
    {
        public const int CODE128 = 1, CODE128_UCC = 2, CODE128_RAW = 3;
        private string codice = "";
        private float modulo = 0.8f, altezza = 24f, dimensioneTesto = 8f;
        public Barcode128(PdfDocument document) { }
        public void SetCode(string code) { codice = code ?? ""; }
        /// <summary>
        /// The code type is ignored, so ZXing.Net always encodes the text as plain Code 128,
        /// whereas iText switches encoding between CODE128, CODE128_UCC and CODE128_RAW.
        /// </summary>
        public void SetCodeType(int codeType) { }

        // The bars (Code 128 by ZXing.Net) with the code written below them.
        public PdfFormXObject CreateFormXObject(PdfDocument document)
        {
            var barre = new ZXing.OneD.Code128Writer().encode(codice, ZXing.BarcodeFormat.CODE_128, 0, 0);
            int n = barre.Width;
            float testo = dimensioneTesto * 1.2f;
            string cod = codice; float m = modulo, h = altezza, dt = dimensioneTesto;
            return new PdfFormXObject(n * m, h + testo, (g, x, y) =>
            {
                for (int i = 0; i < n; i++) if (barre[i, 0]) g.DrawRectangle(XBrushes.Black, x + i * m, y, m, h);
                var f = iText.StandIn.RisolutoreCaratteri.Font("Helvetica", dt, false);
                g.DrawString(cod, f, XBrushes.Black, x + n * m / 2, y + h + dt, XStringFormats.BaseLineCenter);
            });
        }
    }
}

namespace iText.StyledXmlParser.Css.Media
{
    public class MediaDeviceDescription
    {
        public static MediaDeviceDescription CreateDefault() => new MediaDeviceDescription();
    }
}

namespace iText.Html2pdf
{
    using iText.Layout;
    using iText.Layout.Element;
    using iText.StyledXmlParser.Css.Media;

    public class ConverterProperties
    {
        /// <summary>
        /// Returns itself without keeping the description, so CSS media rules never change the
        /// output, unlike iText, which uses it to evaluate media queries.
        /// </summary>
        public ConverterProperties SetMediaDeviceDescription(MediaDeviceDescription mediaDeviceDescription) => this;
    }

    // The HTML becomes plain text: block tags and <br> break lines, the rest of the markup is dropped.
    public static class HtmlConverter
    {
        public static void ConvertToPdf(Stream htmlStream, PdfDocument pdfDocument, ConverterProperties converterProperties)
        {
            string html; using (var r = new StreamReader(htmlStream)) html = r.ReadToEnd();
            Scrivi(html, pdfDocument);
        }
        public static void ConvertToPdf(Stream htmlStream, PdfDocument pdfDocument) => ConvertToPdf(htmlStream, pdfDocument, null);
        public static void ConvertToPdf(string html, Stream pdfStream, ConverterProperties converterProperties = null) => Scrivi(html, new PdfDocument(new PdfWriter(pdfStream)));
        public static void ConvertToPdf(string html, PdfWriter pdfWriter, ConverterProperties converterProperties = null) => Scrivi(html, new PdfDocument(pdfWriter));

        private static void Scrivi(string html, PdfDocument pdf)
        {
            string t = Regex.Replace(html ?? "", @"<(script|style|head)\b.*?</\1\s*>", "", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            t = Regex.Replace(t, @"\s+", " ");
            t = Regex.Replace(t, @"<\s*(br|/p|/div|/tr|/h[1-6]|/li|/table)\b[^>]*>", "\n", RegexOptions.IgnoreCase);
            t = Regex.Replace(t, @"<\s*/t[dh]\s*>", "\t", RegexOptions.IgnoreCase);
            t = WebUtility.HtmlDecode(Regex.Replace(t, "<[^>]*>", ""));
            var doc = new Document(pdf);
            foreach (var riga in t.Split('\n').Select(x => x.Replace('\t', ' ').Trim()))
                doc.Add(new Paragraph(riga.Length == 0 ? " " : riga).SetFontSize(10));
            doc.Close();
        }
    }
}
