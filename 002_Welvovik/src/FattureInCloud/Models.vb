' Plain data shapes for invoicing: an invoice with its counterparty and line items, plus the
' settings needed to reach a Fatture in Cloud company. No type here holds logic, and callers set
' and read the values. The Invoices list in FattureInCloud holds the SDK's own IssuedDocument
' rather than the local Invoice class.
Imports It.FattureInCloud.Sdk.Model
Imports MadMilkman
Imports System.Configuration.ConfigurationSettings
Namespace FattureInCloud


    Public Class Invoice

        ''' <summary>
        ''' Bracketed because Type is a Visual Basic keyword, and the value is a 16-bit integer.
        ''' </summary>
        Public Property [Type] As Int16

        Public Property Entity As Entity

        Public Property Date0 As Date

        Public Property Number As Integer

        Public Property Numeration As String

        Public Property Subject As String

        Public Property visibleSubject As String

        Public Property cig As String

        Public Property cup As String

        Public Property PaymentMethodID As Integer

        Public Property PaymentMethod As String

        Public Property BankIban As String

        Public Property BankName As String

        Public Property BankBeneficiary As String

        ''' <summary>
        ''' Starts as Nothing, so callers create the list before adding lines.
        ''' </summary>
        Public Property Articoli As List(Of Articolo)

    End Class

    Public Class Articolo

        Public Property ProductId As Integer

        Public Property code As String

        Public Property Name As String

        Public Property netPrice As Decimal

        Public Property Category As String

        Public Property Discount As Decimal

        Public Property Qty As Decimal

        Public Property VarID As Integer

        Public Property Measure As String

    End Class

    Public Class Entity
        Public Property Name As String
        Public Property VatNumber As String
        Public Property TaxCode As String
        Public Property addressStreet As String
        Public Property addressPostalCode As String
        Public Property addressCity As String
        Public Property addressProvince As String
        Public Property country As String
        Public Property eiCode As String
        Public Property certifiedEmail As String
    End Class

    Public Class FattureInCloud
        Public Property Token As String
        ''' <summary>
        ''' CompanyID and InvioSDI are public fields, not properties, so reflection- or
        ''' binding-based code that looks only at properties skips them.
        ''' </summary>
        Public CompanyID As Integer
        Public InvioSDI As Boolean
        Public Property Invoices As List(Of IssuedDocument)

    End Class

End Namespace
