// Stand-in for ADODB.Recordset / ADODB.RecordsetClass (msado15.dll COM interop): a client-side static
// recordset. Open reads every row into memory; AddNew+Update inserts (the auto-increment key is set
// at once), Update writes the current row back by its primary key, Delete removes it; on a join only
// the columns of the base table (the one after FROM) are written. A source that is not a statement
// is read as a table (select * from it), as ADO does.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.Common;
using System.Linq;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic.CompilerServices;
using MySqlConnector;

namespace ADODB
{
    internal class Colonna
    {
        public string Nome, Tabella, Schema, ColonnaBase;
        public bool IsKey, IsAutoIncrement, AllowNull;
        public int Size;
        public Type DataType;
        public DataTypeEnum Tipo;
    }

    internal class Riga
    {
        public object[] Valori, Originali;
        public bool[] Cambiati;
        public bool Nuova;
        public Riga(object[] valori)
        {
            Valori = valori;
            Originali = (object[])valori.Clone();
            Cambiati = new bool[valori.Length];
        }
    }

    public class Recordset : IListSource
    {
        internal Connection conn;
        internal List<Colonna> colonne = new List<Colonna>();
        internal List<Riga> righe = new List<Riga>();
        private int pos;
        private bool aperto, appenaCancellata;
        private Riga inModifica;
        private string tabellaBase, schemaBase;

        public Recordset() { Fields = new Fields(this); }

        public Fields Fields { get; }

        /// <summary>rs("x"), rs!x, rs(0): the Field of the current row, as Object; the setter takes a value or a Field.</summary>
        public object this[object Index]
        {
            get { return Fields[Index]; }
            set { Fields[Index] = value; }
        }

        /// <summary>
        /// Kept but never read: every open loads all rows into memory whatever the location, unlike
        /// ADO, where adUseServer leaves the rows on the server.
        /// </summary>
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;

        public bool BOF => righe.Count == 0 || pos < 0;
        public bool EOF => righe.Count == 0 || pos >= righe.Count;
        /// <summary>
        /// The count is known for every cursor type here, while ADO gives -1 with a forward-only
        /// cursor.
        /// </summary>
        public int RecordCount => aperto ? righe.Count : -1;
        /// <summary>0 = closed, 1 = open (ADO's adStateClosed / adStateOpen).</summary>
        public int State => aperto ? 1 : 0;

        /// <summary>
        /// CursorType, LockType and Options are ignored: every open gives a static, updatable
        /// in-memory set, so a read-only lock does not stop Update here as it would in ADO.
        /// </summary>
        public void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified, LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            Source = Field.Unwrap(Source);
            if (ActiveConnection is System.Reflection.Missing) ActiveConnection = null;
            var cmd = Source as Command;
            Connection c = ActiveConnection as Connection;
            if (c == null && ActiveConnection is string)
            {
                c = new Connection();
                c.Open((string)ActiveConnection);
            }
            if (c == null && cmd != null) c = cmd.ActiveConnection;
            if (c == null) c = conn;
            if (c == null) throw new InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.");
            if (cmd != null) Load(c, cmd.CommandText, cmd.Parameters.Valori(null));
            else Load(c, Tabella(Convert.ToString(Source)), null);
        }

        private static readonly Regex Istruzione = new Regex(@"^\s*(\(|(select|show|with|call|desc|describe|explain|insert|update|delete|replace|create|drop|alter|set|exec|execute|transform)\b)", RegexOptions.IgnoreCase);

        /// <summary>ADO runs a source that is not a statement as a table: "clienti limit 1" is read as "select * from clienti limit 1".</summary>
        private static string Tabella(string sorgente) =>
            string.IsNullOrWhiteSpace(sorgente) || Istruzione.IsMatch(sorgente) ? sorgente : "select * from " + sorgente;

