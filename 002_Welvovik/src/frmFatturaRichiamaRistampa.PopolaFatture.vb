' Partial form code that turns invoice header rows into electronic-invoice objects and totals a
' single invoice header. PopolaFatturasObjext builds a SQL filter from the form's client, letter,
' document number and date fields. Unless the sender is "massiva", it also limits the query to the
' grid's selected rows. It then hands each matching idnumber to
' FatturaElettronicaUtility.CreaFatturaObj. CalcolaTotaleFattura reads the header row it is given
' and adds up its amount columns. Both methods query through the shared connection Conn.
Imports System.Runtime.InteropServices.Marshal

Imports ADODB
Imports System.Drawing.Printing
Imports FatturaElettronica

Imports FatturaElettronicaXML
Imports Elsavel.testoCR
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar


Imports Welvovik.Welvovik0

Imports System.Net.Mime.MediaTypeNames
Imports Welvovik.FatturaElettronicaLocal
Imports iText.Layout.Element
Imports Welvovik.FatturaElettronicaLocal.FatturaElettronicaUtility
Imports Elsavel
Imports Microsoft.Office.Interop.Outlook
Imports System.Security.Cryptography.Xml

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns the invoices sorted by letter, numeric document number and date. Any sender other
    ''' than "massiva" restricts the result to the rows selected in the grid.
    ''' </summary>
    Private Function PopolaFatturasObjext(mySender As String) As List(Of FatturaElettronicaXML.Fattura)
        ' VARIABILI SPECIFICHE
        Dim Fatturas As New List(Of FatturaElettronicaXML.Fattura)
        Dim fatturaElettronicaMia As New FatturaElettronicaXML.FatturaElettronicaMia
        Dim fatturaElettronicaUtility As New Welvovik.FatturaElettronicaLocal.FatturaElettronicaUtility


        ' VARIABILI GENERICHE
        Dim trattamentoivaaddebito As Boolean = False
        trattamentoivaaddebito = (Parametri.Fields("Trattamentoivaadebito").Value = 0)
        Dim controvalore As String = "0.#00000"
        Dim tabellaHeader As String = "fatturedati"
        Dim tabellaBody As String = "fatturearticoli"
        Dim tabellaFooter As String = "pagamento"
        Dim dalladatalavorazione As String
        Dim alladatalavorazione As String
        Dim datalavorazionefine As String
        Dim stringa As String = ""

        ' RECORSET GENERICI
        Dim rsintestazione As Recordset = New Recordset
        Dim rsRighe As Recordset = New Recordset
        Dim rsFoot As Recordset = New Recordset
        Dim rsListino As Recordset = New Recordset
        Dim rsUtilityFatture As Recordset = New Recordset

        Using C As New Welvovik.Welvovik0.DBWelvovik

            '1_TROVA FATTURE

            Dim trac As New Welvovik.FatturaElettronicaLocal.TracciaFE
            trac = DeserializeXMLtoObject(Of Welvovik.FatturaElettronicaLocal.TracciaFE)(ParametriObj.traccia_fe)
            ' Date text that does not parse is rewritten through pdata, and the result is written
            ' back into the text box. If the text still fails IsDate below, that bound is left out
            ' of the query.
            If IsDate(Me.dalladata.Text) = False Then
                Me.dalladata.Text = pdata(Me.dalladata.Text)
            End If
            If IsDate(Me.alladata.Text) = False Then
                Me.alladata.Text = pdata(Me.alladata.Text)
            End If
            dalladatalavorazione = Me.dalladata.Text
            alladatalavorazione = Me.alladata.Text

            datalavorazionefine = DateAndTime.Today.ToShortDateString

            If IsDate(alladatalavorazione) Then datalavorazionefine = Format(CDate(alladatalavorazione), "d")

            stringa = ""

            stringa = "Select * from " & tabellaHeader & ""
            stringa = stringa & " where 1=1 "
            ' A client filter applies only when the client field converts to a number above zero.
            If CdblX(Me.idcliente.Text) > 0 Then
                stringa = stringa + " and codcliente = " & Val(Me.idcliente.Text)
            End If
            If Me.lettera.Text <> "" Then
                ' Matches the letter with or without a leading slash, so "A" finds both "A" and
                ' "/A". Single quotes are doubled so the SQL literal stays well formed.
                stringa = stringa + " and (lettera = '" & Me.lettera.Text.Replace("'", "''") & "' or lettera = '/" & Me.lettera.Text.Replace("'", "''") & "')"
            End If
            stringa = stringa & " and tipodocumento in  ('IMMEDIATA','DIFFERITA') "
            stringa = stringa & " and tipomovimento=0"
            If Me.numdoc.Text <> "" Then
                stringa = stringa + " and numdoc='" & Me.numdoc.Text.Replace("'", "''") & "'"
            End If

            If IsDate(dalladatalavorazione) Then
                ' The date text goes to MySQL str_to_date as day/month/year, so the field must
                ' hold that order.
                stringa = stringa & " and datadoc >= str_to_date('" & dalladatalavorazione & "','%d/%m/%Y') "
            End If
            If IsDate(alladatalavorazione) Then
                stringa = stringa & " and datadoc <= str_to_date('" & alladatalavorazione & "','%d/%m/%Y') "
            End If

            Dim utilityFatture As FatturaElettronicaLocal.FatturaElettronicaUtility
            If mySender <> "massiva" Then
                ' The clause starts from false so each selected id can be appended with "or". For
                ' example, ids 12 and 15 give "(false or idnumber=12 or idnumber=15 )". With no
                ' rows selected it stays "(false )" and no invoices are returned.
                stringa = stringa & " and (false"
                ' altrimenti se non ci sono vertitura annulla..
                For FF = 0 To Me.griglia.SelectedRows.Count - 1
                    stringa = stringa & " or idnumber=" & CdblX(Me.griglia.SelectedRows(FF).Cells("idnumber").Value)
                Next
                stringa = stringa & " )"
            End If

            ' Casting numdoc to unsigned sorts document numbers numerically, so "9" comes before
            ' "10".
            stringa = stringa & " order by   lettera,cast(numdoc as unsigned),datadoc"

            ' A static cursor makes RecordCount available, and that count sets the progress bar
            ' maximum.
            rsUtilityFatture.Open(stringa, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = rsUtilityFatture.RecordCount

            utilityFatture = New FatturaElettronicaLocal.FatturaElettronicaUtility
            While Not rsUtilityFatture.EOF

                ' *******************************************************************************************
                Dim fattura = utilityFatture.CreaFatturaObj(rsUtilityFatture.Fields("idnumber").Value)
                Fatturas.Add(fattura)

                ' recupera il prossimo elemento
                rsUtilityFatture.MoveNext()

            End While
            rsUtilityFatture.Close()

        End Using

        Return Fatturas
    End Function

    ''' <summary>
    ''' Expects a recordset positioned on a fatturedati row. The result is the sum of imponibile1..4
    ''' and iva1..4, with nulls counted as 0. For example, imponibile1=100 and iva1=22 with the rest
    ''' null gives 122.
    ''' </summary>
    Private Function CalcolaTotaleFattura(fatturedati As Recordset) As Decimal
        Dim rstestorighe As Recordset
        rstestorighe = New Recordset
        ' Reads the invoice's article rows, which are linked through numrecdati to the header's
        ' idnumber.
        rstestorighe.Open("select * from fatturearticoli where numrecdati=" & fatturedati.Fields("idnumber").Value & " ORDER BY idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim reso As Integer = 0
        Dim segno As Integer = 1
        While Not rstestorighe.EOF
            ' A single line with a negative quantity is enough to set the return marker.
            If rstestorighe.Fields("quantità").Value < 0 Then
                reso = -1
            End If
            rstestorighe.MoveNext()
        End While
        rstestorighe.Close()
        If reso = -1 Then segno = -1
        Dim totfatt As Decimal = 0
        For FF = 1 To 4
            totfatt += Nulloto0(fatturedati.Fields("imponibile" & FF).Value)
            totfatt += Nulloto0(fatturedati.Fields("iva" & FF).Value)
        Next
        Return totfatt
    End Function

End Class
