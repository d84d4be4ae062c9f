// Stand-in for FatturaElettronica.NET: the FatturaPA 1.2 XML (de)serialisation of the model classes.
// Reflection-driven: element name = property name, element order = declaration order (base class first).
// Empty values (null, "", empty lists, unset dates, blocks with no content) are left out.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Xml.Linq;

namespace FatturaElettronica
{
    internal static class XmlModel
    {
        // Amounts allowed 2 to 8 decimals by the schema (Amount8DecimalType, QuantitaType); all other decimals get 2.
        static readonly HashSet<string> Decimals8 = new HashSet<string> { "Quantita", "PrezzoUnitario", "PrezzoTotale", "Importo", "RiferimentoNumero" };
        static readonly Dictionary<Type, PropertyInfo[]> Cache = new Dictionary<Type, PropertyInfo[]>();

        internal static PropertyInfo[] Properties(Type t)
        {
            lock (Cache)
            {
                if (!Cache.TryGetValue(t, out var props))
                {
                    var chain = new List<Type>();
                    for (var x = t; x != null && x != typeof(object); x = x.BaseType) chain.Insert(0, x);
                    props = chain.SelectMany(x => x.GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly)
                                                   .Where(p => p.CanRead && p.CanWrite && p.GetIndexParameters().Length == 0)
                                                   .OrderBy(p => p.MetadataToken)).ToArray();
                    Cache[t] = props;
                }
                return props;
            }
        }

        static bool IsList(Type t) => t != typeof(string) && t != typeof(byte[]) && typeof(IList).IsAssignableFrom(t);
        static bool IsBlock(Type t) => t.IsClass && t != typeof(string) && t != typeof(byte[]) && !IsList(t);

        /// <summary>The element for value v, or null when v is empty.</summary>
        internal static XElement ToElement(string name, object v)
        {
            switch (v)
            {
                case null: return null;
                case string s: return s.Length == 0 ? null : new XElement(name, s);
                case byte[] b: return b.Length == 0 ? null : new XElement(name, Convert.ToBase64String(b));
                case DateTime d: return d == DateTime.MinValue ? null : new XElement(name, d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture));
                case decimal m: return new XElement(name, FormatDecimal(name, m));
                case int i: return new XElement(name, i.ToString(CultureInfo.InvariantCulture));
            }
            var e = new XElement(name);
            foreach (var p in Properties(v.GetType()))
            {
                var value = p.GetValue(v, null);
                if (value != null && IsList(value.GetType()))
                    foreach (var item in (IList)value) e.Add(ToElement(p.Name, item));
                else
                    e.Add(ToElement(p.Name, value));
            }
            return e.HasElements ? e : null;
        }

        static string FormatDecimal(string name, decimal m)
        {
            return m.ToString(Decimals8.Contains(name) ? "0.00######" : "0.00", CultureInfo.InvariantCulture);
        }

        /// <summary>Sets the properties of target from the child elements of e (matched by local name).</summary>
        internal static void Fill(object target, XElement e)
        {
            var props = Properties(target.GetType());
            foreach (var c in e.Elements())
            {
                var p = props.FirstOrDefault(x => x.Name == c.Name.LocalName);
                if (p == null) continue;
                var t = p.PropertyType;
                if (IsList(t))
                {
                    var list = (IList)p.GetValue(target, null);
                    if (list == null) { list = (IList)Activator.CreateInstance(t); p.SetValue(target, list, null); }
                    list.Add(ReadValue(t.GetGenericArguments()[0], c));
                }
                else if (IsBlock(t))
                {
                    var block = p.GetValue(target, null) ?? Activator.CreateInstance(t);
                    Fill(block, c);
                    p.SetValue(target, block, null);
                }
                else
                    p.SetValue(target, ReadValue(t, c), null);
            }
        }

        static object ReadValue(Type t, XElement c)
        {
            var u = Nullable.GetUnderlyingType(t) ?? t;
            var text = c.Value.Trim();
            if (u == typeof(string)) return c.Value;
            if (u == typeof(byte[])) return Convert.FromBase64String(text);
            if (u == typeof(DateTime)) return DateTime.ParseExact(text.Length > 10 ? text.Substring(0, 10) : text, "yyyy-MM-dd", CultureInfo.InvariantCulture);
            if (u == typeof(decimal)) return decimal.Parse(text, NumberStyles.Float, CultureInfo.InvariantCulture);
            if (u == typeof(int)) return int.Parse(text, NumberStyles.Integer, CultureInfo.InvariantCulture);
            var block = Activator.CreateInstance(u);
            Fill(block, c);
            return block;
        }
    }
}
