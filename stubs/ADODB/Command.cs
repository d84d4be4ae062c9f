// Stand-in for ADODB.Command / ADODB.Parameter / ADODB.Parameters (msado15.dll COM interop): SQL text
// with positional `?` placeholders, run on the Command's connection.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace ADODB
{
    public class Command
    {
        public Connection ActiveConnection { get; set; }
        public string CommandText { get; set; } = "";
        public CommandTypeEnum CommandType { get; set; } = CommandTypeEnum.adCmdText;
        public Parameters Parameters { get; } = new Parameters();

        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null)
        {
            return new Parameter { Name = Name, Type = Type, Direction = Direction, Size = Size, Value = Value };
        }

        /// <summary>Execute() with the appended parameters, or Execute(, values()) with these values in their place.</summary>
        public Recordset Execute(object RecordsAffected = null, object Parameters = null, int Options = -1)
        {
            // RecordsAffected and Options are ignored here, so no affected-row count comes back,
            // unlike ADO, which returns it through RecordsAffected; CommandType is ignored too,
            // and the text always runs as SQL.
            if (ActiveConnection == null) throw new InvalidOperationException("The connection cannot be used to perform this operation. It is either closed or invalid in this context.");
            var rs = new Recordset();
            rs.Load(ActiveConnection, CommandText, this.Parameters.Valori(Parameters as IEnumerable));
            return rs;
        }
    }

    public class Parameter
    {
        public string Name { get; set; }
        public DataTypeEnum Type { get; set; }
        public ParameterDirectionEnum Direction { get; set; }
        public int Size { get; set; }
        private object valore;
        public object Value
        {
            get { return valore; }
            set { valore = Field.Unwrap(value); }
        }
    }

    public class Parameters : IEnumerable
    {
        private readonly List<Parameter> lista = new List<Parameter>();

        public void Append(object Object) => lista.Add((Parameter)Object);

        public int Count => lista.Count;

        public Parameter this[object Index] =>
            Index is string ? lista.First(p => string.Equals(p.Name, (string)Index, StringComparison.OrdinalIgnoreCase)) : lista[Convert.ToInt32(Index)];

        public IEnumerator GetEnumerator() => lista.GetEnumerator();

        internal IList<object> Valori(IEnumerable sostituti)
        {
            if (sostituti != null && !(sostituti is string)) return sostituti.Cast<object>().Select(Field.Unwrap).ToList();
            return lista.Select(p => p.Value).ToList();
        }
    }
}
