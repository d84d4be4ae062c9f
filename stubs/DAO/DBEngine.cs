// Stand-in for DAO 3.6 (namespace dao): DBEngine.OpenDatabase(name, ...) and Database.TableDefs with
// TableDef.Name, the members of mylibreria.SeEsisteTabella. The Access file is read through ODBC with
// the MDB Tools driver (Debian odbc-mdbtools) when it is installed.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Odbc;
using System.IO;

namespace dao
{
    public class DBEngine
    {
        public Database OpenDatabase(string Name, object Options = null, object ReadOnly = null, object Connect = null)
        {
            if (!File.Exists(Name)) throw new FileNotFoundException("Impossibile trovare il file '" + Name + "'.", Name);
            var nomi = new List<TableDef>();
            using (var conn = new OdbcConnection("Driver={MDBTools};DBQ=" + Name + ";"))
            {
                conn.Open();
                foreach (DataRow r in conn.GetSchema("Tables").Rows) nomi.Add(new TableDef(Convert.ToString(r["TABLE_NAME"])));
            }
            return new Database(Name, nomi);
        }
    }

    public class Database
    {
        internal Database(string nome, List<TableDef> tabelle) { Name = nome; TableDefs = new TableDefs(tabelle); }
        public string Name { get; }
        public TableDefs TableDefs { get; }
        public void Close() { }
    }

    public class TableDefs : IEnumerable
    {
        private readonly List<TableDef> tabelle;
        internal TableDefs(List<TableDef> t) { tabelle = t; }
        public int Count => tabelle.Count;
        public IEnumerator GetEnumerator() => tabelle.GetEnumerator();
    }

    public class TableDef
    {
        internal TableDef(string nome) { Name = nome; }
        public string Name { get; }
    }
}