        internal void Load(Connection c, string sql, IList<object> valori)
        {
            // Reopening an open recordset closes it first here, where ADO raises an error on Open
            // of a Recordset that is already open.
            Close();
            conn = c;
            using (var cm = c.Aperta().CreateCommand())
            {
                cm.CommandText = sql;
                AggiungiParametri(cm, valori);
                using (var rd = cm.ExecuteReader())
                {
                    while (rd.FieldCount == 0 && rd.NextResult()) { }
                    if (rd.FieldCount == 0) return;
                    LeggiSchema(rd.GetSchemaTable());
                    while (rd.Read())
                    {
                        var v = new object[rd.FieldCount];
                        rd.GetValues(v);
                        for (int i = 0; i < v.Length; i++)
                            if (v[i] is TimeSpan) v[i] = new DateTime(1899, 12, 30).Add((TimeSpan)v[i]);
                        righe.Add(new Riga(v));
                    }
                    while (rd.NextResult()) { }
                }
            }
            aperto = true;
            pos = 0;
            TrovaTabellaBase(sql);
        }

        private void LeggiSchema(DataTable schema)
        {
            foreach (DataRow r in schema.Rows)
            {
                var col = new Colonna
                {
                    Nome = Testo(r, "ColumnName"),
                    Tabella = Testo(r, "BaseTableName"),
                    Schema = Testo(r, "BaseSchemaName"),
                    ColonnaBase = Testo(r, "BaseColumnName"),
                    IsKey = Vero(r, "IsKey"),
                    IsAutoIncrement = Vero(r, "IsAutoIncrement"),
                    AllowNull = Vero(r, "AllowDBNull"),
                    Size = schema.Columns.Contains("ColumnSize") && r["ColumnSize"] != DBNull.Value ? Convert.ToInt32(r["ColumnSize"]) : 0,
                    DataType = schema.Columns.Contains("DataType") ? r["DataType"] as Type : null,
                };
                if (col.ColonnaBase == "") col.ColonnaBase = col.Nome;
                var mysql = conn.IsMySql && r["ProviderType"] is int ? (MySqlDbType?)(int)r["ProviderType"] : null;
                if (col.DataType == typeof(TimeSpan)) col.DataType = typeof(DateTime);
                col.Tipo = TipoAdo(col.DataType, mysql, Vero(r, "IsLong"));
                colonne.Add(col);
            }
        }

        private static string Testo(DataRow r, string nome) =>
            r.Table.Columns.Contains(nome) && r[nome] != DBNull.Value ? Convert.ToString(r[nome]) : "";

        private static bool Vero(DataRow r, string nome) =>
            r.Table.Columns.Contains(nome) && r[nome] is bool && (bool)r[nome];

        /// <summary>The type codes MyODBC 5.1 reported, which the program compares with Field.Type.</summary>
        private static DataTypeEnum TipoAdo(Type t, MySqlDbType? mysql, bool lungo)
        {
            if (t == typeof(bool)) return DataTypeEnum.adBoolean;
            if (t == typeof(sbyte) || t == typeof(byte)) return DataTypeEnum.adTinyInt;
            if (t == typeof(short) || t == typeof(ushort)) return DataTypeEnum.adSmallInt;
            if (t == typeof(int) || t == typeof(uint)) return DataTypeEnum.adInteger;
            if (t == typeof(long) || t == typeof(ulong)) return DataTypeEnum.adBigInt;
            if (t == typeof(float)) return DataTypeEnum.adSingle;
            if (t == typeof(double)) return DataTypeEnum.adDouble;
            if (t == typeof(decimal)) return DataTypeEnum.adNumeric;
            if (t == typeof(DateTime))
                return mysql == MySqlDbType.Date || mysql == MySqlDbType.Newdate ? DataTypeEnum.adDBDate : mysql == MySqlDbType.Time ? DataTypeEnum.adDBTime : DataTypeEnum.adDBTimeStamp;
            if (t == typeof(byte[])) return DataTypeEnum.adBinary;
            if (lungo) return DataTypeEnum.adLongVarWChar;
            return DataTypeEnum.adVarWChar;
        }

        /// <summary>The table written by Update/Delete: the one named after FROM, else that of the first column.</summary>
        private void TrovaTabellaBase(string sql)
        {
            tabellaBase = null;
            var m = Regex.Match(sql ?? "", @"\bfrom\s+`?([\w$]+)`?(?:\.`?([\w$]+)`?)?", RegexOptions.IgnoreCase);
            if (m.Success)
            {
                string nome = m.Groups[2].Success && m.Groups[2].Value != "" ? m.Groups[2].Value : m.Groups[1].Value;
                var col = colonne.FirstOrDefault(x => string.Equals(x.Tabella, nome, StringComparison.OrdinalIgnoreCase));
                if (col != null) { tabellaBase = col.Tabella; schemaBase = col.Schema; }
            }
            if (tabellaBase == null)
            {
                var col = colonne.FirstOrDefault(x => x.Tabella != "");
                if (col != null) { tabellaBase = col.Tabella; schemaBase = col.Schema; }
            }
        }

