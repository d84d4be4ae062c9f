' Reopens a stored sales document from Fatturedati in an editing form so it can be reprinted, and
' handles the search grid and customer field of the recall form. The reprint click reads the
' header row, sets the shared FlagProvenienza, and looks at the BOLLETTA numbering row to choose
' between frmBolletta and frmfattura. The detail lines come from the DBWelvovik context and are
' handed to the chosen form. The form's flags are set from the document type before it opens
' modally. The grid keeps its column widths and, on F4, clears the invoiced mark on the selected
' rows.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Entity
Imports System.IO
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports Welvovik.Welvovik0
Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    Private Sub btn_ristampa_Click(sender As System.Object, e As System.EventArgs)
        Dim db As New Welvovik0.DBWelvovik
        ' An id that converts to zero stops the handler before any query runs.
        If CdblX(idfattura.Text) = 0 Then Exit Sub
        Dim Rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        ' The id is concatenated into the SQL as the number returned by CdblX, not as the raw
        ' text.
        Rs.Open("select * from Fatturedati where idnumber=" & CdblX(idfattura.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' BOF on a freshly opened recordset means no header has that id.
        If Rs.BOF Then
            Rs.Close()
            Exit Sub
        End If
        ' Headers whose tipomovimento is 1 are never reopened, and the recordset is closed before
        ' leaving.
        If Rs("tipomovimento").Value = 1 Then
            Rs.Close()
            Exit Sub
        End If
        ' The document reopens as the type it was stored with: the forms take their title, heading,
        ' numbering and save from FlagProvenienza.
        FlagProvenienza = Rs("tipodocumento").Value.ToString
        Dim stampatoinmodulo As Boolean = False
        Dim rs_b As New ADODB.Recordset
        ' Numbering rows for warehouse 0 or for MagazzinoMain both qualify, and only the first row
        ' returned is checked.
        rs_b.Open("select * from progressivi1  where tipo='BOLLETTA' and (magazzino=0 or magazzino=" & MagazzinoMain & ")", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs_b.BOF = False Then
            ' A BOLLETTA layout counts as printed in a module only when its file name is set and
            ' that file exists on disk.
            If rs_b("nomefilemodulo").Value <> "" Then
                If (File.Exists(rs_b("nomefilemodulo").Value)) Then
                    stampatoinmodulo = True
                End If
            End If
        End If
        rs_b.Close()
        ' A BOLLETTA goes to frmBolletta only without a module file; with one, it falls to
        ' frmfattura below.
        If stampatoinmodulo = False And Rs("tipodocumento").Value.ToString.ToUpper = "BOLLETTA" Then
            Dim f As New frmBolletta
            f.idfatturaDaRistampa.Text = Rs("Idnumber").Value
            Dim idnumber As Integer = Rs("Idnumber").Value
            ' Lines are filtered by NumRecdati and ordered by Idpos. Magazz and CodiceIva are then
            ' set again on each copy by looking up IdArticolo and Aliquota, and a lookup that
            ' finds nothing leaves Nothing.
            f.venditaDaGestires = Funzioni.CreateDeepCopy(Of List(Of Vendita))(db.FatturaDetts.Where(Function(x) x.NumRecdati = idnumber).Include(Function(x) x.CodiceIva).Include(Function(x) x.Magazz).OrderBy(Function(x) x.Idpos).ToList)
            For Each vend In f.venditaDaGestires
                vend.Magazz = db.Magazzs.FirstOrDefault(Function(x) x.Id = vend.IdArticolo)
                vend.CodiceIva = db.CodiceIvas.FirstOrDefault(Function(x) x.Codice = vend.Aliquota)
            Next
            f.FlagMemorizzaDocumenti = True
            f.FlagMemorizzaPartitario = True
            f.FlagScaricoMagazzino = True
            f.FlagScadenze = True
            f.FlagLuogodidestinazione = True
            f.FlagDatiDDT = True
            f.FlagContabileBassa = True
            f.ShowDialog()
            f.Dispose()
        Else
            Dim f As New frmfattura
            f.idfatturaDaRistampa.Text = Rs("Idnumber").Value
            Dim idnumber As Integer = Rs("Idnumber").Value
            f.venditaDaGestires = Funzioni.CreateDeepCopy(Of List(Of Vendita))(db.FatturaDetts.Where(Function(x) x.NumRecdati = idnumber).Include(Function(x) x.CodiceIva).Include(Function(x) x.Magazz).OrderBy(Function(x) x.Idpos).ToList)
            For Each vend In f.venditaDaGestires
                vend.Magazz = db.Magazzs.FirstOrDefault(Function(x) x.Id = vend.IdArticolo)
                vend.CodiceIva = db.CodiceIvas.FirstOrDefault(Function(x) x.Codice = vend.Aliquota)
            Next
            ' Document types that match no branch leave every flag at the form's defaults.
            If Rs("tipodocumento").Value = "IMMEDIATA" Or Rs("tipodocumento").Value = "RICEVUTAFISCALE" Or Rs("tipodocumento").Value = "BOLLETTA" Or Rs("tipodocumento").Value = "PRO-FORMA" Then
                f.FlagMemorizzaDocumenti = True
                f.FlagMemorizzaPartitario = True
                f.FlagScaricoMagazzino = True
                f.FlagScadenze = True
                f.FlagLuogodidestinazione = True
                f.flagdatiddt.Checked = True
                f.FlagContabileBassa = True
            ElseIf Rs("tipodocumento").Value = "DDT" Then
                f.FlagMemorizzaDocumenti = True
                f.FlagMemorizzaPartitario = False
                ' A DDT is written to the ledger only when the ddtinpartitario parameter is on.
                If Parametri("ddtinpartitario").Value Then f.FlagMemorizzaPartitario = True
                f.FlagScaricoMagazzino = True
                f.FlagScadenze = False
                f.FlagLuogodidestinazione = True
                f.flagdatiddt.Checked = True
                f.FlagContabileBassa = False
                ' A DDT reprints without the document total and without due dates.
                f.stampatotaledocumento.Checked = False

            ElseIf Rs("tipodocumento").Value = "DIFFERITA" Then
                f.FlagMemorizzaDocumenti = True
                f.FlagMemorizzaPartitario = True
                ' For DIFFERITA, warehouse unloading and the destination both follow parameters
                ' instead of being forced on.
                f.FlagScaricoMagazzino = Parametri("scaricoarticolidopodifferita").Value
                f.FlagScadenze = True
                f.FlagLuogodidestinazione = Parametri("luogodidestinazioneindifferita").Value
                f.flagdatiddt.Checked = False
                f.FlagContabileBassa = True
            End If
            f.ShowDialog()
            f.Dispose()
        End If
        ' The header recordset stays open until the modal form is closed.
        Rs.Close()
        Exit Sub
    End Sub


    Private Sub griglia_CellEndEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub


    Private Sub griglia_CellMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

    End Sub

    Private Sub griglia_CellMouseLeave(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub
    Private Sub griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs)
        ' Widths are saved on every change, so a resize is kept.
        ScriviLarghezzaColonne(griglia)
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Moves the characters around the separators into year-month-day order, so "ab/cd/ef" gives
    ''' "efcdab" and "ab/cd/efgh" gives "efghcdab". Any other length returns six spaces.
    ''' </summary>
    Private Function Datainversa(ByVal mydata As String) As String
        If mydata.Length = 8 Then
            Return mydata.Substring(6, 2) + mydata.Substring(3, 2) + mydata.Substring(0, 2)
        ElseIf mydata.Length = 10 Then
            Return mydata.Substring(6, 4) + mydata.Substring(3, 2) + mydata.Substring(0, 2)
        Else
            Return Space(6)
        End If
    End Function
    ''' <summary>
    ''' Pads with n spaces, then cuts, so the result is always exactly n characters: "abc" with 5
    ''' gives "abc  ", and "abcdef" with 3 gives "abc".
    ''' </summary>
    Private Function Tagliatesto(ByVal testo As String, ByVal n As Short) As String
        testo = testo + Space(n)
        Return testo.Substring(0, n)
    End Function
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs)

    End Sub


    Private Sub idcliente_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        ' F2 opens the customer lookup for this field.
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "")
    End Sub
    Private Sub idcliente_TextChanged(sender As Object, e As EventArgs)

        ' Every edit of the id refreshes the customer description in cliente_d.
        IdClienteModifica(sender, cliente_d)
    End Sub

    Private Sub griglia_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F4 Then
            ' After confirmation, each selected row runs its own update, passing the first cell as
            ' idnumber to set fatturato to False.
            If MsgBox("Attiva non fatturato sulle righe selezionate?", MsgBoxStyle.Question + vbYesNo) = MsgBoxResult.Yes Then
                For Each row As DataGridViewRow In griglia.SelectedRows
                    Dim cmd As New ADODB.Command
                    cmd.ActiveConnection = Conn
                    cmd.CommandText = "update fatturedati Set fatturato=False where idnumber=?"
                    cmd.Execute(, New Object() {row.Cells(0).Value})
                Next
            End If
        End If
    End Sub

End Class
