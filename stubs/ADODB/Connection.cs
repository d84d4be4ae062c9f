// Stand-in for ADODB.Connection / ADODB.ConnectionClass (msado15.dll COM interop). The ODBC-style
// MySQL strings the program builds are translated to MySqlConnector ones; Access files
// (Provider=Microsoft.ACE.OLEDB / Jet) go through System.Data.Odbc with the MDBTools driver.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.Odbc;
using MySqlConnector;

namespace ADODB
{
    public class Connection
    {
        internal DbConnection Db;
        internal bool IsMySql = true;

        public string ConnectionString { get; set; } = "";
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;

        /// <summary>0 = closed, 1 = open (ADO's adStateClosed / adStateOpen).</summary>
        public int State => Db != null && Db.State == ConnectionState.Open ? 1 : 0;

        /// <summary>
        /// UserID, Password and Options are ignored here, unlike ADO, which uses UserID and
        /// Password for the login, so the credentials must be in the connection string.
        /// </summary>
        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            if (!string.IsNullOrEmpty(ConnectionString)) this.ConnectionString = ConnectionString;
            // An open connection is silently closed and reopened here, where ADO raises an error
            // on Open of an already open Connection.
            Close();
            var parti = Parse(this.ConnectionString);
            string provider;
            if (parti.TryGetValue("provider", out provider) && (provider.IndexOf("ACE.OLEDB", StringComparison.OrdinalIgnoreCase) >= 0 || provider.IndexOf("Jet.OLEDB", StringComparison.OrdinalIgnoreCase) >= 0))
            {
                string file;
                parti.TryGetValue("data source", out file);
                IsMySql = false;
                try
                {
                    Db = new OdbcConnection("Driver={MDBTools};DBQ=" + file + ";");
                    Db.Open();
                }
                catch (Exception ex)
                {
                    Db.Dispose();
                    Db = null;
                    throw new NotSupportedException("Archivio Access non leggibile su questo sistema (driver ODBC MDBTools): " + file + " - " + ex.Message, ex);
                }
                return;
            }
            IsMySql = true;
            Db = new MySqlConnection(ToMySqlConnector(parti));
            Db.Open();
        }

        public void Close()
        {
            if (Db != null) Db.Dispose();
            Db = null;
        }

        /// <summary>Runs one SQL text; a row-returning statement gives an open Recordset.</summary>
        public Recordset Execute(string CommandText, object RecordsAffected = null, int Options = -1)
        {
            // RecordsAffected and Options are ignored, so no affected-row count is returned as ADO
            // does through RecordsAffected.
            var rs = new Recordset();
            rs.Load(this, CommandText, null);
            return rs;
        }

        internal DbConnection Aperta()
        {
            if (State == 0) throw new InvalidOperationException("Operation is not allowed when the object is closed.");
            return Db;
        }

        internal static Dictionary<string, string> Parse(string s)
        {
            var d = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (var pezzo in (s ?? "").Split(';'))
            {
                int i = pezzo.IndexOf('=');
                if (i <= 0) continue;
                string v = pezzo.Substring(i + 1).Trim();
                if (v.StartsWith("{") && v.EndsWith("}")) v = v.Substring(1, v.Length - 2);
                d[pezzo.Substring(0, i).Trim()] = v;
            }
            return d;
        }

        /// <summary>driver={MySQL ODBC 5.1 Driver};server=…;database=…;user=…;password=…;port=…;option=3 → MySqlConnector.</summary>
        internal static string ToMySqlConnector(Dictionary<string, string> parti)
        {
            var b = new MySqlConnectionStringBuilder();
            foreach (var kv in parti)
            {
                switch (kv.Key.ToLowerInvariant())
                {
                    case "driver": case "option": case "provider": break;
                    case "server": case "host": b.Server = kv.Value; break;
                    case "port": b.Port = uint.Parse(kv.Value); break;
                    case "user": case "uid": case "user id": b.UserID = kv.Value; break;
                    case "password": case "pwd": b.Password = kv.Value; break;
                    case "database": case "db": b.Database = kv.Value; break;
                    default:
                        try { b[kv.Key] = kv.Value; } catch (ArgumentException) { }
                        break;
                }
            }
            b.ConvertZeroDateTime = true;
            b.AllowUserVariables = true;
            b.GuidFormat = MySqlGuidFormat.None;
            return b.ConnectionString;
        }
    }

    public class ConnectionClass : Connection
    {
    }
}
