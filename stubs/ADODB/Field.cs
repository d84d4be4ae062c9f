// Stand-in for ADODB.Field / ADODB.Fields / ADODB.Properties (msado15.dll COM interop). A Field is
// bound to the row that was current when it was taken, and stands for its own value: it implements
// IConvertible (VB's late binder converts through it) and the operators, with VB's conversion rules.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;

namespace ADODB
{
    public class Field : IConvertible, IFormattable, IComparable
    {
        private readonly Recordset rs;
        private readonly Riga riga;
        private readonly int i;

        /// <summary>
        /// A Field held across MoveNext still reads and writes the old row here, while in ADO a
        /// Field always shows the recordset's current record.
        /// </summary>
        internal Field(Recordset rs, Riga riga, int i)
        {
            this.rs = rs;
            this.riga = riga;
            this.i = i;
        }

        private Colonna Col => rs.colonne[i];

        public string Name => Col.Nome;
        public DataTypeEnum Type => Col.Tipo;
        public int DefinedSize => Col.Size;

        /// <summary>ADO FieldAttributeEnum as MyODBC gave it: 90 on the auto-increment key, else
        /// adFldUnknownUpdatable(8) + adFldFixed(16) for fixed-length types + IsNullable/MayBeNull(96).</summary>
        public int Attributes
        {
            get
            {
                if (Col.IsAutoIncrement) return 90;
                int a = (int)FieldAttributeEnum.adFldUnknownUpdatable;
                if (Col.Tipo != DataTypeEnum.adBinary && (int)Col.Tipo < 200) a |= (int)FieldAttributeEnum.adFldFixed;
                if (Col.AllowNull) a |= (int)(FieldAttributeEnum.adFldIsNullable | FieldAttributeEnum.adFldMayBeNull);
                return a;
            }
        }

        public Properties Properties => new Properties(Col);

        /// <summary>
        /// This Field has no OriginalValue or UnderlyingValue, unlike ADO's Field; the values as
        /// read are kept only inside the row and are not reachable from here.
        /// </summary>
        public object Value
        {
            get { return Riga().Valori[i]; }
            set { rs.SetValore(Riga(), i, value); }
        }

        private Riga Riga()
        {
            if (riga == null) throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
            return riga;
        }

        internal static object Unwrap(object o) => o is Field f ? f.Value : o;

