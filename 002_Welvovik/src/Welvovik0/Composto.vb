' Maps the composti table: each row pairs two Magazz records with a Quantità.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
  <Table("composti")>
  Public Class Composto
    <Key>
    Property ID As Integer
    Property IDARTICOLO As Integer
    Property IdParte As Integer
    Property Quantità As Single

    <ForeignKey("IDARTICOLO")>
    Public Overridable Property MagazzBase As Magazz
    ''' <summary>
    ''' Both navigation properties target Magazz, so each ForeignKey attribute names its own key
    ''' column.
    ''' </summary>
    <ForeignKey("IdParte")>
    Public Overridable Property Magazz As Magazz

  End Class
End Namespace
