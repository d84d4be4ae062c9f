''' <summary>
''' Groups public string constants, one per request kind, covering articles, bollas, XE bollas,
''' clients, registrations, sales and raw SQL queries or lists. The class holds no logic or state;
''' callers compare or send these values instead of typing the literals.
''' </summary>
Public Class ServizioTipo

    ''' <summary>
    ''' Const values are inlined at compile time, so changing a value means rebuilding every
    ''' assembly that references it.
    ''' </summary>
    Public Const ArticolosLista As String = "ArticolosLista"
    Public Const ArticoloSalva As String = "ArticoloSalva"
    Public Const BollasLista As String = "BollasLista"
    Public Const BollaSalva As String = "BollaSalva"
    Public Const BollaElimina As String = "Bollaslimina"

    Public Const BollasFromSqlRaw As String = "BollasFromSqlRaw"

    Public Const XEBollasLista As String = "XEBollasLista"
    Public Const XEBollaSalva As String = "XEBollaSalva"
    Public Const XEBollaElimina As String = "XEBollaElimina"

    Public Const ClientesLista As String = "ClientesLista"
    Public Const ClienteSalva As String = "ClienteSalva"
    Public Const ClientesFromSqlRaw As String = "ClientesFromSqlRaw"

    Public Const ContRegistrazionesLista As String = "ContRegistrazionesLista"

    Public Const ContRegistrazionesLista2 As String = "ContRegistrazionesLista2"
    Public Const ContRegistrazioneSalva As String = "ContRegistrazioneSalva"
    Public Const ContRegistrazioneElimina As String = "ContRegistrazioneElimina"

    Public Const VenditasLista As String = "VenditasLista"

    Public Const ListaStringas As String = "ListaStringas"
    Public Const ListaLongs As String = "ListaLongs"
    ''' <summary>
    ''' The raw SQL kinds group with ListaStringas and ListaLongs, separate from the per-entity list
    ''' and save kinds above.
    ''' </summary>
    Public Const ExecuteSqlRaw As String = "ExecuteSqlRaw"

    Public Const SqlQueryRawString As String = "SqlQueryRawString"

    Public Const SqlQueryRawInt As String = "SqlQueryRawInt"


End Class