        // Operators (VB's late binder calls them; it ignores user-defined conversions): VB's own rules on the values.
        public static object operator +(Field a, object b) => Operators.AddObject(Unwrap(a), Unwrap(b));
        public static object operator +(object a, Field b) => Operators.AddObject(Unwrap(a), Unwrap(b));
        public static object operator +(Field a, Field b) => Operators.AddObject(Unwrap(a), Unwrap(b));
        public static object operator -(Field a, object b) => Operators.SubtractObject(Unwrap(a), Unwrap(b));
        public static object operator -(object a, Field b) => Operators.SubtractObject(Unwrap(a), Unwrap(b));
        public static object operator -(Field a, Field b) => Operators.SubtractObject(Unwrap(a), Unwrap(b));
        public static object operator *(Field a, object b) => Operators.MultiplyObject(Unwrap(a), Unwrap(b));
        public static object operator *(object a, Field b) => Operators.MultiplyObject(Unwrap(a), Unwrap(b));
        public static object operator *(Field a, Field b) => Operators.MultiplyObject(Unwrap(a), Unwrap(b));
        public static object operator /(Field a, object b) => Operators.DivideObject(Unwrap(a), Unwrap(b));
        public static object operator /(object a, Field b) => Operators.DivideObject(Unwrap(a), Unwrap(b));
        public static object operator /(Field a, Field b) => Operators.DivideObject(Unwrap(a), Unwrap(b));
        public static object operator %(Field a, object b) => Operators.ModObject(Unwrap(a), Unwrap(b));
        public static object operator %(object a, Field b) => Operators.ModObject(Unwrap(a), Unwrap(b));
        public static object operator %(Field a, Field b) => Operators.ModObject(Unwrap(a), Unwrap(b));
        public static object operator &(Field a, object b) => Operators.AndObject(Unwrap(a), Unwrap(b));
        public static object operator &(object a, Field b) => Operators.AndObject(Unwrap(a), Unwrap(b));
        public static object operator &(Field a, Field b) => Operators.AndObject(Unwrap(a), Unwrap(b));
        public static object operator |(Field a, object b) => Operators.OrObject(Unwrap(a), Unwrap(b));
        public static object operator |(object a, Field b) => Operators.OrObject(Unwrap(a), Unwrap(b));
        public static object operator |(Field a, Field b) => Operators.OrObject(Unwrap(a), Unwrap(b));
        public static object operator ^(Field a, object b) => Operators.XorObject(Unwrap(a), Unwrap(b));
        public static object operator ^(object a, Field b) => Operators.XorObject(Unwrap(a), Unwrap(b));
        public static object operator ^(Field a, Field b) => Operators.XorObject(Unwrap(a), Unwrap(b));
        public static object operator ==(Field a, object b) => Operators.CompareObjectEqual(Unwrap(a), Unwrap(b), false);
        public static object operator ==(object a, Field b) => Operators.CompareObjectEqual(Unwrap(a), Unwrap(b), false);
        public static object operator ==(Field a, Field b) => Operators.CompareObjectEqual(Unwrap(a), Unwrap(b), false);
        public static object operator !=(Field a, object b) => Operators.CompareObjectNotEqual(Unwrap(a), Unwrap(b), false);
        public static object operator !=(object a, Field b) => Operators.CompareObjectNotEqual(Unwrap(a), Unwrap(b), false);
        public static object operator !=(Field a, Field b) => Operators.CompareObjectNotEqual(Unwrap(a), Unwrap(b), false);
        public static object operator <(Field a, object b) => Operators.CompareObjectLess(Unwrap(a), Unwrap(b), false);
        public static object operator <(object a, Field b) => Operators.CompareObjectLess(Unwrap(a), Unwrap(b), false);
        public static object operator <(Field a, Field b) => Operators.CompareObjectLess(Unwrap(a), Unwrap(b), false);
        public static object operator >(Field a, object b) => Operators.CompareObjectGreater(Unwrap(a), Unwrap(b), false);
        public static object operator >(object a, Field b) => Operators.CompareObjectGreater(Unwrap(a), Unwrap(b), false);
        public static object operator >(Field a, Field b) => Operators.CompareObjectGreater(Unwrap(a), Unwrap(b), false);
        public static object operator <=(Field a, object b) => Operators.CompareObjectLessEqual(Unwrap(a), Unwrap(b), false);
        public static object operator <=(object a, Field b) => Operators.CompareObjectLessEqual(Unwrap(a), Unwrap(b), false);
        public static object operator <=(Field a, Field b) => Operators.CompareObjectLessEqual(Unwrap(a), Unwrap(b), false);
        public static object operator >=(Field a, object b) => Operators.CompareObjectGreaterEqual(Unwrap(a), Unwrap(b), false);
        public static object operator >=(object a, Field b) => Operators.CompareObjectGreaterEqual(Unwrap(a), Unwrap(b), false);
        public static object operator >=(Field a, Field b) => Operators.CompareObjectGreaterEqual(Unwrap(a), Unwrap(b), false);
        [SpecialName] public static object op_IntegerDivision(Field a, object b) => Operators.IntDivideObject(Unwrap(a), Unwrap(b));
        [SpecialName] public static object op_IntegerDivision(object a, Field b) => Operators.IntDivideObject(Unwrap(a), Unwrap(b));
        [SpecialName] public static object op_IntegerDivision(Field a, Field b) => Operators.IntDivideObject(Unwrap(a), Unwrap(b));
        [SpecialName] public static object op_Concatenate(Field a, object b) => Operators.ConcatenateObject(Unwrap(a), Unwrap(b));
        [SpecialName] public static object op_Concatenate(object a, Field b) => Operators.ConcatenateObject(Unwrap(a), Unwrap(b));
        [SpecialName] public static object op_Concatenate(Field a, Field b) => Operators.ConcatenateObject(Unwrap(a), Unwrap(b));
        [SpecialName] public static object op_Exponent(Field a, object b) => Operators.ExponentObject(Unwrap(a), Unwrap(b));
        [SpecialName] public static object op_Exponent(object a, Field b) => Operators.ExponentObject(Unwrap(a), Unwrap(b));
        [SpecialName] public static object op_Exponent(Field a, Field b) => Operators.ExponentObject(Unwrap(a), Unwrap(b));
        public static object operator -(Field a) => Operators.NegateObject(Unwrap(a));
        public static object operator +(Field a) => Operators.PlusObject(Unwrap(a));
        public static object operator ~(Field a) => Operators.NotObject(Unwrap(a));
        public int CompareTo(object o) => Comparer.Default.Compare(Value is DBNull ? null : Value, Unwrap(o) is DBNull ? null : Unwrap(o));
        public override bool Equals(object o) => ReferenceEquals(this, o);
        public override int GetHashCode() => base.GetHashCode();

