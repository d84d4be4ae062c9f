' Describes a customer record that data annotations map onto the clienti table. By convention each
' public read-write property becomes a column of the same name, and nullable value types let a
' null column load as Nothing rather than a default such as zero. The key is codice, not Id. One
' read-only property is left out of the mapping and builds a display string from ragione and
' ragione2 each time it is read, so it never needs to be stored or refreshed.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Welvovik.Welvovik0

Namespace Welvovik0
    ''' <summary>
    ''' The explicit table name overrides the convention of deriving it from the class name, so
    ''' renaming the class does not change which table it reads.
    ''' </summary>
    <Table("clienti")>
    Public Class Cliente
        ''' <summary>
        ''' Id is an ordinary column here, because the Key attribute on codice, not the name Id,
        ''' decides the primary key.
        ''' </summary>
        Public Property Id As Integer
        ''' <summary>
        ''' codice is the key even though it is typed Integer?, so lookups by key go through this
        ''' value rather than Id.
        ''' </summary>
        <Key>
        Public Property codice As Integer?
        Public Property ragione As String
        Public Property ragione2 As String
        Public Property cap As String
        Public Property provincia As String
        Public Property partitaiva As String
        Public Property TELEFONO As String
        Public Property note As String
        Public Property ModPag As Integer?
        ''' <summary>
        ''' Sconto1 and Sconto2 are Single while sconto3 and sconto4 are Decimal, so the first two
        ''' carry binary floating-point rounding and the last two keep exact decimal digits.
        ''' </summary>
        Public Property Sconto1 As Single?
        Public Property Sconto2 As Single?
        Public Property Listino As Integer?
        Public Property D_Ragione As String
        Public Property D_Indirizzo As String
        Public Property D_Cap As String
        Public Property D_Citta As String
        Public Property D_Provincia As String
        Public Property DataNascita As Date?
        Public Property LuogoNascita As String
        Public Property ProvNascita As String
        Public Property Sesso As String
        Public Property Nazionalità As String
        Public Property TipoDoc As String
        Public Property NumDoc As String
        Public Property ContoCostoPD As String
        Public Property DataRilascio As Date?
        Public Property RilasciatoDa As String
        Public Property TipoCarta As String
        Public Property NumCarta As String
        Public Property DataScadenza As Date?
        Public Property Profilo As String
        Public Property ReadyGo As String
        Public Property Area As String
        Public Property Opzioneyou As String
        Public Property Imei As String
        Public Property CodiceClienteN As String
        Public Property Cellulare As String
        Public Property CodiceCliente As String
        Public Property NCarta As String
        Public Property Videoscrittura As String
        Public Property MarcaTelefonino As String
        Public Property FornitoreScheda As String
        Public Property indirizzoemail As String
        Public Property IndirizzoSito As String
        Public Property CodAgente As Integer?
        Public Property indirizzo As String
        Public Property citta As String
        Public Property Fax As String
        Public Property banca As String
        Public Property Zona As String
        Public Property AgenziaCredito1 As String
        Public Property AgenziaCredito2 As String
        Public Property AgenziaCredito3 As String
        Public Property Nascosto As Boolean?
        Public Property DataConsegnaSupporto As Date?
        Public Property DataConsegnaDistributore As Date?
        Public Property Memo As String
        ''' <summary>
        ''' Fido, SaldoDare and saldoavere use Decimal?, so amounts keep exact decimal digits and a
        ''' null column stays distinct from zero.
        ''' </summary>
        Public Property Fido As Decimal?
        Public Property NonVisibile As Boolean?
        Public Property SaldoDare As Decimal?
        Public Property saldoavere As Decimal?
        Public Property coordinatebancarie As String
        Public Property privacy As Boolean?
        Public Property privacydel As Date?
        Public Property condizionivendita As String
        Public Property codicefiscale As String
        Public Property sconto3 As Decimal?
        Public Property sconto4 As Decimal?
        Public Property pagsubolletta As Boolean?
        Public Property codicebarre As String
        Public Property punti As Integer?
        Public Property dilazione As Integer?
        Public Property categoria As String
        Public Property provvigione As Single?
        Public Property provvigione2 As Single?
        Public Property provvigione3 As Single?
        Public Property tipo As String
        Public Property codicedestinatarioPA As String
        Public Property CodEORI As String
        Public Property splitpayment As Boolean?
        Public Property RiferimentoAmministrazione As String
        Public Property rilasciopatentinofitosanitari As Date?
        Public Property scadenzapatentinofitosanitari As Date?
        Public Property numeropatentinofitosanitari As String
        Public Property iban As String
        Public Property fascia As String
        Public Property numerocivico As String
        Public Property codicecig As String
        Public Property nordine As String
        Public Property pec As String
        Public Property anagraficapubblicaamministrazione As Boolean?
        Public Property codicecup As String
        Public Property Fatturazioneaprezzidifferenziatisultrattamentoiva As Integer?
        Public Property fidogiorni As Integer?
        Public Property CausaliConRiepiloghiArticoli As Integer?
        ''' <summary>
        ''' NotMapped gives this value no column, so it is never written back and is rebuilt from
        ''' the two fields on every get.
        ''' </summary>
        <NotMapped>
        Public ReadOnly Property RagioneRagione2 As String
            Get
                ' ragione2 may be Nothing and is then treated as empty. Example: ragione " Alfa "
                ' and ragione2 "Srl " give "Alfa Srl", but with ragione2 Nothing the result is
                ' "Alfa " with a trailing space, because the space is added before the trimmed
                ' empty string.
                If Not IsNothing(ragione) Then Return ragione.Trim() & " " & If(ragione2, "").Trim()
                ' A missing ragione yields an empty string even when ragione2 has text, so the
                ' second part is never shown on its own.
                Return ""
            End Get
        End Property
    End Class

End Namespace
