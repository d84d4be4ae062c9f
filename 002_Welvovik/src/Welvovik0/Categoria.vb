' Maps the categoria table through data annotations. The key is Codice rather than Id. The
' trailing remarks give column sizes, such as 20 characters or (8, 2) precision.
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("categoria")>
Public Class Categoria
    Public Property Id() As Integer
    <System.ComponentModel.DataAnnotations.Key>
    Public Property Codice() As String                                  '(20)
    Public Property Descrizione() As String                                  '(50)
    Public Property Master() As String                                  '(20)
    ''' <summary>
    ''' Ricarica and Sconto are nullable, so a category can leave either unset.
    ''' </summary>
    Public Property Ricarica() As Nullable(Of Decimal)          '(8, 2)
    Public Property Sconto() As Nullable(Of Decimal)          '(8, 2)
End Class
End Namespace
