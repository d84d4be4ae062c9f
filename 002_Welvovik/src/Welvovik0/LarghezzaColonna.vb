' Maps the Larghezzacolonne table, with an integer codice and a text descrizione per Id key.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
  <Table("Larghezzacolonne")>
  Public Class LarghezzaColonna
    <Key()>
    Public Property Id As Integer

    Public Property codice As Integer
    Public Property descrizione As String


  End Class
End Namespace
