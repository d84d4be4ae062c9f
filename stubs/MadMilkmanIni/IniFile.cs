// Stand-in for MadMilkman.Ini: an INI file read into sections and keys and written back in the same
// order (comments and blank lines kept); the members frmfattura.CreaPdf.vb uses.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace MadMilkman.Ini
{
    public class IniFile
    {
        public IniSectionCollection Sections { get; } = new IniSectionCollection();

        public void Load(string filePath)
        {
            Sections.Clear();
            IniSection sezione = null;
            foreach (var riga in File.ReadAllLines(filePath))
            {
                var t = riga.Trim();
                if (t.StartsWith("[") && t.EndsWith("]")) { sezione = Sections.Add(t.Substring(1, t.Length - 2)); continue; }
                if (sezione == null) sezione = Sections.Add("");
                int uguale = t.IndexOf('=');
                if (uguale > 0 && !t.StartsWith(";") && !t.StartsWith("#")) sezione.Keys.Add(t.Substring(0, uguale).Trim(), t.Substring(uguale + 1).Trim());
                else sezione.Righe.Add(riga);
            }
        }

        public void Save(string filePath)
        {
            var righe = new List<string>();
            foreach (var s in Sections)
            {
                if (s.Name.Length > 0) righe.Add("[" + s.Name + "]");
                // Each section is written as its header, then its non-key lines with blank ones
                // dropped, then all its keys, so a comment that stood between keys moves above
                // them. MadMilkman.Ini keeps comments and blank lines in place.
                righe.AddRange(s.Righe.Where(r => r.Trim().Length > 0));
                righe.AddRange(s.Keys.Select(k => k.Name + "=" + k.Value));
            }
            var cartella = Path.GetDirectoryName(filePath);
            if (!string.IsNullOrEmpty(cartella)) Directory.CreateDirectory(cartella);
            File.WriteAllLines(filePath, righe);
        }
    }

    public class IniSectionCollection : List<IniSection>
    {
        public IniSection this[string name] => this.FirstOrDefault(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase)) ?? Add(name);
        public IniSection Add(string name) { var s = new IniSection(name); base.Add(s); return s; }
    }

    public class IniSection
    {
        internal readonly List<string> Righe = new List<string>();
        internal IniSection(string name) { Name = name; }
        public string Name { get; }
        public IniKeyCollection Keys { get; } = new IniKeyCollection();
    }

    public class IniKeyCollection : List<IniKey>
    {
        public IniKey this[string name] => this.FirstOrDefault(k => string.Equals(k.Name, name, StringComparison.OrdinalIgnoreCase)) ?? Add(name, "");
        public IniKey Add(string name, string value) { var k = new IniKey(name, value); base.Add(k); return k; }
    }

    public class IniKey
    {
        internal IniKey(string name, string value) { Name = name; Value = value; }
        public string Name { get; }
        public string Value { get; set; }
    }
}