        /// <summary>
        /// Closing an already closed recordset does nothing here, while ADO raises an error.
        /// </summary>
        public void Close()
        {
            aperto = false;
            appenaCancellata = false;
            inModifica = null;
            colonne = new List<Colonna>();
            righe = new List<Riga>();
            pos = 0;
        }

        internal Riga Corrente => aperto && !appenaCancellata && pos >= 0 && pos < righe.Count ? righe[pos] : null;

        private void Salva()
        {
            if (inModifica != null) Update();
        }

        /// <summary>
        /// At EOF this does nothing here, where ADO raises an error; after Delete it only clears
        /// the deleted flag, because the next row has already moved into the deleted position.
        /// </summary>
        public void MoveNext()
        {
            Salva();
            if (appenaCancellata) appenaCancellata = false;
            else if (pos < righe.Count) pos++;
        }

        /// <summary>
        /// At BOF this does nothing, unlike ADO, which raises an error.
        /// </summary>
        public void MovePrevious()
        {
            Salva();
            appenaCancellata = false;
            if (pos >= 0) pos--;
        }

        /// <summary>
        /// On an empty recordset this leaves BOF and EOF true without error, whereas ADO raises
        /// one.
        /// </summary>
        public void MoveFirst()
        {
            Salva();
            appenaCancellata = false;
            pos = 0;
        }

        public void MoveLast()
        {
            Salva();
            appenaCancellata = false;
            pos = righe.Count - 1;
        }

        /// <summary>
        /// FieldList and Values are ignored here, while ADO fills those fields of the new record
        /// from them.
        /// </summary>
        public void AddNew(object FieldList = null, object Values = null)
        {
            Salva();
            var v = new object[colonne.Count];
            for (int i = 0; i < v.Length; i++) v[i] = DBNull.Value;
            var r = new Riga(v) { Nuova = true };
            righe.Add(r);
            pos = righe.Count - 1;
            appenaCancellata = false;
            inModifica = r;
        }

        internal void SetValore(Riga r, int i, object v)
        {
            v = Field.Unwrap(v);
            if (v == null) v = DBNull.Value;
            var t = colonne[i].DataType;
            if (!(v is DBNull) && t != null && v.GetType() != t && !(t == typeof(bool) && !(v is string)))
            {
                try { v = Conversions.ChangeType(v, t); } catch (Exception) { }
            }
            r.Valori[i] = v;
            r.Cambiati[i] = true;
            inModifica = r;
        }

        /// <summary>
        /// The Fields and Values arguments are ignored, unlike ADO, which assigns them before
        /// saving.
        /// </summary>
        public void Update(object Fields = null, object Values = null)
        {
            var r = inModifica;
            inModifica = null;
            if (r == null) return;
            if (r.Nuova) Inserisci(r);
            else Aggiorna(r);
            r.Originali = (object[])r.Valori.Clone();
            r.Cambiati = new bool[r.Valori.Length];
        }

        public EditModeEnum EditMode => inModifica == null ? EditModeEnum.adEditNone : inModifica.Nuova ? EditModeEnum.adEditAdd : EditModeEnum.adEditInProgress;

        /// <summary>Drops the pending changes: a new row goes away, an edited row gets its read values back.</summary>
        public void CancelUpdate()
        {
            var r = inModifica;
            inModifica = null;
            if (r == null) return;
            // A cancelled new row leaves the last row current here, while ADO returns to the
            // record that was current before AddNew.
            if (r.Nuova) { righe.Remove(r); pos = righe.Count - 1; }
            else { r.Valori = (object[])r.Originali.Clone(); r.Cambiati = new bool[r.Valori.Length]; }
        }

        /// <summary>
        /// AffectRecords is ignored, so only the current row is deleted, even where ADO would
        /// delete a whole group.
        /// </summary>
        public void Delete(int AffectRecords = 1)
        {
            var r = Corrente;
            if (r == null) throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
            if (inModifica == r) inModifica = null;
            if (!r.Nuova)
            {
                var valori = new List<object>();
                Esegui("DELETE FROM " + TabellaSql() + Dove(r, valori), valori);
            }
            righe.RemoveAt(pos);
            appenaCancellata = true;
        }