        public override string ToString() => Value is DBNull ? "" : Conversions.ToString(Value);

        public string ToString(string format, IFormatProvider formatProvider) =>
            Value is IFormattable f ? f.ToString(format, formatProvider) : ToString();

        // IConvertible: the type code of the value, and VB's conversions of it.
        public TypeCode GetTypeCode() => Value is IConvertible c ? c.GetTypeCode() : TypeCode.Object;
        public bool ToBoolean(IFormatProvider p) => Conversions.ToBoolean(Value);
        public char ToChar(IFormatProvider p) => Conversions.ToChar(Value);
        public sbyte ToSByte(IFormatProvider p) => Conversions.ToSByte(Value);
        public byte ToByte(IFormatProvider p) => Conversions.ToByte(Value);
        public short ToInt16(IFormatProvider p) => Conversions.ToShort(Value);
        public ushort ToUInt16(IFormatProvider p) => Conversions.ToUShort(Value);
        public int ToInt32(IFormatProvider p) => Conversions.ToInteger(Value);
        public uint ToUInt32(IFormatProvider p) => Conversions.ToUInteger(Value);
        public long ToInt64(IFormatProvider p) => Conversions.ToLong(Value);
        public ulong ToUInt64(IFormatProvider p) => Conversions.ToULong(Value);
        public float ToSingle(IFormatProvider p) => Conversions.ToSingle(Value);
        public double ToDouble(IFormatProvider p) => Conversions.ToDouble(Value);
        public decimal ToDecimal(IFormatProvider p) => Conversions.ToDecimal(Value);
        public DateTime ToDateTime(IFormatProvider p) => Conversions.ToDate(Value);
        public string ToString(IFormatProvider p) => ToString();
        public object ToType(Type t, IFormatProvider p) => t == typeof(object) ? Value : Conversions.ChangeType(Value, t);
    }

    /// <summary>Gives Fields its `Fields` property (C# can't declare a member named as its type).</summary>
    [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
    public abstract class FieldsBase
    {
        /// <summary>So that `With x.Fields … .Fields("y")` works.</summary>
        public Fields Fields => (Fields)this;
    }

    /// <summary>
    /// Fields has no Append, Delete or Refresh here, unlike ADO's collection, so its columns come
    /// only from the schema of a query.
    /// </summary>
    public class Fields : FieldsBase, IEnumerable
    {
        private readonly Recordset rs;

        internal Fields(Recordset rs) { this.rs = rs; }

        public int Count => rs.colonne.Count;

        public object this[object Index]
        {
            get { return new Field(rs, rs.Corrente, Indice(Index)); }
            set
            {
                var r = rs.Corrente;
                if (r == null) throw new InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
                rs.SetValore(r, Indice(Index), value);
            }
        }

        private int Indice(object index)
        {
            index = Field.Unwrap(index);
            if (index is string)
            {
                for (int i = 0; i < rs.colonne.Count; i++)
                    if (string.Equals(rs.colonne[i].Nome, (string)index, StringComparison.OrdinalIgnoreCase)) return i;
            }
            else if (index != null)
            {
                int n = Convert.ToInt32(index);
                if (n >= 0 && n < rs.colonne.Count) return n;
            }
            throw new ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.");
        }

        /// <summary>
        /// The enumeration holds Fields made for the row current when it starts, so moving the
        /// recordset inside a For Each loop leaves every later Field of that loop on the old row.
        /// </summary>
        public IEnumerator GetEnumerator()
        {
            var r = rs.Corrente;
            var l = new List<Field>();
            for (int i = 0; i < rs.colonne.Count; i++) l.Add(new Field(rs, r, i));
            return l.GetEnumerator();
        }
    }

    /// <summary>
    /// Only Name and Value exist here, while ADO's Property also has Type and Attributes.
    /// </summary>
    public class Property
    {
        public string Name { get; internal set; }
        public object Value { get; internal set; }
    }

    public class Properties
    {
        private readonly Colonna col;

        internal Properties(Colonna col) { this.col = col; }

        public Property this[object Index]
        {
            get
            {
                // Only IsAutoIncrement is known, matched without regard to case; any other name
                // throws here, while ADO's Field.Properties also holds dynamic properties such as
                // BASECOLUMNNAME, BASETABLENAME and KEYCOLUMN.
                if (string.Equals(Convert.ToString(Index), "IsAutoIncrement", StringComparison.OrdinalIgnoreCase))
                    return new Property { Name = "IsAutoIncrement", Value = col.IsAutoIncrement };
                throw new ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal.");
            }
        }
    }
}
