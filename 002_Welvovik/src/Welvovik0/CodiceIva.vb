' Maps rows of the Tab_iva table to objects through data-annotation attributes, with nullable
' types where a column may hold no value.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("Tab_iva")>
Public Class CodiceIva

    Public Property Id As Integer
    ''' <summary>
    ''' Codice, not Id, is the primary key, so rows are matched and tracked by Codice.
    ''' </summary>
    <Key>
    Public Property Codice As Integer
    Public Property Descrizione As String
    Public Property Aliquota As Decimal?
    Public Property Tipo As Integer?
    Public Property Reparto As String
    Public Property Contoricavo As String
    Public Property OmaggioRivalsaIva As Boolean?
    Public Property Natura As String
    Public Property IdFattureInCloud As Integer?

End Class
End Namespace