        // Columns of the base table, each base column once.
        private List<int> ColonneBase(Func<int, bool> filtro)
        {
            var fatte = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            var l = new List<int>();
            for (int i = 0; i < colonne.Count; i++)
                if (string.Equals(colonne[i].Tabella, tabellaBase, StringComparison.OrdinalIgnoreCase) && filtro(i) && fatte.Add(colonne[i].ColonnaBase))
                    l.Add(i);
            return l;
        }

        private void Inserisci(Riga r)
        {
            var cols = ColonneBase(i => r.Cambiati[i]);
            var valori = cols.Select(i => r.Valori[i]).ToList();
            string sql = "INSERT INTO " + TabellaSql() + " (" + string.Join(", ", cols.Select(i => Q(colonne[i].ColonnaBase))) + ") VALUES (" + string.Join(", ", cols.Select(i => "?")) + ")";
            long id = Esegui(sql, valori);
            r.Nuova = false;
            foreach (int i in ColonneBase(i => colonne[i].IsAutoIncrement && (!r.Cambiati[i] || r.Valori[i] is DBNull)))
                r.Valori[i] = colonne[i].DataType != null ? Conversions.ChangeType(id, colonne[i].DataType) : id;
        }

        private void Aggiorna(Riga r)
        {
            var cols = ColonneBase(i => r.Cambiati[i]);
            if (cols.Count == 0) return;
            var valori = cols.Select(i => r.Valori[i]).ToList();
            Esegui("UPDATE " + TabellaSql() + " SET " + string.Join(", ", cols.Select(i => Q(colonne[i].ColonnaBase) + " = ?")) + Dove(r, valori), valori);
        }

        // WHERE by the primary key of the base table; without one, by every original value.
        private string Dove(Riga r, List<object> valori)
        {
            var chiavi = ColonneBase(i => colonne[i].IsKey);
            bool tutte = chiavi.Count == 0;
            if (tutte) chiavi = ColonneBase(i => true);
            var parti = new List<string>();
            foreach (int i in chiavi)
            {
                if (r.Originali[i] is DBNull) parti.Add(Q(colonne[i].ColonnaBase) + " IS NULL");
                else
                {
                    parti.Add(Q(colonne[i].ColonnaBase) + " = ?");
                    valori.Add(r.Originali[i]);
                }
            }
            return " WHERE " + string.Join(" AND ", parti) + (tutte && conn.IsMySql ? " LIMIT 1" : "");
        }

        private string Q(string nome) => conn.IsMySql ? "`" + nome.Replace("`", "``") + "`" : "[" + nome + "]";

        private string TabellaSql()
        {
            if (string.IsNullOrEmpty(tabellaBase)) throw new InvalidOperationException("Recordset non aggiornabile: nessuna tabella di base nella query.");
            return (conn.IsMySql && !string.IsNullOrEmpty(schemaBase) ? Q(schemaBase) + "." : "") + Q(tabellaBase);
        }

        private long Esegui(string sql, IList<object> valori)
        {
            using (var cm = conn.Aperta().CreateCommand())
            {
                cm.CommandText = sql;
                AggiungiParametri(cm, valori);
                cm.ExecuteNonQuery();
                return cm is MySqlCommand ? ((MySqlCommand)cm).LastInsertedId : 0;
            }
        }

        internal static void AggiungiParametri(DbCommand cm, IList<object> valori)
        {
            if (valori == null) return;
            foreach (var v in valori)
            {
                var p = cm.CreateParameter();
                p.Value = Field.Unwrap(v) ?? DBNull.Value;
                cm.Parameters.Add(p);
            }
        }

        bool IListSource.ContainsListCollection => false;

        /// <summary>As a DataGridView DataSource: a view of the rows held.</summary>
        IList IListSource.GetList()
        {
            var dt = new DataTable();
            foreach (var c in colonne)
            {
                string nome = c.Nome;
                for (int n = 1; dt.Columns.Contains(nome); n++) nome = c.Nome + n;
                dt.Columns.Add(nome, c.DataType ?? typeof(object));
            }
            foreach (var r in righe) dt.Rows.Add(r.Valori);
            return dt.DefaultView;
        }
    }

    public class RecordsetClass : Recordset
    {
    }
}
