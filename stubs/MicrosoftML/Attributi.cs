// Stand-in for Microsoft.ML (Microsoft.ML.Data): LoadColumnAttribute and ColumnNameAttribute, the only
// members Welvovik uses (on ProdottoVendite and VenditePrevisione).
using System;

namespace Microsoft.ML.Data
{
    [AttributeUsage(AttributeTargets.Field | AttributeTargets.Property, AllowMultiple = false)]
    public sealed class LoadColumnAttribute : Attribute
    {
        public LoadColumnAttribute(int fieldIndex) { Start = fieldIndex; }
        public int Start { get; }
    }

    [AttributeUsage(AttributeTargets.Field | AttributeTargets.Property, AllowMultiple = false)]
    public sealed class ColumnNameAttribute : Attribute
    {
        public ColumnNameAttribute(string name) { Name = name; }
        public string Name { get; }
    }
}
