' Emails the current document to the customer from a button and recalculates totals when the
' rounding field changes. The email handler loads the customer record by idcliente and makes rough
' checks on its address. It then checks that mail can be sent, either through Outlook or with
' configured server credentials, and asks the user to confirm. Finally it sets flags and calls
' btn_stampa_Click, which runs with PDF creation and email sending switched on.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Interop.Word
Imports Application = Microsoft.Office.Interop.Word.Application
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.Common
Imports System.Data.Entity
Imports FatturaElettronica
Imports System.Xml.Serialization
Imports System.Web
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Text.Json.Serialization
Imports System.Text.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security
Imports System.Data.SqlTypes
Imports System.Globalization.CultureInfo
Imports itextsharp.text.html

Partial Public Class frmfattura
    Inherits Form

#Region ">>>>>>>>>>>>>>>>> Eventi <<<<<<<<<<<<<<<<<"



    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click


        Dim rs1 As New ADODB.Recordset
        ' Val turns non-numeric text into 0, so the query still runs and just finds no row.
        rs1.Open("select * from clienti where codice=" & Val(idcliente.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try

        ' BOF right after Open means no customer matched, so the handler stops.
        If rs1.BOF Then
            MsgBox("Indirizzo email errato", vbCritical)
            Exit Sub
        End If

        ' A single part means there is no "@" at all; "mario.rossi" is rejected, but the position
        ' and count of "@" are not checked.
        If rs1("indirizzoemail").Value.ToString.Split("@").Length = 1 Then
            MsgBox("Indirizzo email errato", vbCritical)
            Exit Sub
        End If

        If rs1("indirizzoemail").Value.ToString.Split(".").Length = 1 Then
            MsgBox("Indirizzo email errato", vbCritical)
            Exit Sub
        End If


        ' Outlook sending needs no server credentials; only the direct-mail path requires
        ' MailCredenziali.
        If ParametriObjB.inviotramiteoutlook Then
        Else
            If ParametriObj.MailCredenziali = "" Then
                MsgBox("Parametri server email mancanti", vbExclamation)
                Exit Sub
            End If
        End If


        If MsgBox("Invia il documento a: " & rs1("indirizzoemail").Value & "?", vbQuestion + vbYesNo) = vbNo Then
            Exit Sub
        End If

        ' These flags must be set before calling btn_stampa_Click so that call runs with them;
        ' flagInvioEmail is cleared after it returns.
        flagCreaPDF = True
        flagInvioEmail = True
        SalvaNonStampa = False
        btn_stampa_Click(sender, e)
        flagInvioEmail = False
        Finally
            rs1.Close()
        End Try

    End Sub

    Private Sub tipodocumento_TextChanged_1(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Every keystroke in the rounding field triggers a full recalculation.
    ''' </summary>
    Private Sub Arrotondamento_TextChanged(sender As Object, e As EventArgs) Handles Arrotondamento.TextChanged
        calcoli()
    End Sub


#End Region    '>>>>>>>>>>>>>>>>> Eventi <<<<<<<<<<<<<<<<<


End Class
