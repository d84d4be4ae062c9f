// Stand-in for FatturaElettronica.NET: FatturaElettronica.Ordinaria.FatturaOrdinaria (FatturaPA 1.2
// ordinary invoice) with its XML reading and writing, and the extensions WriteHtml / ToJson.
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Xsl;
using FatturaElettronica.Defaults;
using Newtonsoft.Json;

namespace FatturaElettronica.Ordinaria
{
    public class FatturaOrdinaria
    {
        public const string NamespaceFatturaPA = "http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2";

        public global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.FatturaElettronicaHeader FatturaElettronicaHeader { get; set; } = new global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.FatturaElettronicaHeader();
        public List<global::FatturaElettronica.Ordinaria.FatturaElettronicaBody.FatturaElettronicaBody> FatturaElettronicaBody { get; set; } = new List<global::FatturaElettronica.Ordinaria.FatturaElettronicaBody.FatturaElettronicaBody>();

        /// <summary>New invoice for a private recipient (FPR12) or a public administration (FPA12).</summary>
        public static FatturaOrdinaria CreateInstance(Instance instance)
        {
            var f = new FatturaOrdinaria();
            f.FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione = instance == Instance.PubblicaAmministrazione ? "FPA12" : "FPR12";
            return f;
        }

        /// <summary>The versione attribute of the root: the FormatoTrasmissione (FPR12 when unset).</summary>
        internal string Versione
        {
            get
            {
                var v = FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione;
                return string.IsNullOrEmpty(v) ? "FPR12" : v;
            }
        }

        public void WriteXml(XmlWriter w)
        {
            XNamespace p = NamespaceFatturaPA;
            XNamespace xsi = "http://www.w3.org/2001/XMLSchema-instance";
            var root = new XElement(p + "FatturaElettronica",
                new XAttribute(XNamespace.Xmlns + "p", p.NamespaceName),
                new XAttribute(XNamespace.Xmlns + "ds", "http://www.w3.org/2000/09/xmldsig#"),
                new XAttribute(XNamespace.Xmlns + "xsi", xsi.NamespaceName),
                new XAttribute("versione", Versione),
                new XAttribute(xsi + "schemaLocation", NamespaceFatturaPA + " fatturaordinaria_v1.2.xsd"));
            root.Add(XmlModel.ToElement("FatturaElettronicaHeader", FatturaElettronicaHeader));
            foreach (var body in FatturaElettronicaBody)
                root.Add(XmlModel.ToElement("FatturaElettronicaBody", body));
            if (w.WriteState == System.Xml.WriteState.Start)
                w.WriteStartDocument();
            root.WriteTo(w);
            w.Flush();
        }

        /// <summary>Replaces the content with the invoice read (elements matched by local name; unknown ones skipped).</summary>
        public void ReadXml(XmlReader r)
        {
            var root = XElement.Load(r);
            if (root.Name.LocalName != "FatturaElettronica")
                throw new XmlException("Elemento radice FatturaElettronica non trovato: " + root.Name.LocalName);
            FatturaElettronicaHeader = new global::FatturaElettronica.Ordinaria.FatturaElettronicaHeader.FatturaElettronicaHeader();
            FatturaElettronicaBody.Clear();
            foreach (var e in root.Elements())
            {
                if (e.Name.LocalName == "FatturaElettronicaHeader")
                    XmlModel.Fill(FatturaElettronicaHeader, e);
                else if (e.Name.LocalName == "FatturaElettronicaBody")
                {
                    var body = new global::FatturaElettronica.Ordinaria.FatturaElettronicaBody.FatturaElettronicaBody();
                    XmlModel.Fill(body, e);
                    FatturaElettronicaBody.Add(body);
                }
            }
            var versione = (string)root.Attribute("versione");
            if (string.IsNullOrEmpty(FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione))
                FatturaElettronicaHeader.DatiTrasmissione.FormatoTrasmissione = versione;
        }

        public void ReadXml(Stream s)
        {
            var settings = new XmlReaderSettings { IgnoreWhitespace = true, IgnoreComments = true, IgnoreProcessingInstructions = true };
            using (var r = XmlReader.Create(s, settings))
                ReadXml(r);
        }

        public FluentValidation.Results.ValidationResult Validate()
        {
            return new global::FatturaElettronica.Validators.FatturaOrdinariaValidator().Validate(this);
        }
    }
}

namespace FatturaElettronica.Extensions
{
    using FatturaElettronica.Core;
    using FatturaElettronica.Ordinaria;

    public static class FatturaOrdinariaExtensions
    {
        /// <summary>Writes the invoice as HTML by applying the XSL stylesheet xslFile to its XML.</summary>
        public static void WriteHtml(this FatturaOrdinaria fattura, string outFile, string xslFile)
        {
            var xml = new MemoryStream();
            using (var w = XmlWriter.Create(xml))
                fattura.WriteXml(w);
            xml.Position = 0;
            var xslt = new XslCompiledTransform();
            xslt.Load(xslFile, XsltSettings.Default, new XmlUrlResolver());
            using (var r = XmlReader.Create(xml))
            using (var w = XmlWriter.Create(outFile, xslt.OutputSettings))
                xslt.Transform(r, null, w);
        }

        public static string ToJson(this FatturaOrdinaria fattura, JsonOptions options)
        {
            return JsonConvert.SerializeObject(fattura,
                options == JsonOptions.Indented ? Newtonsoft.Json.Formatting.Indented : Newtonsoft.Json.Formatting.None,
                new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore });
        }
    }
}
