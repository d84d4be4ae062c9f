' Groups stock, barcode, export, document and startup routines used across the program. Most
' methods open their own DBWelvovik Entity Framework context, while the barcode, invoice-number
' and stock-movement routines also send SQL through the shared ADODB connection Conn, so both
' paths read and write the same tables. CalcoloGiacenzaRealeImpegnata sends the lines of open
' orders through TrasformaInComposti, which breaks composite articles into their components,
' before summing the committed quantity per code. The startup checks read and update the shared
' ParametriObj settings row and set global flags such as FlagDemo and FatturaElettronicaAbilitata.
' The Excel and PDF routines write a grid or an invoice to a file.
Imports System.IO
Imports System.Data.Entity
Imports System.Data.Entity.Migrations
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports ADODB
Imports iText.Kernel.Font
Imports iText.Kernel.Pdf
Imports iText.Layout
Imports iText.Layout.Element
Imports iText.Layout.Properties

''' <summary>
''' Stock, document and startup helpers; most methods open their own DBWelvovik context.
''' </summary>
Public Class ClassiVarie
    ''' <summary>
    ''' Values set by the three-argument constructor: an operation type string, a till number and a
    ''' sub-till number. With the parameterless constructor they stay Nothing, 0 and 0.
    ''' </summary>
    Property _TipoOperazioneV_A As String
    Property _CassaN As Integer
    Property _SottoCassaN As Integer

    Public Sub New()
    End Sub

    Public Sub New(MyTipoOperazioneV_A As String, MyCassaN As Integer, MySottoCassaN As Integer)

        Me._TipoOperazioneV_A = MyTipoOperazioneV_A
        Me._CassaN = MyCassaN
        Me._SottoCassaN = MySottoCassaN

    End Sub

    ''' <summary>
    ''' Makes each main barcode in magazz belong to one article only, mirrors it in articolibarre as
    ''' that article's principal code, removes articolibarre rows where another article holds the
    ''' same code, and then adds a unique index on articolibarre.codicebarre. The first row in scan
    ''' order keeps a shared code.
    ''' </summary>
    Public Sub AdeguaBarcode()
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim rs2 As ADODB.Recordset = New ADODB.Recordset
        Using DB As New Welvovik0.DBWelvovik
            ' Ids of articolibarre rows to delete. They are collected during the scan and deleted
            ' only after the magazz recordset is closed.
            Dim LIdDelete As New List(Of Integer)
            ' Trimmed codes already claimed by an earlier magazz row. The comparison ignores case,
            ' so "abc" and "ABC" count as the same code.
            Dim LCodiciVisti As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            rs.Open("select * from magazz", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                ' The static snapshot still shows a code that an earlier row has already cleared
                ' from this one, so a code seen before is treated as blank.
                Dim CodiceRiga As String = rs("codicebarre").Value.ToString
                ' Example: rows id 5 and id 9 both read "ABC". Row 5 claims it and clears it from
                ' row 9. At row 9 the snapshot still shows "ABC", but the set already has it, so
                ' CodiceRiga becomes "" and the principal-code block is skipped.
                If LCodiciVisti.Contains(Trim(CodiceRiga)) Then CodiceRiga = ""
                If Trim(CodiceRiga) <> "" Then
                    LCodiciVisti.Add(Trim(CodiceRiga))
                    ' Clears this code from every other magazz row, so it stays only on the
                    ' article that claimed it first.
                    Conn.Execute("update magazz set codicebarre='' where codicebarre='" & Rp(rs("codicebarre").Value) & "' and id<>" & rs("id").Value)
                    ' Looks for an articolibarre row that already links this article to this code.
                    rs2.Open("select * from articolibarre where idarticolo=" & rs("id").Value & " and codicebarre='" & Rp(rs("codicebarre").Value) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    ' On a static recordset with no rows, BOF is True, so this branch runs when
                    ' the link does not exist yet.
                    If rs2.BOF Then
                        ' Removes the code from any article in articolibarre before inserting it,
                        ' so the new row will be its only holder.
                        Conn.Execute("delete from articolibarre where codicebarre='" & Rp(rs("codicebarre").Value) & "'")
                        ' Inserts through the still-open, empty rs2, which is opened with
                        ' optimistic locking so that AddNew and Update are allowed.
                        rs2.AddNew()
                        rs2("idarticolo").Value = rs("ID").Value
                        rs2("codicebarre").Value = rs("codicebarre").Value
                        rs2("principale").Value = True
                        rs2.Update()
                    Else
                        ' The link already exists, so it is only flagged as principal.
                        Conn.Execute("update articolibarre set principale=true where id=" & rs2("id").Value)
                    End If
                    rs2.Close()
                End If
                ' Runs for every row, blank codes included. It finds an articolibarre row where
                ' another article holds the same code. When CodiceRiga was blanked above, it looks
                ' for empty codes instead.
                rs2.Open("Select * from articolibarre where idarticolo<>" & rs("id").Value & " and codicebarre='" & Rp(CodiceRiga) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not rs2.EOF Then
                    ' Only the first matching row is queued. Any further matches for the same code
                    ' are left to the Entity Framework pass below.
                    LIdDelete.Add(rs2("id").Value)
                End If
                rs2.Close()
                rs.MoveNext()
            Loop
            rs.Close()

            ' Deletes the queued rows now that the scan is over.
            For Each Idelete As Integer In LIdDelete
                Conn.Execute("delete from articolibarre where id=" & Idelete)
            Next

            ' Fresh Entity Framework query made after all ADODB changes. It keeps only codes
            ' present on more than one articolibarre row, then flattens them, sorted by code and
            ' then by IdArticolo from highest to lowest.
            Dim Giaclist As List(Of Welvovik0.ArticoloBarre) =
                (
                From X In DB.ArticoloBarres
                Group By X.CodiceBarre Into g = Group
                Where g.Count > 1
                Select g
                ).SelectMany(Function(g) g).OrderBy(Function(x) x.CodiceBarre).ThenByDescending(Function(x) x.IdArticolo).ToList()

            ' Within each code the first item, which has the highest IdArticolo, is kept and the
            ' rest are removed. Example: code X on articles 3, 7 and 12 keeps the row of 12 and
            ' removes the rows of 7 and 3.
            Dim codicePrecedente As String = ""
            For Each item In Giaclist
                If codicePrecedente = item.CodiceBarre Then
                    DB.ArticoloBarres.Remove(item)
                Else
                    codicePrecedente = item.CodiceBarre
                End If
            Next
            ' The removals must be saved before the index is created, because a unique index
            ' cannot be built while duplicates remain.
            DB.SaveChanges()
        End Using
        Try
            ' MySQL syntax with backticks. If the index already exists or duplicates remain, the
            ' error is shown in a message box and the method ends normally.
            Conn.Execute("ALTER TABLE `articolibarre` ADD UNIQUE INDEX `codicebarre000` (`codicebarre` ASC)")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Elenco degli articoli il cui codice a barre è anche su un altro articolo; il doppio clic
    ''' apre la scheda (Servizio > Ricerca anomalie bar-code, Inventario > Verifica multi-barcode doppi).
    ''' </summary>
    Public Sub ElencoCodiciBarreDoppi()
        Dim ff As New FrmElenco
        ff.Text = "Codici a barre doppi"
        Dim rs As New ADODB.Recordset
        ' The subquery picks non-empty codes that appear on more than one magazz row. Sorting by
        ' code puts the articles that share a code next to each other.
        rs.Open("select magazz.id,magazz.codice,magazz.codicebarre,magazz.descrizione from magazz where codicebarre in (select codicebarre from magazz where codicebarre<>'' group by codicebarre having count(*)>1) order by codicebarre,codice", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ff.Flag = "anagraficaarticolo"
        ff.griglia.Columns.Add("id", "Id")
        ff.griglia.Columns.Add("codice", "Codice")
        ff.griglia.Columns.Add("codicebarre", "Codice barre")
        ff.griglia.Columns.Add("descrizione", "Descrizione")
        ' The id column is kept, hidden, so each grid row still carries its article id.
        ff.griglia.Columns("id").Visible = False
        Do Until rs.EOF
            ff.griglia.Rows.Add(rs.Fields("id").Value, rs.Fields("codice").Value, rs.Fields("codicebarre").Value, rs.Fields("descrizione").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        ' Modal. The form is disposed only after the user closes it.
        ff.ShowDialog()
        ff.Dispose()
    End Sub
    ''' <summary>
    ''' Builds a small modal dialog with a masked text box. It returns the typed text when OK is
    ''' pressed, or Enter through AcceptButton, and Nothing when the dialog is closed any other way.
    ''' </summary>
    Public Function InputBoxPassword(prompt As String, Optional title As String = "Password") As String
        Dim form As New Form() With {
            .Width = 300, ' Larghezza del box di input
            .Height = 150, ' Altezza del box di input
            .Text = title,
            .FormBorderStyle = FormBorderStyle.FixedDialog,
            .StartPosition = FormStartPosition.CenterScreen,
            .MinimizeBox = False,
            .MaximizeBox = False
        }

        Dim lbl As New Label() With {
            .Left = 10,
            .Top = 10, ' Posizione in alto
            .Width = 260, ' Larghezza del testo
            .Text = prompt
        }

        Dim txt As New TextBox() With {
            .Left = 10,
            .Top = 40, ' Posizione sotto la label
            .Width = 260, ' Larghezza della casella di testo
            .UseSystemPasswordChar = True ' Maschera il testo
        }

        Dim btn As New Button() With {
            .Text = "OK",
            .Left = 110,
            .Top = 75, ' Posizione centrale in basso
            .DialogResult = DialogResult.OK
        }

        form.Controls.AddRange({lbl, txt, btn})
        form.AcceptButton = btn

        If form.ShowDialog() = DialogResult.OK Then
            Return txt.Text
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns articles whose stock is below their minimum for the chosen warehouse. 0 compares the
    ''' sum of the three stocks with scortaminima, and 1, 2 and 3 compare a single warehouse with
    ''' its own minimum. Any other value applies no filter and returns every article.
    ''' </summary>
    Public Function SottoScorta(MagazzinoN As Integer) As List(Of Welvovik0.Magazz)
        Dim DB As New Welvovik0.DBWelvovik
        Dim ListArticoli As IQueryable(Of Welvovik0.Magazz) = DB.Magazzs
        Select Case MagazzinoN
            Case 0
                ' Articles with a minimum of zero are excluded. Rounding to 4 decimals keeps tiny
                ' float leftovers from counting as shortage: Esistenza1 2.99999 against a minimum
                ' of 3 rounds to 3.0000, which is not lower.
                ListArticoli = From x In ListArticoli Where x.scortaminima <> 0 And Math.Round(CDbl(x.Esistenza1 + x.Esistenza2 + x.Esistenza3), 4) < x.scortaminima
            Case 1
                ListArticoli = From x In ListArticoli Where x.scortaminima1 <> 0 And Math.Round(CDbl(x.Esistenza1), 4) < Math.Round(x.scortaminima1, 4)
            Case 2
                ListArticoli = From x In ListArticoli Where x.scortaminima2 <> 0 And Math.Round(CDbl(x.Esistenza2), 4) < Math.Round(x.scortaminima2, 4)
            Case 3
                ListArticoli = From x In ListArticoli Where x.scortaminima3 <> 0 And Math.Round(CDbl(x.Esistenza3), 4) < Math.Round(x.scortaminima3, 4)
        End Select

        ' The query is only built here. It runs against the database at ToList, with the VAT code
        ' loaded and rows sorted by description.
        ListArticoli = ListArticoli.Include(Function(x) x.CodiceIva0).OrderBy(Function(x) x.Descrizione)
        Return ListArticoli.ToList()
    End Function


    ''' <summary>
    ''' Flat row for the stock-versus-committed report. The two read-only properties use warehouse 1
    ''' only.
    ''' </summary>
    Public Class GiacenzeRealeImpegnata
        Public Property ID As Integer
        Public Property Codice As String
        Public Property Descrizione As String
        Public Property UM1 As String
        Public Property Categoria As String
        Public Property Esistenza1 As Decimal
        Public Property Esistenza2 As Decimal
        Public Property Esistenza3 As Decimal
        Public Property ScortaMinima1 As Decimal
        Public Property ScortaMinima2 As Decimal
        Public Property ScortaMinima3 As Decimal
        Public Property LeadTime As Decimal
        Public Property Impegnato As Decimal

        ' Proprietà calcolate direttamente
        Public ReadOnly Property Disponibilità As Decimal
            Get
                ' Stock of warehouse 1 minus the quantity committed on open orders. It can be
                ' negative.
                Return Esistenza1 - Impegnato
            End Get
        End Property

        Public ReadOnly Property ScortaDaIntegrare As Decimal
            Get
                ' Example: ScortaMinima1 10, Esistenza1 6, Impegnato 3 gives diff = 10 - 3 = 7. A
                ' negative diff returns 0, so the value is never below zero.
                Dim diff As Decimal = (ScortaMinima1 - (Esistenza1 - Impegnato))
                Return IIf(diff > 0, diff, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Lists every article with the quantity committed on open orders of type 1. Composite articles
    ''' are first broken into their components, so the commitment falls on the component codes.
    ''' </summary>
    Public Function CalcoloGiacenzaRealeImpegnata() As List(Of GiacenzeRealeImpegnata)
        Dim DB As New Welvovik0.DBWelvovik
        Dim l = (From o In DB.Ordines Where o.OrdineChiuso = False And o.tipo = 1 Select o).SelectMany(Function(o) o.OrdineDetts)
        ' The order lines are copied before TrasformaInComposti works on them, so the expansion
        ' runs on detached objects rather than on the context's tracked entities.
        Dim Lfull As List(Of Welvovik0.Vendita) = Funzioni.CreateDeepCopy(Of List(Of Welvovik0.Vendita))(l.ToList)
        Lfull = TrasformaInComposti(Lfull)
        ' One (code, total quantity) pair per code after expansion.
        Dim g As List(Of Tuple(Of String, Decimal)) = Lfull.GroupBy(Function(d) (d.Codice)).Select(Function(grp) Tuple.Create(grp.Key, grp.Sum(Function(d) d.Quantità))).ToList
        Dim Lm As IQueryable(Of Welvovik0.Magazz) = DB.Magazzs
        Lm = Lm.Include(Function(x) x.CodiceIva0).OrderBy(Function(x) x.Descrizione)
        Dim listaMagazz As List(Of Welvovik0.Magazz) = Lm.ToList()
        Dim LRet As New List(Of GiacenzeRealeImpegnata)
        For Each Mag In listaMagazz
            Dim ImpegZ As Decimal = 0D
            ' Matched by code string. Articles with no open order keep Impegnato at 0.
            Dim q = g.Where(Function(x) x.Item1 = Mag.Codice).FirstOrDefault()
            If q IsNot Nothing Then ImpegZ = q.Item2
            Dim gr As New GiacenzeRealeImpegnata
            ' The row's values come from the article through Funzioni.CreateDeepCopy. The instance
            ' created on the previous line is replaced by this result.
            gr = Funzioni.CreateDeepCopy(Of GiacenzeRealeImpegnata)(Mag)
            gr.Impegnato = ImpegZ
            LRet.Add(gr)
        Next

        Return LRet
    End Function

    ''' <summary>
    ''' Writes a DataGridView to an Excel workbook through Office interop. Headers go to row 1 and
    ''' grid row r goes to sheet row r + 2, both with 1-based columns. The workbook is saved as
    ''' temp.xlsx in the program folder and then copied to NomeFile.
    ''' </summary>
    Public Sub EsportaExcel(dgv As DataGridView, NomeFile As String)
        Dim oXL As Excel.Application = New Excel.Application()
        Dim oWB As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet = Nothing
        Try
        oXL.Visible = False
        oWB = oXL.Workbooks.Add
        oSheet = oWB.Sheets(1)
        For c As Integer = 0 To dgv.Columns.Count - 1
            oSheet.Cells(1, c + 1) = dgv.Columns(c).HeaderText
        Next
        For r As Integer = 0 To dgv.Rows.Count - 1
            For c As Integer = 0 To dgv.Columns.Count - 1
                oSheet.Cells(r + 2, c + 1) = dgv.Rows(r).Cells(c).Value
            Next
        Next
        ' Removes any earlier temp file, so SaveAs does not run into an existing file.
        If IO.File.Exists(My.Application.Info.DirectoryPath & "\temp.xlsx") Then IO.File.Delete(My.Application.Info.DirectoryPath & "\temp.xlsx")
        oWB.SaveAs(My.Application.Info.DirectoryPath & "\temp.xlsx")
        FileCopy(My.Application.Info.DirectoryPath & "\temp.xlsx", NomeFile)

        Finally
        ' The workbook is closed without saving again, since it was already saved. The Nothing
        ' check covers a failure before Workbooks.Add.
        If oWB IsNot Nothing Then oWB.Close(False)
        oXL.Quit()

        ' Rilascia le risorse COM esplicitamente
        ReleaseObject(oSheet)
        ' Released in the order sheet, workbook, then application, after Quit.
        ReleaseObject(oWB)
        ReleaseObject(oXL)
        End Try
    End Sub
    ''' <summary>
    ''' Releases one COM reference. Any exception, such as one from a Nothing argument, is
    ''' swallowed, so cleanup of the other objects goes on.
    ''' </summary>
    Private Sub ReleaseObject(ByVal obj As Object)
        Try
            Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            ' obj is passed ByVal, so this clears only the local parameter. The caller's variable
            ' keeps its reference.
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Forces a garbage collection after each release, whether or not the release
            ' succeeded.
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Breaks sale lines into their components over three passes, so components nested up to three
    ''' levels deep are reached. Lines without components are carried over as copies. The caller's
    ''' list is only read.
    ''' </summary>
    Function TrasformaInComposti(venditas As List(Of Welvovik0.Vendita)) As List(Of Welvovik0.Vendita)
        Dim DB As Welvovik0.DBWelvovik = New Welvovik0.DBWelvovik
        Dim newvenditas As New List(Of Welvovik0.Vendita)
        Dim vendita As New Welvovik0.Vendita
        ' Example: A ×2 made of B ×3 and C ×1, and B made of D ×2. Pass 1 gives B 6 and C 2, pass
        ' 2 gives D 12 and C 2, and pass 3 leaves them unchanged.
        For Li As Integer = 1 To 3
            newvenditas = New List(Of Welvovik0.Vendita)
            For Each articolo_componente In venditas
                Dim lcomposti As IQueryable(Of Welvovik0.Composto) = DB.Compostos.Include(Function(x) x.MagazzBase)
                lcomposti = From x In lcomposti Where x.MagazzBase.Codice = articolo_componente.Codice
                lcomposti = lcomposti.Include(Function(x) x.Magazz).Include(Function(x) x.Magazz.CodiceIva0)
                ' Components of this article, limited to those with a linked article and a
                ' non-empty code. Only the first four by ID are used.
                Dim lcomposti2 As List(Of Welvovik0.Composto) = (
                From x In lcomposti
                Where x.Magazz IsNot Nothing _
                And x.Magazz.Codice <> ""
                Order By x.ID
                Take 4).ToList()

                Dim qquanti As Single = articolo_componente.Quantità
                If lcomposti2.Count = 0 Then
                    vendita = New Welvovik0.Vendita
                    ' A line without components is copied unchanged into the output of this pass.
                    vendita = Funzioni.CreateDeepCopy(Of Welvovik0.Vendita)(articolo_componente)
                    newvenditas.Add(vendita)
                Else
                    For Each elemento_composto In lcomposti2
                        If elemento_composto.Magazz IsNot Nothing Then
                            vendita = New Welvovik0.Vendita
                            ' Component quantity is the parent line's quantity times the quantity
                            ' per unit in the recipe.
                            vendita.Quantità = qquanti * elemento_composto.Quantità
                            vendita.IdArticolo = elemento_composto.IdParte
                            vendita.Codice = elemento_composto.Magazz.Codice
                            vendita.Descrizione = elemento_composto.Magazz.Descrizione
                            vendita.UM = elemento_composto.Magazz.UM1
                            Dim localcostoivato As Decimal = elemento_composto.Magazz.CostoIvato
                            ' With TrattamentoIvaADebito the plain cost is used as the unit price.
                            ' Otherwise the cost including VAT is used.
                            If ParametriObj.TrattamentoIvaADebito Then
                                localcostoivato = elemento_composto.Magazz.Costo
                            End If
                            vendita.Prezzo_Unitario = localcostoivato
                            vendita.Aliquota = elemento_composto.Magazz.CodiceIva
                            newvenditas.Add(vendita)
                        End If
                    Next
                End If
            Next
            ' The output of this pass becomes the input of the next. An empty input list gives an
            ' empty result.
            venditas = newvenditas
        Next
        Return newvenditas
    End Function

    ''' <summary>
    ''' Merges lines that share Codice, Taglia and Prezzo_Unitario, summing Quantità, Quantità2 and
    ''' Colli. The first line of each group is the caller's own object, so its quantities change in
    ''' place. Example: two lines of code X at 5.00 with quantities 2 and 3 become one line with
    ''' quantity 5.
    ''' </summary>
    Public Function RaggruppaArticoli(venditas As List(Of Welvovik0.Vendita)) As List(Of Welvovik0.Vendita)
        Dim DB As New Welvovik0.DBWelvovik
        Dim NuoveVendite As New List(Of Welvovik0.Vendita)
        For Each vendita In venditas
            Dim V2 As Welvovik0.Vendita = NuoveVendite.Where(Function(x) x.Codice = vendita.Codice And x.Taglia = vendita.Taglia And x.Prezzo_Unitario = vendita.Prezzo_Unitario).FirstOrDefault()
            If V2 IsNot Nothing Then
                V2.Quantità += vendita.Quantità
                V2.Quantità2 += vendita.Quantità2
                V2.Colli += vendita.Colli
            Else
                NuoveVendite.Add(vendita)
            End If
        Next
        Return NuoveVendite
    End Function

    ''' <summary>
    ''' For each sale line, updates the stock of warehouse MagazzinoN by quantity × Segno and,
    ''' unless ScaricoSenzaStorico is set, adds a Storico history row. Lines whose article is
    ''' flagged nongestirestorico are skipped entirely.
    ''' </summary>
    Public Sub ScaricaMagazzEStorico(ByVal venditaListas As List(Of Welvovik0.Vendita), ByVal CodMovimento As Integer, ByVal MagazzinoN As Integer, ByVal Segno As Integer, ByVal Data As Date, Optional Operatore As String = "", Optional ScaricoSenzaStorico As Boolean = False, Optional Ora As String = "", Optional DataDoc As Date = Nothing, Optional ScontoL As Decimal = 0D, Optional TotaleEuro As Decimal = 0D, Optional NumeroDoc As String = "", Optional TipoDocumento As String = "", Optional FidalityCarta As String = "", Optional IdNumberFattura As Integer = 0, Optional IdAnagrafica As Integer = 0, Optional NOperazione As Integer = 0, Optional CodAgente As Integer = 0, Optional Tasto As String = "", Optional Vettore As String = "", Optional NumeroSpedizione As String = "", Optional Note As String = "")
        '@CodMovimento mi serve per scrivere sullo storico la tipolgia di movimento a seconda se è vendita, reso, ecc
        '@MagazzinoN è 1,2,3 a seconda del magazzino 1
        '@Segno è -1 se scarica, o 1 se mi carica
        'Data è la data in cui viene fatta la modifica
        If MagazzinoN = 0 Then
            Exit Sub
        End If
        Dim DB As New Welvovik0.DBWelvovik
        If IsDate(Data) = False Then
            Data = Today
        End If
        Dim tipomovimento As String = ""
        Dim lascialista As Boolean
        Dim RichiestaCarico As Boolean
        ' Loads the movement reason for CodMovimento. If it is missing, the fields read from it
        ' keep their defaults.
        Dim causalemovimento As Welvovik0.CausaleMovimento = DB.CausaleMovimentos.Where(Function(x) x.Id = CodMovimento).FirstOrDefault()
        If causalemovimento IsNot Nothing Then
            tipomovimento = causalemovimento.tipomovimento
            lascialista = causalemovimento.lascialista
            RichiestaCarico = causalemovimento.RichiestaCarico
        End If
        For Each vend In venditaListas
            Dim ultimonumerostorico As String = ""
            Dim IdArticolo As Long = CdblX(vend.IdArticolo)
            Dim Magazz As Welvovik0.Magazz = DB.Magazzs.Where(Function(x) x.Id = IdArticolo).FirstOrDefault()
            Dim costoumag = 0D
            ' Proceeds when the article is not found or does not exclude history. The AndAlso
            ' keeps nongestirestorico from being read on Nothing.
            If Magazz Is Nothing Or (Magazz IsNot Nothing AndAlso Magazz.nongestirestorico = 0) Then
                Dim costouStorico As Decimal = 0D
                Dim Esistenza As Single = 0.0
                ' The FIFO cost is computed only when the article exists and CostoMedioStorico is
                ' on. It is used further down as the history cost.
                If Magazz IsNot Nothing And ParametriObj.CostoMedioStorico Then
                    costouStorico = CostoFifo(vend.IdArticolo, vend.Quantità, "")
                End If
                ' The stock updates depend on the Magazz attached to the sale line, not on the
                ' article loaded above, so a line without it moves no stock.
                If vend.Magazz IsNot Nothing Then
                    ultimonumerostorico = NullotoVuoto(vend.Magazz.Categoria)
                    costoumag = vend.Magazz.Costo
                    '---------------------------------------AGGIORNAMENTO GIACENZA
                    Conn.Execute("update magazz set esistenza" & MagazzinoN & " = esistenza" & MagazzinoN & " + " & RValuta(CdblX(vend.Quantità) * Segno) & " where id=" & IdArticolo)

                    'qui aggiorno le giacenze nella tabella magazztaglie
                    If vend.Taglia.ToString <> "" Then
                        ' The size-level stock in magazztaglie moves by the same signed quantity,
                        ' for this article and size only.
                        Conn.Execute("update magazztaglie set quantita = quantita + " & RValuta(vend.Quantità * Segno) & " where taglia='" & Rp(vend.Taglia) & "' and idarticolo=" & IdArticolo)
                    End If
                End If
                Dim ScontoTotFattura As Double

                ScontoTotFattura = 0
                If ScontoL + TotaleEuro > 0 Then
                    ' Invoice-level discount as a fraction of the gross total. Example: ScontoL
                    ' 10, TotaleEuro 90 gives 0.1, so a discounted price of 20 becomes 18 below.
                    ' When the sum is 0 or less, the fraction stays 0.
                    ScontoTotFattura = ScontoL / (ScontoL + TotaleEuro)
                End If

                Dim prezzou As Decimal = vend.PrezzoScontato
                Dim prezzoscontato As Single = prezzou * (1 - ScontoTotFattura)

                If ScaricoSenzaStorico = False Then
                    Dim storico As New Welvovik0.Storico
                    storico.IdArticolo = vend.IdArticolo
                    storico.codice = vend.Codice
                    storico.descrizione = vend.Descrizione
                    storico.magazzino = MagazzinoN
                    storico.segno = Segno
                    If vend.Magazz IsNot Nothing AndAlso vend.Magazz.Codice <> "" Then
                        '***************************************Stock
                        '' - passo le esistenze totali e non quella del magazzino puntuale in modo da bypassare il caso in cui ho una causale senza giacenza e sullo storico devo fare lo stock
                        storico.stock = vend.Magazz.EsistenzaTotale
                    End If
                    storico.operatore = Operatore
                    storico.cassanstorico = Module1.Cassan
                    storico.nomeutente = nomeutente
                    Dim codiceivacarico As Integer = 0
                    If vend.Magazz IsNot Nothing AndAlso vend.Magazz.Codice <> "" Then
                        codiceivacarico = Nulloto0(vend.Magazz.codiceivacarico)
                    End If
                    ' The purchase VAT rate comes from codiceivaCarico_func applied to the line's
                    ' rate and the article's purchase VAT code, which is 0 when the line has no
                    ' article.
                    storico.aliquotaivacarico = codiceivaCarico_func(Nulloto0(vend.Aliquota), codiceivacarico)
                    storico.aliquotaiva = Nulloto0(vend.Aliquota)
                    storico.um = vend.UM
                    storico.data = Data
                    ' A time such as "10.30" becomes "10:30" and is combined with today's date,
                    ' not with Data.
                    If IsDate(Ora) Then storico.orario = CDate(Today.ToShortDateString & " " & Ora.Replace(".", ":"))
                    If IsDate(DataDoc) Then storico.Datadoc = DataDoc
                    storico.quantita = vend.Quantità
                    storico.quantita2 = vend.Quantità2
                    ' With this setting, the history price also includes the invoice-level
                    ' discount computed above.
                    If ParametriObj.prezzoinstoricosenzascontocassa Then
                        storico.prezzou = prezzoscontato
                    Else
                        storico.prezzou = prezzou
                    End If

                    '*************TIPOMOVIMENTO
                    storico.Tipomov = CodMovimento
                    storico.note = Note
                    storico.CodCliFor = IdAnagrafica
                    storico.NOperazione = NOperazione
                    If IsDate(DataDoc) Then storico.Datadoc = DataDoc
                    storico.numerodoc = NumeroDoc
                    storico.tipodocumento = TipoDocumento
                    storico.codfornitoreda = vend.CodFornitoreDa
                    ''---nuova modifica 6 giugno matrice e lotto
                    storico.Taglia = vend.Taglia
                    storico.Lotto = vend.Lotto
                    If IsDate(vend.datascadenza) Then storico.datascadenza = vend.datascadenza
                    storico.CodAgente = CodAgente
                    storico.tasto = Tasto
                    storico.PrezzoV = prezzou
                    storico.prezzoNonScontato = vend.Prezzo_Unitario
                    storico.ScontoV1 = vend.Sconto1
                    storico.ScontoV2 = vend.Sconto2
                    storico.scontov3 = vend.Sconto3
                    storico.scontov4 = vend.Sconto4
                    storico.scontovalore = vend.ScontoValore
                    storico.vettore = Vettore
                    storico.numerospedizione = NumeroSpedizione
                    storico.NumeroSeriale = vend.NumeroSeriale
                    storico.IdNumberFattura = IdNumberFattura
                    storico.idfatturearticoli = vend.Idfatturearticoli
                    storico.fidelity = FidalityCarta
                    ' The history cost is the line's own cost when non-zero, otherwise the cost of
                    ' the article.
                    If Nulloto0(vend.Costo) <> 0 Then
                        storico.costou = vend.Costo
                    Else
                        If vend.Magazz IsNot Nothing Then storico.costou = vend.Magazz.Costo
                    End If

                    ' With CostoMedioStorico this is the cost that ends up in costou. Only with
                    ' TipoCodiceBarre 0 and a code other than 00000 is it the FIFO cost, or the
                    ' article cost when that is 0; otherwise it is 0.
                    Dim costouStoricoDad = 0D
                    If vend.Magazz IsNot Nothing AndAlso vend.Magazz.Codice <> "00000" Then
                        Dim costouStoricoDa As Decimal = 0D
                        If ParametriObj.CostoMedioStorico = True And vend.Magazz.TipoCodiceBarre = 0 Then
                            If costouStorico <> 0 Then
                                costouStoricoDa = costouStorico
                            Else
                                costouStoricoDa = vend.Magazz.Costo
                            End If
                            costouStoricoDad = costouStoricoDa
                        End If
                    End If
                    ' With CostoMedioStorico this replaces the cost chosen above, even when the
                    ' replacement is 0.
                    If ParametriObj.CostoMedioStorico Then storico.costou = costouStoricoDad
                    DB.Storicos.Add(storico)
                    ' Each history row is saved as soon as it is built, so the rows of earlier
                    ' lines are already stored when a later line is processed.
                    DB.SaveChanges()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Offers to clean the backup folder PercorsoCopimag. Ages are measured from each .sql file's
    ''' last access time, not its write time.
    ''' </summary>
    Sub ControlloFileCopia(form As Form)
        Dim s = ""
        Dim InputFile = New IO.DirectoryInfo(PercorsoCopimag)
        Dim FilesList = InputFile.GetFiles("*.sql")
        Dim fi As FileInfo
        Dim conta As Integer = 0
        For Each fi In FilesList
            ' DateDiff with DateInterval.Day counts calendar-day boundaries between the two dates,
            ' not full 24-hour periods.
            Dim lg As Integer = DateDiff(DateInterval.Day, fi.LastAccessTime, Today)
            If lg > 60 Then
                conta += 1
            End If
        Next
        ' Example: eight files last accessed more than 60 days ago trigger the question. Five or
        ' fewer never do.
        If conta > 5 Then
            If MsgBox("Troppe copie di sicurezza presenti nella cartella COPIAMEG. Lasciare gli ultimi 30 giorni ed eliminare tutte le altre?", vbQuestion + vbYesNo) = vbYes Then
                form.Cursor = Cursors.WaitCursor
                For Each fi In FilesList
                    Dim lg As Integer = DateDiff(DateInterval.Day, fi.LastAccessTime, Today)
                    ' The deletion threshold is 30 days, lower than the 60 days used for counting,
                    ' so files 31 to 60 days old are also removed.
                    If lg > 30 Then
                        File.Delete(PercorsoCopimag & "\" & fi.Name)
                    End If
                Next
                form.Cursor = Cursors.Default
                MsgBox("Operazione completata", vbInformation)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Compares the stored keycodeB with Keycode of the lowercased program title joined to the
    ''' uppercased company name and VAT number with spaces removed. A mismatch sets FlagDemo, and
    ''' this routine never clears it.
    ''' </summary>
    Sub ControlloPeriodoProva()
        Using DB As New Welvovik0.DBWelvovik
            If Nulloto0(ParametriObj.keycodeB) <> Keycode(My.Application.Info.Title.ToLower & UCase(Replace(ParametriObj.RagioneSoc & ParametriObj.PartitaIva, " ", ""))) Then
                FlagDemo = True
            End If
            If FlagDemo Then
                ' In demo mode the counter ac grows by one per call. Once it is above 100, the
                ' protection form is shown and End stops the program.
                If Nulloto0(ParametriObj.ac) > 100 Then
                    MsgBox("Il periodo di prova è terminato. Contattare il fornitore", MsgBoxStyle.Critical)
                    FrmProtez1.ShowDialog()
                    End
                End If
                ParametriObj.ac += 1
                ' AddOrUpdate writes the shared settings object back, so the incremented counter
                ' persists across runs.
                DB.ParametriObjs.AddOrUpdate(ParametriObj)
                DB.SaveChanges()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' For each entry of the fixed list, computes the first 10 characters of GetMd5Hash over the
    ''' entry plus the "fe"-and-year suffix. This is the same form
    ''' VerificaAttivazioneFatturaElettronica compares against.
    ''' </summary>
    Sub GeneraCodiceControllo()
        Dim piva() As String = {"00000000001",
"00000000002",
"00000000003",
"00000000004",
"00000000005",
"00000000006",
"00000000007",
"00000000008",
"00000000009",
"00000000010",
"00000000011",
"00000000012"}

        Dim nomefiles As New List(Of String)
        Dim st As String = ""
        For Each piv In piva
            Using md = System.Security.Cryptography.MD5.Create

                Dim ho As String = GetMd5Hash(md, piv & "fe2024")
                nomefiles.Add(ho.Substring(0, 10))

                st = st & ho.Substring(0, 10) & vbCrLf
            End Using
        Next

    End Sub

    ''' <summary>
    ''' Decides FatturaElettronicaAbilitata, which starts False on every call. Along the way it
    ''' fills traccia_fe from the installation assets and ParametriUTF with defaults when they are
    ''' missing.
    ''' </summary>
    Sub VerificaAttivazioneFatturaElettronica()
        Using DB As New Welvovik0.DBWelvovik
            FatturaElettronicaAbilitata = False

            Dim idcodice As String = ""
            Dim codicecontrollo As String = ""
            Dim AnnoContabile As String = ""
            If Funzioni.IsValidXML(ParametriObj.traccia_fe) = False Then
                Dim percorsoinstallazione As String = My.Application.Info.DirectoryPath ' Questa è la cartella da dove viene fatta l'installazione
                Dim nomefile As String = "\assets\traccia_fe.xml"
                Dim finalepath As String = percorsoinstallazione & nomefile
                If IO.File.Exists(finalepath) Then
                    Dim s As String = IO.File.ReadAllText(finalepath)
                    ' The file's root element Parametri is renamed to TracciaFE, so that it
                    ' matches the type deserialized below.
                    s = s.Replace("<Parametri>", "<TracciaFE>")
                    s = s.Replace("</Parametri>", "</TracciaFE>")
                    ParametriObj.traccia_fe = s
                    DB.ParametriObjs.AddOrUpdate(ParametriObj)
                    DB.SaveChanges()
                End If
            End If
            If ParametriObj.ParametriUTF = "" Then
                Dim params As New ParametriUTF
                ' An empty ParametriUTF is replaced with the XML of a default ParametriUTF object.
                ParametriObj.ParametriUTF = Funzioni.SerializeObjectToXML(Of ParametriUTF)(params)
                DB.ParametriObjs.AddOrUpdate(ParametriObj)
                DB.SaveChanges()
            End If
            If Funzioni.IsValidXML(ParametriObj.traccia_fe) Then
                Dim params As Welvovik.FatturaElettronicaLocal.TracciaFE = Funzioni.DeserializeXMLtoObject(Of Welvovik.FatturaElettronicaLocal.TracciaFE)(ParametriObj.traccia_fe)
                AnnoContabile = params.AnnoContabile
                idcodice = params.IdCodice
                ' Without an IdCodice the flag stays False.
                If idcodice Is Nothing Then
                    Exit Sub
                End If
                codicecontrollo = params.CodiceControllo
                If IsNothing(AnnoContabile) Then AnnoContabile = "2000"
                ' The hash inputs are the trimmed IdCodice joined to "fe" and the current year, or
                ' the previous year.
                Dim p1 As String = idcodice.Trim & "fe" & Today.Year
                Dim p2 As String = idcodice.Trim & "fe" & Today.Year - 1
                Dim ho1 As String = ""
                Dim ho2 As String = ""
                Using mdasa = System.Security.Cryptography.MD5.Create()
                    ho1 = GetMd5Hash(mdasa, p1)
                    ho2 = GetMd5Hash(mdasa, p2)
                End Using
                ' The control code must equal the first 10 characters of either hash. Example: in
                ' year Y, a code built for Y or Y-1 is accepted, and one built for Y-2 is not.
                If codicecontrollo IsNot Nothing AndAlso (codicecontrollo.Trim = Microsoft.VisualBasic.Left(ho1, 10) Or codicecontrollo = Microsoft.VisualBasic.Left(ho2, 10)) Then
                    FatturaElettronicaAbilitata = True
                End If
            End If

        End Using
    End Sub

    ''' <summary>
    ''' When winning-receipt settings exist and this PC has daily draws enabled, makes sure today
    ''' has NumeroEstrazioni distinct random numbers stored. Numbers already stored today count, so
    ''' a second call on the same day adds none.
    ''' </summary>
    Sub ScontrinoVincente()
        Using DB As New Welvovik0.DBWelvovik
            If ParametriObjB.ScontrinoVincente IsNot Nothing Then
                Dim datiScontrino As New Welvovik0.ScontrinoVincente
                datiScontrino = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Welvovik0.ScontrinoVincente)(ParametriObjB.ScontrinoVincente)
                If ParametriPerPCObj.Estrazionescaricogiornaliero Then
                    Dim jj = (From x In DB.EstrazioneGiornalieras Where x.Data = Today).ToList
                    ' The Count = 0 test forces at least one draw even when NumeroEstrazioni is 0.
                    Do While jj.Count = 0 Or jj.Count < datiScontrino.NumeroEstrazioni
                        ' Int(Rnd() * MaxNumero + 1) gives a whole number from 1 to MaxNumero.
                        Randomize() : Dim numEstratto As Integer = Int(Rnd() * datiScontrino.MaxNumero + 1)
                        ' A number already drawn today is discarded and the loop tries again.
                        If jj.Any(Function(x) x.Numero = numEstratto) Then
                        Else
                            Dim est As New Welvovik0.EstrazioneGiornaliera
                            est.Data = Today
                            est.Numero = numEstratto
                            est.Estratto = False
                            est.Importo = 0D
                            DB.EstrazioneGiornalieras.AddOrUpdate(est)
                            DB.SaveChanges()
                            ' Re-reads today's rows after each save, so both the duplicate check
                            ' and the loop condition see the new number.
                            jj = (From x In DB.EstrazioneGiornalieras Where x.Data = Today).ToList
                        End If
                    Loop
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' One-time migration. It adds fatturedati.nfattura_completo and fills it for existing
    ''' invoices, and it runs only while that column is missing.
    ''' </summary>
    Sub AdeguaNumeroCompleto()
        Dim rs As New Recordset
        If EsisteCampoDaTabella("fatturedati", "nfattura_completo") = False Then
            If EsisteCampoDaTabella("parametrigenerali", "giustificanumerifattura") = False Then
                Conn.Execute("alter table parametrigenerali  add column giustificanumerifattura bit(1) Default 0")
                ' Parametri is reopened because a recordset keeps the field list it had when
                ' opened. Without this, the new column read below would not be found.
                Parametri.Close()
                Parametri.Open("Select * from parametrigenerali  order by id   limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            End If
            Conn.Execute("alter table fatturedati  add column nfattura_completo varchar(50) Default ''")
            rs.Open("Select * from fatturedati", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Do While Not rs.EOF
                If Parametri.Fields("giustificanumerifattura").Value Then
                    ' With justified numbering, the value is LETTERA with "/" removed followed by
                    ' giust(numdoc, "0", 7).
                    Conn.Execute("update fatturedati set nfattura_completo='" & Rp(rs.Fields("LETTERA").Value.ToString.Replace("/", "")) & giust(rs.Fields("numdoc").Value, "0", 7) & "' where idnumber=" & rs.Fields("idnumber").Value)
                Else
                    ' Otherwise, single-digit numbers get a leading zero and a non-empty letter is
                    ' appended after "/". Example: numdoc 5 with LETTERA "A" gives "05/A", and
                    ' numdoc 12 with no letter gives "12".
                    Conn.Execute("update fatturedati set nfattura_completo='" & IIf(rs.Fields("numdoc").Value.ToString.Length = 1, "0", "") & rs.Fields("numdoc").Value & IIf(rs.Fields("LETTERA").Value <> "", "/" & Rp(rs.Fields("LETTERA").Value.ToString), "") & "' where idnumber=" & rs.Fields("idnumber").Value)
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes an invoice PDF with iText in four parts: a two-column header with the company from
    ''' ParametriObj and the customer from fattura.Cliente, a title and total, a detail table, and a
    ''' totals block. fattura.Datadoc must have a value and Cliente must be loaded.
    ''' </summary>
    Sub GeneraPdfFattura(fattura As Welvovik0.Fattura, outputPath As String)
        Dim writer As New PdfWriter(outputPath)
        Dim pdf As New PdfDocument(writer)
        Dim document As New Document(pdf)

        Dim font As PdfFont = PdfFontFactory.CreateFont("Helvetica")

        document.SetFont(font)

        ' CreatePercentArray turns relative weights into percentages of the table width, so {1, 1}
        ' gives two equal columns.
        Dim table As Table = New Table(UnitValue.CreatePercentArray({1, 1})).UseAllAvailableWidth()

        ' Prima cella con dati dell'azienda mittente
        Dim aziendaCell As New Cell()
        aziendaCell.Add(New Paragraph(ParametriObj.RagioneSoc).SetBold().SetFontSize(12))
        aziendaCell.Add(New Paragraph(ParametriObj.tipoattività & vbCrLf & ParametriObj.Indirizzo & vbCrLf & ParametriObj.cap & " " & ParametriObj.città & " (" & ParametriObj.provincia & ")" & vbCrLf & "Partita IVA " & ParametriObj.PartitaIva).SetFontSize(10))
        aziendaCell.SetBorder(iText.Layout.Borders.Border.NO_BORDER) ' Rimuovi il bordo

        ' Seconda cella con dati del cliente
        Dim clienteCell As New Cell()
        clienteCell.Add(New Paragraph("Cliente: (" & fattura.codcliente & ") " & fattura.Cliente.RagioneRagione2).SetFontSize(10))
        clienteCell.Add(New Paragraph("Partita IVA: " & fattura.Cliente.partitaiva & vbLf & "Indirizzo: " & fattura.Cliente.indirizzo & ", " & fattura.Cliente.cap & " " & fattura.Cliente.citta & " (" & fattura.Cliente.provincia & ")").SetFontSize(10))
        clienteCell.SetBorder(iText.Layout.Borders.Border.NO_BORDER) ' Rimuovi il bordo

        ' Aggiungi le celle alla tabella principale
        table.AddCell(aziendaCell)
        table.AddCell(clienteCell)

        document.Add(table)
        document.Add(New Paragraph(" "))

        document.Add(New Paragraph(fattura.dizione & " N. " & fattura.NumeroCompleto & " del " & fattura.Datadoc.Value.ToShortDateString()).SetBold().SetFontSize(10))
        document.Add(New Paragraph("Totale: € " & fattura.TotaleDocumento.ToString("N2")).SetBold().SetFontSize(10))
        document.Add(New Paragraph(" "))
        document.Add(New Paragraph("Destinazione: " & fattura.luogo1).SetFontSize(8))
        document.Add(New Paragraph(" "))

        Dim fontSize As Single = 8
        Dim headerColor As iText.Kernel.Colors.Color = iText.Kernel.Colors.ColorConstants.LIGHT_GRAY


        ' The weights add up to 9, so Descrizione gets 3/9, about 33%, and UM and IVA % get about
        ' 5.6% each.
        table = New Table(UnitValue.CreatePercentArray({1, 3, 0.5, 1, 1, 1, 1, 0.5})).UseAllAvailableWidth()

        Dim headers() As String = {"Codice", "Descrizione", "UM", "Q.tà", "Prezzo U.", "Sconto", "Prezzo T.", "IVA %"}
        For Each header As String In headers
            Dim headerCell As Cell = New Cell().Add(New Paragraph(header).SetFont(font).SetFontSize(fontSize).SetBold()).SetTextAlignment(iText.Layout.Properties.TextAlignment.CENTER).SetBackgroundColor(headerColor)
            ' Header cells are repeated at the top of each page the table runs onto.
            table.AddHeaderCell(headerCell)
        Next

        ' Detail rows are printed in Idpos order, regardless of the order of the collection.
        For Each detail In fattura.FatturaDetts.OrderBy(Function(d) d.Idpos)
            table.AddCell(New Cell().Add(New Paragraph(detail.Codice).SetFont(font).SetFontSize(fontSize)))
            table.AddCell(New Cell().Add(New Paragraph(detail.Descrizione).SetFont(font).SetFontSize(fontSize)))
            table.AddCell(New Cell().Add(New Paragraph(detail.UM).SetFont(font).SetFontSize(fontSize)).SetTextAlignment(iText.Layout.Properties.TextAlignment.CENTER))
            table.AddCell(New Cell().Add(New Paragraph(detail.Quantità.ToString("N2")).SetFont(font).SetFontSize(fontSize)).SetTextAlignment(iText.Layout.Properties.TextAlignment.CENTER))
            table.AddCell(New Cell().Add(New Paragraph("€ " & Format(detail.PrezzoUnitarioTogliIva, SFormatoF)).SetFont(font).SetFontSize(fontSize)).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT))
            table.AddCell(New Cell().Add(New Paragraph(detail.ScontoStringa).SetFont(font).SetFontSize(fontSize)).SetTextAlignment(iText.Layout.Properties.TextAlignment.CENTER))
            table.AddCell(New Cell().Add(New Paragraph("€ " & Format(detail.PrezzoTotaleTogliIva, SFormatoF)).SetFont(font).SetFontSize(fontSize)).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT))
            table.AddCell(New Cell().Add(New Paragraph(detail.Aliquota.Value).SetFont(font).SetFontSize(fontSize)).SetTextAlignment(iText.Layout.Properties.TextAlignment.CENTER))
        Next

        document.Add(table)

        document.Add(New Paragraph(" "))
        document.Add(New Paragraph(" "))

        ' Weights 70 and 20 give about 78% for the labels and 22% for the amounts.
        table = New Table(UnitValue.CreatePercentArray({70, 20})).UseAllAvailableWidth()
        table.SetFont(font).SetFontSize(10)
        table.AddCell(New Cell().Add(New Paragraph("Totale imponibile:").SetBold()).SetBorder(iText.Layout.Borders.Border.NO_BORDER).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT))
        table.AddCell(New Cell().Add(New Paragraph("€ " & fattura.TotaleImponibile.ToString("N2")).SetBold()).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT).SetBorder(iText.Layout.Borders.Border.NO_BORDER))
        table.AddCell(New Cell().Add(New Paragraph("Totale imposta:").SetBold()).SetBorder(iText.Layout.Borders.Border.NO_BORDER).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT))
        table.AddCell(New Cell().Add(New Paragraph("€ " & fattura.TotaleImposta.ToString("N2")).SetBold()).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT).SetBorder(iText.Layout.Borders.Border.NO_BORDER))
        table.AddCell(New Cell().Add(New Paragraph(" ").SetBold()).SetBorder(iText.Layout.Borders.Border.NO_BORDER))
        table.AddCell(New Cell().Add(New Paragraph("--------------").SetBold()).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT).SetBorder(iText.Layout.Borders.Border.NO_BORDER))
        table.AddCell(New Cell().Add(New Paragraph("Totale documento:").SetBold()).SetBorder(iText.Layout.Borders.Border.NO_BORDER).SetFontSize(12).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT))
        table.AddCell(New Cell().Add(New Paragraph("€ " & fattura.TotaleDocumento.ToString("N2")).SetBold()).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT).SetBorder(iText.Layout.Borders.Border.NO_BORDER).SetFontSize(12))

        document.Add(table)
        ' Closing the document writes the PDF and closes it. Until then the output file is
        ' incomplete.
        document.Close()

    End Sub

End Class
