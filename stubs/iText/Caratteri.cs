// Stand-in for iText 7: internal helpers of the stand-in (not part of iText's API): the PDFsharp font
// resolver over the DejaVu fonts of the machine (/usr/share/fonts/truetype/dejavu) and text wrapping.
using System;
using System.Collections.Generic;
using System.IO;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace iText.StandIn
{
    internal class RisolutoreCaratteri : IFontResolver
    {
        private static readonly string[] Cartelle = { "/usr/share/fonts/truetype/dejavu", "/usr/share/fonts/dejavu", @"C:\Windows\Fonts" };

        // Sets the resolver once for the whole process (PDFsharp allows no change after first use).
        internal static void Imposta()
        {
            if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new RisolutoreCaratteri();
        }

        public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
        {
            string f = (familyName ?? "").ToLowerInvariant();
            string base_ = f.Contains("courier") || f.Contains("mono") || f.Contains("consolas") ? "DejaVuSansMono"
                : f.Contains("times") || f.Contains("serif") && !f.Contains("sans") || f.Contains("georgia") ? "DejaVuSerif" : "DejaVuSans";
            string stile = isBold && isItalic ? "-BoldOblique" : isBold ? "-Bold" : isItalic ? "-Oblique" : "";
            if (base_ == "DejaVuSerif" && isItalic) stile = stile.Replace("Oblique", "Italic");
            return new FontResolverInfo(base_ + stile);
        }

        public byte[] GetFont(string faceName)
        {
            foreach (var c in Cartelle)
            {
                var p = Path.Combine(c, faceName + ".ttf");
                if (File.Exists(p)) return File.ReadAllBytes(p);
            }
            foreach (var c in Cartelle)
            {
                var p = Path.Combine(c, "DejaVuSans.ttf");
                if (File.Exists(p)) return File.ReadAllBytes(p);
            }
            throw new FileNotFoundException("Font non trovato: " + faceName);
        }

        // Fonts of the stand-in use WinAnsi encoding, so the text stays readable in the content stream.
        internal static XFont Font(string famiglia, double dimensione, bool grassetto)
        {
            Imposta();
            return new XFont(famiglia, dimensione <= 0 ? 12 : dimensione, grassetto ? XFontStyleEx.Bold : XFontStyleEx.Regular,
                new XPdfFontOptions(PdfFontEncoding.WinAnsi));
        }

        // Splits text into lines that fit in the width (words longer than a line are cut).
        internal static List<string> Righe(XGraphics g, string testo, XFont font, double larghezza)
        {
            var righe = new List<string>();
            foreach (var paragrafo in (testo ?? "").Replace("\r\n", "\n").Replace('\r', '\n').Split('\n'))
            {
                string riga = "";
                foreach (var parola in paragrafo.Split(' '))
                {
                    string prova = riga.Length == 0 ? parola : riga + " " + parola;
                    if (riga.Length > 0 && g.MeasureString(prova, font).Width > larghezza) { righe.Add(riga); riga = parola; }
                    else riga = prova;
                    while (riga.Length > 1 && g.MeasureString(riga, font).Width > larghezza)
                    {
                        int n = riga.Length - 1;
                        while (n > 1 && g.MeasureString(riga.Substring(0, n), font).Width > larghezza) n--;
                        righe.Add(riga.Substring(0, n)); riga = riga.Substring(n);
                    }
                }
                righe.Add(riga);
            }
            return righe;
        }
    }
}
