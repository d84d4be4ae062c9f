' Provides lookup dialogs and a reorder routine. Each of the three lookups records the calling
' control in the shared ActControl before opening it. Each reads a table through the shared ADODB
' connection Conn and fills FrmListaGen's Lista grid one row per record. InserisciinDaOrdinare
' uses the Entity Framework context instead: it finds or creates a per-supplier reorder order,
' then writes the article into it as a detail line.
Imports ADODB
Imports Welvovik.Welvovik0.Api.FattureInCloud
Imports OrdercardLibrary.Cassetto

Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports Welvovik.Welvovik0
Imports System.Windows.Forms
Imports System.Data.Entity
Imports System.Data.Entity.Migrations

Partial Module Module1

    ''' <summary>
    ''' Lists every movement reason ordered by id in a two-column grid; the dialog is shown only if
    ''' the table has at least one row.
    ''' </summary>
    Sub TabellaCausaliMovimenti(Controllo As Control)
        Dim CERCA As New FrmListaGen
        ActControl = Controllo
        Dim Rec As New ADODB.Recordset
        Dim Fld As String
        Dim Tab As String
        Fld = "id"
        Tab = "causalimovimenti"
        Rec.Open("select * from " & Tab & " order by " & Fld, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        CERCA.Text = "Elenco voci"
        CERCA.Lista.ColumnCount = 2
        CERCA.Lista.RowCount = 0
        CERCA.Lista.Columns(0).HeaderText = "Codice"
        CERCA.Lista.Columns(1).HeaderText = "Descrizione"
        CERCA.Lista.Columns(0).Width = 100
        CERCA.Lista.Columns(1).Width = CERCA.Lista.Width
        CERCA.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        CERCA.Lista.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' nRow starts at -1 so that after the loop it is the last row index, and -1 means nothing
        ' was read.
        Dim nRow As Short = -1
        Do Until Rec.EOF
            nRow += 1
            CERCA.Lista.Rows.Add()
            CERCA.Lista.Item(0, nRow).Value = Rec.Fields("id").Value
            CERCA.Lista.Item(1, nRow).Value = Rec.Fields("descrizione").Value
            Rec.MoveNext()
        Loop
        Rec.Close()
        If nRow > -1 Then
            CERCA.Lista.RowCount = nRow + 1
            CERCA.ShowDialog()
        End If
        CERCA.Dispose()
    End Sub
    ''' <summary>
    ''' The control must be a TextBox, because its text is cast directly and used as the name
    ''' prefix.
    ''' </summary>
    Sub TabellaAnagrafica(controllo As Control, Optional Tipo As String = "")
        Dim cf As String = CType(controllo, TextBox).Text
        Dim CERCA As New FrmListaGen
        ActControl = controllo
        With CERCA.Lista
            .ColumnCount = 5
            .Rows.Clear()
            .Columns(0).HeaderText = "Cod."
            .Columns(1).HeaderText = "Tipo"
            .Columns(2).HeaderText = "Ragione sociale"
            .Columns(3).HeaderText = "Indirizzo"
            .Columns(4).HeaderText = "Città"
        End With
        ' A text of "0" is treated as empty, so the ragione filter becomes '%' and matches every
        ' name.
        If cf = "0" Then cf = ""
        Dim Rec As New ADODB.Recordset
        ' Records match when tipo starts with the upper-cased Tipo or is blank; with the default
        ' empty Tipo, any non-null tipo matches. Quotes in Tipo are doubled to keep the literal
        ' intact.
        Rec.Open("select * from clienti where (tipo like '" & Tipo.ToUpper.Replace("'", "''") & "%' or trim(tipo)='') and ragione like '" & Rp(cf) & "%' order by ragione ", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not Rec.BOF Then
            Dim nRow As Integer = -1
            Do Until Rec.EOF
                nRow += 1
                CERCA.Lista.Rows.Add()
                CERCA.Lista.Item(0, nRow).Value = Rec.Fields("codice").Value
                CERCA.Lista.Item(1, nRow).Value = Trim(Rec.Fields("tipo").Value)
                CERCA.Lista.Item(2, nRow).Value = Trim(Rec.Fields("ragione").Value)
                CERCA.Lista.Item(3, nRow).Value = Rec.Fields("indirizzo").Value
                CERCA.Lista.Item(4, nRow).Value = Rec.Fields("Citta").Value
                Rec.MoveNext()
            Loop
        End If
        Rec.Close()
        ' Unlike the other lookups, the dialog opens even when no record matched.
        CERCA.ShowDialog()
        CERCA.Dispose()
    End Sub
    Sub ModalitaPagamento(controllo As Control)
        ActControl = controllo
        Dim Fld As String
        Dim Tab As String
        Fld = "descrizione"
        Tab = "pagamento"
        Dim Rec As New ADODB.Recordset
        ' Non-numeric text filters descriptions by prefix; numeric text, such as a code already
        ' typed, lists every payment method instead.
        If Not IsNumeric(controllo.Text) Then
            Rec.Open("select * from " & Tab & " where " & Fld & " like '" & Rp(controllo.Text) & "%' order by codice", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Else
            Rec.Open("select * from " & Tab & "  order by codice", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        End If
        Dim CERCA As New FrmListaGen
        ' The title uses the field name, giving "Elenco descrizione".
        CERCA.Text = "Elenco " & Fld
        With CERCA.Lista
            .Rows.Clear()
            .RowCount = 0
            .ColumnCount = 2
            .Columns(0).HeaderText = "Cod."
            .Columns(1).HeaderText = "Descrizione"

            Dim nRow As Integer = -1
            Do Until Rec.EOF
                nRow += 1
                .Rows.Add()
                .Item(0, nRow).Value = Rec.Fields("codice").Value
                .Item(1, nRow).Value = Rec.Fields("descrizione").Value
                Rec.MoveNext()
            Loop
            Rec.Close()
            If nRow > -1 Then
                CERCA.ShowDialog()
                CERCA.Dispose()
            End If
        End With
    End Sub
    ''' <summary>
    ''' Returns (False, reason) when the article is refused, (True, message) once it is saved; if no
    ''' article has that Id, no Return is reached and the function yields Nothing.
    ''' </summary>
    Function InserisciinDaOrdinare(idarticolo As Integer,
                       Optional quantitaDaOrdinare As Decimal = 1) As Tuple(Of Boolean, String)
        Using ctx As New DBWelvovik
            Dim ragioneSoc As String = ""
            Dim codCli As Integer = 0
            Dim numeroOrdine As Integer = 0
            Dim modPag As Integer = 0
            Dim articolo = ctx.Magazzs.Where(Function(x) x.Id = idarticolo).FirstOrDefault
            If articolo IsNot Nothing Then
                'controllo che non sia già presente un ordine aperto con quell'articolo
                If ParametriObj.RagioneSoc.ToUpper Like "*TERZO*" Then
                    ' Only when the company name contains the pattern, an article already on any
                    ' order not marked closed is refused, naming the first such order's customer
                    ' and number.
                    Dim ordini As List(Of Ordine) = ctx.Ordines.Where(Function(x) Not x.OrdineChiuso AndAlso x.OrdineDetts.Any(Function(y) y.IdArticolo = idarticolo)).Include(Function(x) x.Cliente).ToList
                    If ordini.Count > 0 Then
                        Return Tuple.Create(False, "Articolo già presente in un ordine aperto per il cliente " & ordini(0).Cliente.RagioneRagione2 & " - Ordine n. " & ordini(0).numero)
                    End If
                End If
                ' Without the single-supplier setting, the order is keyed to the article's
                ' supplier: supplier 57 gives codCli 57 and order number -57. Otherwise, or if the
                ' supplier is missing, everything goes to order 0 with customer 0 and an empty
                ' name.
                If Not ParametriObj.daordinarefornitoreunico Then
                    Dim codFornitore As Integer? = articolo.codfornitore
                    Dim fornitore As Cliente = ctx.Clientes.Where(Function(x) x.codice = codFornitore).FirstOrDefault
                    If fornitore IsNot Nothing Then
                        ragioneSoc = fornitore.RagioneRagione2
                        codCli = articolo.codfornitore
                        numeroOrdine = -1 * articolo.codfornitore
                        modPag = fornitore.ModPag
                    End If
                End If
                ' The quantity rules run in order and the later ones win: the last receipt
                ' (Tipomov 2), else 1; then 1 for JALVEVIA; then the passed quantity for TERZO;
                ' then the stock ceiling.
                Dim Qta As Decimal = 1
                'prendo l'ultimo carico
                Dim ultimoCarico As Storico = ctx.Storicos.Where(Function(x) x.Tipomov = 2).Where(Function(x) x.IdArticolo = idarticolo).OrderByDescending(Function(x) x.data).FirstOrDefault
                If ultimoCarico IsNot Nothing Then
                    Qta = ultimoCarico.quantita
                End If
                If ParametriObj.RagioneSoc Like "JALVEVIA*" Then
                    Qta = 1
                End If
                If ParametriObj.RagioneSoc.ToUpper Like "*TERZO*" Then
                    Qta = quantitaDaOrdinare
                End If
                ' The ceiling applies only when a maximum stock is set and above current stock:
                ' maximum 20 with stock 8 gives 12, overriding all earlier rules.
                If articolo.ScortaMassima - articolo.Esistenza1 > 0 AndAlso
                       articolo.ScortaMassima <> 0 Then Qta = articolo.ScortaMassima - articolo.Esistenza1
                ' A reorder order is identified by type 1, the derived number and the customer
                ' code, so each supplier reuses one open order.
                Dim ordineRiordino As Ordine = ctx.Ordines.Where(Function(x) x.tipo = 1). _
                       Where(Function(x) x.numero = numeroOrdine).Where(Function(x) x.CodCli = codCli).FirstOrDefault
                If ordineRiordino Is Nothing Then
                    ordineRiordino = New Ordine
                End If
                ordineRiordino.tipo = 1
                ordineRiordino.numero = numeroOrdine
                ' The date is assigned from its short-date string, so it carries no time part.
                ordineRiordino.Data = Today.ToShortDateString
                ordineRiordino.CodCli = codCli
                ordineRiordino.CondPagamento = modPag
                ordineRiordino.DatiCliFor = ragioneSoc
                ' Anno takes the last two characters of the short date string, which are the year
                ' digits only when the culture's format ends with the year.
                ordineRiordino.Anno = Right(Today.ToShortDateString, 2)
                ctx.Ordines.AddOrUpdate(ordineRiordino)
                ' Saving here is required before building the detail, because a newly added order
                ' gets its id only after SaveChanges.
                ctx.SaveChanges()
                Dim data As Date = ordineRiordino.Data
                ragioneSoc = ordineRiordino.DatiCliFor
                ' The detail is matched by order id and article Codice, not IdArticolo, so a
                ' second call updates the same line instead of adding one.
                Dim ordined As OrdineDett = ctx.OrdineDetts.Where(Function(x) x.IdOrdine = ordineRiordino.id).
                    Where(Function(x) x.Codice = articolo.Codice).FirstOrDefault
                If ordined Is Nothing Then
                    ordined = New OrdineDett
                Else
                    If ParametriObj.RagioneSoc.ToUpper Like "*TERZO*" Then
                        ' For the pattern company, an existing line accumulates: 3 already ordered
                        ' plus 2 passed gives 5, replacing even the stock-ceiling value.
                        Qta = ordined.Quantità + quantitaDaOrdinare
                    End If
                End If
                ordined.IdOrdine = ordineRiordino.id
                ordined.IdArticolo = articolo.Id
                ordined.Codice = articolo.Codice
                ordined.Descrizione = articolo.Descrizione
                ordined.UM = articolo.UM1
                ordined.Quantità = Qta
                ' Every save overwrites price, discounts, VAT code and the received quantity, so
                ' earlier edits to the line are lost.
                ordined.Prezzo_Unitario = articolo.Costo
                ordined.Sconto1 = 0
                ordined.Sconto2 = 0
                ordined.Sconto3 = 0
                ordined.Sconto4 = 0
                ordined.Aliquota = articolo.CodiceIva
                ordined.Ricevuto = 0
                ctx.OrdineDetts.AddOrUpdate(ordined)
                ctx.SaveChanges()
                ' The message shows the derived order number, which is negative for per-supplier
                ' orders.
                Return Tuple.Create(True, "Articolo inserito nell'ordine n. " & numeroOrdine & " del fornitore " & Trim(ragioneSoc) & " - Quantità: " & Qta)
            End If
        End Using
    End Function
End Module
