' Maps one barcode row of the articolibarre table through data-annotation attributes, and links it
' to a Magazz record through the nullable IdArticolo column.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Text.Json.Serialization

Namespace Welvovik0
<Table("articolibarre")>
Public Class ArticoloBarre
    <Key>
    Public Property Id As Integer
    Public Property IdArticolo As Integer?
    Public Property CodiceBarre As String
    Public Property Principale As Boolean
    ''' <summary>
    ''' JsonIgnore keeps System.Text.Json from serializing this navigation, so a serialized barcode
    ''' does not carry its Magazz record.
    ''' </summary>
    <JsonIgnore>
    <ForeignKey("IdArticolo")>
    Public Overridable Property Magazz As Magazz


End Class
End Namespace
