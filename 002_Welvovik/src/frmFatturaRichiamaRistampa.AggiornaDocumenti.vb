' Handles the form's OK button and offers an HTTP helper. On confirm, any date box whose text is
' not a valid date is rewritten through pdata. If the received-documents flag is set, the
' document-type list is refilled once. Paging then goes back to the first page and the grid is
' refilled. CallApiAsync sends a bearer-token GET and returns the response body or an error text.
Imports System.Data.Entity
Imports System.Drawing.Drawing2D
Imports BarcodeLib
Imports FastMember
Imports iText.IO.Image
Imports iText.IO.Source
Imports iText.Kernel.Geom
Imports iText.Kernel.Pdf
Imports iText.Kernel.Pdf.Canvas
Imports iText.Kernel.Utils
Imports iText.Layout.Element
Imports Ionic.Zip
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml.xmp
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports Renci.SshNet
Imports Renci.SshNet.Sftp
Imports RestSharp

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    Private Async Sub btn_ok_Click(sender As Object, e As EventArgs)
        ' Text that is not a date is replaced with pdata's result, so RiempiGriglia reads the
        ' converted value.
        If Not IsDate(dalladata.Text) Then
            dalladata.Text = pdata(dalladata.Text)
        End If

        If Not IsDate(alladata.Text) Then
            alladata.Text = pdata(alladata.Text)
        End If

        ' The flag is cleared first, so the type list is refilled only once until something sets
        ' it again.
        If chkdocumentiricevuti Then
            chkdocumentiricevuti = False
            RiempiTipoDocumento()
        End If

        If Not IsDate(dalladata.Text) Then
            dalladata.Text = pdata(dalladata.Text)
        End If

        If Not IsDate(alladata.Text) Then
            alladata.Text = pdata(alladata.Text)
        End If

        CurrentPage = 0 ' Reset alla prima pagina quando si applicano nuovi filtri
        RiempiGriglia()
    End Sub

    ' Metodo per effettuare la chiamata all'API
    Public Async Function CallApiAsync(apiUrl As String, token As String) As Task(Of String)
        Dim responseContent As String = String.Empty

        ' Each call creates and disposes its own HttpClient.
        Using client As New Net.Http.HttpClient()
            ' Aggiungi il token al header come Bearer token
            client.DefaultRequestHeaders.Authorization = New Net.Http.Headers.AuthenticationHeaderValue("Bearer", token)

            ' Effettua la chiamata GET
            Dim response As Net.Http.HttpResponseMessage = Await client.GetAsync(apiUrl)

            ' Verifica se la risposta è OK
            If response.IsSuccessStatusCode Then
                ' Leggi il contenuto della risposta
                responseContent = Await response.Content.ReadAsStringAsync()
            Else
                ' A failed status does not throw; the caller gets this text in place of the body,
                ' e.g. a 401 yields "...: Unauthorized".
                responseContent = $"Errore durante la chiamata all'API: {response.StatusCode}"
            End If
        End Using

        Return responseContent
    End Function

End Class
