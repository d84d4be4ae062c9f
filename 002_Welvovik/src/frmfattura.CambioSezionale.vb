' Cycles the document series shown on the print form to the next series configured for the current
' document type. Button1_Click reads the Progressivi1 rows for that type and warehouse, finds the
' row matching the letter currently shown, and moves to the following row, wrapping to the first.
' It then refreshes the window caption, the document wording and the next document number. The
' wording comes from a built-in default, then a Parametri override where one exists, then the
' row's DICITURADOCUMENTO.
Imports System.IO.Ports
Imports System.Net.Mail

Partial Public Class frmfattura
    Inherits System.Windows.Forms.Form

#Region "variaibli generali"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Rs As New ADODB.Recordset
        Dim namet As String
        namet = FlagProvenienza
        ' When NumerazioneFattureunica is set, immediate invoices share the deferred series rows.
        ' The Select below still switches on FlagProvenienza, so the caption stays "immediata".
        If namet = "IMMEDIATA" And Parametri!NumerazioneFattureunica.Value Then namet = "DIFFERITA"
        ' Rows with magazzino 0 apply to every warehouse. The ordering (priority descending, then
        ' letter) defines the cycle order the button steps through.
        Rs.Open("select * from Progressivi1 WHERE TIPO='" & namet & "' and (magazzino=0 or magazzino=" & MagazzinoMain & ") order by priorita desc, lettera", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until Rs.EOF
            ' If no row matches the shown letter, the loop runs to EOF and nothing on the form
            ' changes.
            If Rs!lettera.Value.ToString = lettera.Text Then
                ' Stepping past the matched row here means each wording override below reads the
                ' next series row, not the current one.
                Rs.MoveNext()
                Select Case FlagProvenienza
                    Case ("IMMEDIATA")
                        Text = "Stampa fattura immediata"
                        dizione.Text = "FATTURA"
                        If Parametri!dizimm.Value.ToString.Trim <> "" Then dizione.Text = Parametri!dizimm.Value
                        If Not Rs.EOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                    Case ("DIFFERITA")
                        Text = "Stampa fattura differita"
                        dizione.Text = "FATTURA"
                        If Parametri!dizdif.Value.ToString.Trim <> "" Then dizione.Text = Parametri!dizdif.Value
                        If Not Rs.EOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                    Case ("DDT")
                        Text = "Stampa documento di trasporto"
                        dizione.Text = "DDT"
                        If Parametri!dizddt.Value.ToString.Trim <> "" Then dizione.Text = Parametri!dizddt.Value
                        If Not Rs.EOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                    Case ("PRO-FORMA")
                        Text = "Stampa fattura Pro-forma"
                        dizione.Text = "PRO-FORMA"
                        If Not Rs.EOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                    Case ("RICEVUTAFISCALE")
                        Text = "Stampa RICEVUTA FISCALE"
                        dizione.Text = "Ricevuta fiscale"
                        If Not Rs.EOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                    Case ("BOLLETTA")
                        Text = "Stampa BOLLETTA"
                        dizione.Text = "Bolletta"
                        If Not Rs.EOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                    Case ("PREVENTIVO")
                        Text = "Stampa preventivo"
                        dizione.Text = "Preventivo"
                        If Parametri!dizioneprev.Value.ToString.Trim <> "" Then dizione.Text = Parametri!dizioneprev.Value
                        If Not Rs.EOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                        ' Quotes get a single copy by default.
                        Ncopie.Text = 1
                    Case ("COMMESSA")
                        Text = "Stampa commessa"
                        dizione.Text = "Commessa"
                        If Parametri!dizionecommessa.Value.ToString.Trim <> "" Then dizione.Text = Parametri!dizionecommessa.Value
                        If Not Rs.EOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                        Ncopie.Text = 1
                    Case ("ORDINE")
                        Text = "Stampa ordine"
                        dizione.Text = "Ordine"
                        If Not Rs.EOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                End Select
                ' Example: rows A (numero 41) and B (numero 7), with B shown. MoveNext reaches
                ' EOF, so the Else branch wraps to A and shows 42.
                If Not Rs.EOF Then
                    lettera.Text = Rs!lettera.Value
                    ' The next number is the row's stored last number plus one, with the stored
                    ' value passed through Nulloto0 first.
                    Nfattura.Text = Nulloto0(Rs!numero.Value) + 1
                    If Not Rs.BOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                Else
                    ' With only one configured row, this wraps back to that same row, so only the
                    ' number and wording are refreshed.
                    Rs.MoveFirst()
                    lettera.Text = Rs!lettera.Value.ToString
                    Nfattura.Text = Nulloto0(Rs!numero.Value) + 1
                    If Not Rs.BOF AndAlso Rs!DICITURADOCUMENTO.Value.ToString.Trim <> "" Then dizione.Text = Rs!DICITURADOCUMENTO.Value.ToString.Trim
                End If
                ' Stop after the first match so the recordset is not advanced again.
                Exit Do
            End If
            Rs.MoveNext()
        Loop
        Rs.Close()
    End Sub
#End Region
End Class
