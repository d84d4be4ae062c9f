' Builds and shows the article pick list for this form from a list of Magazz records. It sets up
' the columns from the parameters and the operation type, fills one row per record with
' stock-based styling, and runs ADODB queries for open supplier orders and the last sale date. The
' number of rows then decides the outcome: with none, focus returns to Chiave; with one, the
' record is reloaded and passed to Trovato; with more, the list opens as a modal dialog.
Imports System.Data.Entity.Spatial
Imports ADODB
Imports MySql.Data.MySqlClient
Imports Welvovik.Welvovik0
Imports System.Runtime.Serialization.Formatters
Imports System.Security.Cryptography
Imports System.Resources
Imports System.Xml.Serialization
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.Common

Imports System.Data.Entity
Imports System.Data.Entity.Core

Imports System.Data.Entity.Migrations
Imports System.Linq


Partial Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

#Region "INTESTAZIONE"
    Private Sub RiempiLista(magazzs As List(Of Magazz))

        ' CM is used only for the single-match lookup. It is disposed on every exit path, and
        ' RVend is reused and closed after each query.
        Dim CM As New DBWelvovik
        Dim RVend As New Recordset
        Dim mygriglia As New frmArticoloLista
        Dim umlivello2 As Boolean = False

        ' The list form is new, so the rows and columns are cleared and rebuilt. Because the
        ' columns start from zero, "id" is column 0, which the single-match branch relies on.
        mygriglia.griglia.Rows.Clear()

        mygriglia.griglia.ColumnCount = 0
        mygriglia.griglia.Columns.Add("id", "id")
        mygriglia.griglia.Columns.Add("codice", "codice")
        mygriglia.griglia.Columns.Add("descrizione", "Descrizione")
        mygriglia.griglia.Columns.Add("prezzo1", "Prezzo 1")
        mygriglia.griglia.Columns.Add("prezzo2", "Prezzo 2")
        mygriglia.griglia.Columns.Add("prezzo3", "Prezzo 3")
        mygriglia.griglia.Columns.Add("costo", "Costo")
        mygriglia.griglia.Columns.Add("fornitore", "Fornitore")
        mygriglia.griglia.Columns.Add("um", "UM")
        mygriglia.griglia.Columns.Add("Quantità1", "Quantità 1")
        mygriglia.griglia.Columns.Add("Quantità2", "Quantità 2")
        mygriglia.griglia.Columns.Add("Quantità3", "Quantità 3")
        mygriglia.griglia.Columns.Add("documentofile", "documentofile")
        mygriglia.griglia.Columns("id").Visible = False


        If Not ParametriObj.GestionePrezzo2 Then
            mygriglia.griglia.Columns("prezzo2").Visible = False
        End If
        If Not ParametriObj.GestionePrezzo3 Then
            mygriglia.griglia.Columns("prezzo3").Visible = False
        End If

        ' Scaffale and the optional DataUltimaVendita come after the price, quantity and file
        ' columns, so they sit at the end of the grid.
        mygriglia.griglia.Columns.Add("scaffale", "Scaffale")
        mygriglia.griglia.Columns("documentofile").Visible = False

        ' Type 1 shows prices and hides cost. Any other type hides all three prices, even when the
        ' parameters enabled prezzo2 or prezzo3.
        If TipoOperazioneV_A = 1 Then
            mygriglia.griglia.Columns("costo").Visible = False
        Else
            mygriglia.griglia.Columns("prezzo1").Visible = False
            mygriglia.griglia.Columns("prezzo2").Visible = False
            mygriglia.griglia.Columns("prezzo3").Visible = False
        End If

        If Not ParametriObj.Gestioneesistenza2e3 Then
            mygriglia.griglia.Columns("Quantità2").Visible = False
            mygriglia.griglia.Columns("Quantità3").Visible = False
        End If

        If ParametriObj.ConDataUltimaVendita Then
            mygriglia.griglia.Columns.Add("DataUltimaVendita", "Dt.Ult.Vend.")
        End If

        ' Widths are applied after every column exists, including the optional date column.
        LeggilarghezzaColonne(mygriglia.griglia)
        ' id starts at -1 and is incremented before each Rows.Add, so it is always the index of
        ' the current row. After the loop it equals the count minus one; for example, 3 articles
        ' leave id = 2.
        Dim id As Integer = -1

        mygriglia.griglia.Columns("prezzo1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        mygriglia.griglia.Columns("prezzo2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        mygriglia.griglia.Columns("prezzo3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        mygriglia.griglia.Columns("costo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        mygriglia.griglia.Columns("Quantità1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        mygriglia.griglia.Columns("Quantità2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        mygriglia.griglia.Columns("Quantità3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        For Each riga In magazzs
            id += 1
            mygriglia.griglia.Rows.Add()
            ' Bold marks stock below the minimum, only when a positive minimum is set.
            If (riga.Esistenza1 < riga.scortaminima) And (riga.scortaminima > 0) Then
                 mygriglia.griglia.Rows(id).DefaultCellStyle.Font = New Font(griglia.Font.FontFamily, griglia.Font.Size, FontStyle.Bold)
            End If
            mygriglia.griglia.Item("id", id).Value = riga.Id
            mygriglia.griglia.Item("codice", id).Value = riga.Codice
            mygriglia.griglia.Item("descrizione", id).Value = riga.Descrizione
            If ParametriObj.TrattamentoIvaADebito Then

                ' Prices are shown net of VAT, with the value returned for CodiceIva used as a
                ' percentage. For example, 122 at rate 22 becomes 122 / 1.22 = 100.
                mygriglia.griglia.Item("prezzo1", id).Value = Format(riga.Prezzo1 / (CercaCodiceIva(riga.CodiceIva) / 100 + 1), SFormatoL)
                mygriglia.griglia.Item("prezzo2", id).Value = Format(riga.Prezzo2 / (CercaCodiceIva(riga.CodiceIva) / 100 + 1), SFormatoL)
                mygriglia.griglia.Item("prezzo3", id).Value = Format(riga.Prezzo3 / (CercaCodiceIva(riga.CodiceIva) / 100 + 1), SFormatoL)
            Else
                mygriglia.griglia.Item("prezzo1", id).Value = Format(riga.Prezzo1, SFormatop)
                mygriglia.griglia.Item("prezzo2", id).Value = Format(riga.Prezzo2, SFormatop)
                mygriglia.griglia.Item("prezzo3", id).Value = Format(riga.Prezzo3, SFormatop)

            End If

            If TipoOperazioneV_A = 2 Then
                ' Cost is filled only for type 2; for type 1 its column is hidden anyway.
                mygriglia.griglia.Item("costo", id).Value = Format(riga.Costo, SFormatoC)
            End If
            If ParametriObj.colonnafornitoreinlistavendita <> 0 Then
                ' When the parameter is 0, the fornitore column stays visible but empty. The
                ' null-conditional leaves it blank when there is no related cliente.
                mygriglia.griglia.Item("fornitore", id).Value = riga.cliente?.RagioneRagione2
            End If
            mygriglia.griglia.Item("um", id).Value = riga.UM1
            mygriglia.griglia.Item("scaffale", id).Value = riga.Scaffale

            mygriglia.griglia.Item("Quantità1", id).Value = Format(riga.Esistenza1, "0.###")
            ' Near-zero values replace the formatted text with 0. Quantity 1 tests the absolute
            ' value, but quantities 2 and 3 test the signed value, so any negative stock there
            ' also shows as 0.
            If Math.Abs(riga.Esistenza1.GetValueOrDefault()) < 0.00001 Then
                mygriglia.griglia.Item("Quantità1", id).Value = 0
            End If
            mygriglia.griglia.Item("Quantità2", id).Value = Format(riga.Esistenza2, "0.###")
            If riga.Esistenza2 < 0.00001 Then
                mygriglia.griglia.Item("Quantità2", id).Value = 0
            End If
            mygriglia.griglia.Item("Quantità3", id).Value = Format(riga.Esistenza3, "0.###")
            If riga.Esistenza3 < 0.00001 Then
                mygriglia.griglia.Item("Quantità3", id).Value = 0
            End If
            mygriglia.griglia.Item("documentofile", id).Value = riga.documentofile

            ' Zero stock turns the row red and resets the font to regular, which overrides the
            ' bold set for low stock.
            If riga.Esistenza1 = 0 Then
                mygriglia.griglia.Rows(id).DefaultCellStyle.ForeColor = Color.Red
                mygriglia.griglia.Rows(id).DefaultCellStyle.Font = New Font(griglia.Font.FontFamily, griglia.Font.Size, FontStyle.Regular)
            End If


            ' Promotion colours are applied after the red, so a promoted article with zero stock
            ' shows its promotion colour instead.
            Select Case Nulloto0(riga.TipoPromozione)
                Case 1
                    mygriglia.griglia.Rows(id).DefaultCellStyle.ForeColor = Color.DarkGreen
                Case 2
                    mygriglia.griglia.Rows(id).DefaultCellStyle.ForeColor = Color.Blue
                Case 3
                    mygriglia.griglia.Rows(id).DefaultCellStyle.ForeColor = Color.Purple
            End Select


            ' Only for type 2, the row is highlighted when the article has open supplier order
            ' lines that are not yet fully received.
            If ParametriObj.EvidenziaSeOrdinato And TipoOperazioneV_A = 2 Then
                'Qui il numero 1 esiste solo per gli ordini FORNITORE, non per gli ordini cliente.
                RVend.Open("select * from (ordinidett inner join ordini on ordinidett.idordine=ordini.id) where ordini.tipo=1" &
                       " and ordinidett.codice='" & Rp(riga.Codice) & "' and quantità<>ricevuto and ordinechiuso=0 ", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                ' BOF is false only when at least one record matched.
                If Not RVend.BOF Then
                    mygriglia.griglia.Rows(id).DefaultCellStyle.BackColor = Color.YellowGreen
                End If
                RVend.Close()
            End If

            If umlivello2 And ParametriObj.ConDataUltimaVendita And CdblX(clienteattivo.Text) <> 0 Then

                ' Reads the client's type-1 movements for this article, newest first by date and
                ' then idnum. Only the first record's date is shown.
                RVend.Open("select * from storico where idarticolo=" & riga.Id & " and tipomov=1" &
                                   " and codclifor=" & CdblX(clienteattivo.Text) & " order by data desc, idnum desc", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not RVend.BOF Then
                    If IsDate(RVend.Fields("data").Value) Then
                        mygriglia.griglia.Rows(id).Cells("DataUltimaVendita").Value = Format(RVend.Fields("data").Value, "d")
                    End If
                End If

                RVend.Close()

            End If

        Next

        ' An empty list means no match, so the search key gets the focus back.
        If id = -1 Then
            mygriglia.Dispose()
            CM.Dispose()
            Chiave.Focus()
            Exit Sub
        ElseIf id = 0 Then
            ' With exactly one row, the Id is read from cell (0,0) and the record is reloaded
            ' through CM instead of reusing the list item. If it is no longer found, the method
            ' exits without a message.
            Dim idArticoloScelto As Double = CdblX(mygriglia.griglia(0, 0).Value)
            Dim myarticolo = (From x In CM.Magazzs Where x.Id = idArticoloScelto).FirstOrDefault
            If myarticolo Is Nothing Then
                mygriglia.Dispose()
                CM.Dispose()
                Exit Sub
            End If
            ' The grid is disposed before Trovato runs, so nothing in Trovato can depend on it.
            mygriglia.Dispose()
            Trovato(myarticolo, False, True, "", 1)
            CM.Dispose()
            Exit Sub
        Else
            ' The list form gets a reference to this form before it is shown modally. It is
            ' disposed only after the dialog closes.
            mygriglia.myformfrmArticoloscarico = Me
            mygriglia.ShowDialog()
            mygriglia.Dispose()
            CM.Dispose()
            Exit Sub
        End If

    End Sub

#End Region


End Class
