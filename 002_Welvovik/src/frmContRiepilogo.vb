''' <summary>
''' Riepiloghi di verifica: per ogni conto del piano, totale dare, totale avere e saldo delle
''' registrazioni nel periodo (anno contabile se le date mancano).
''' </summary>
Public Class frmContRiepilogo

    ''' <summary>
    ''' The period bounds are passed to the totals query as parameters through this helper.
    ''' </summary>
    Private Function ComandoParametri(sql As String, ParamArray valori() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each v As Object In valori
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adEmpty, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd
    End Function

    Public Sub RiempiGriglia()
        ' A blank or unparsable date falls back to 1 January or 31 December of MyAnnoContabile.
        ' For example, a year of "2024" with both boxes empty gives 1/1/2024 to 31/12/2024.
        Dim dal As Date = If(IsDate(dalladata.Text), CDate(dalladata.Text), DateSerial(CInt(Val(MyAnnoContabile)), 1, 1))
        Dim al As Date = If(IsDate(alladata.Text), CDate(alladata.Text), DateSerial(CInt(Val(MyAnnoContabile)), 12, 31))
        With Griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("dare", "Dare")
            .Columns.Add("avere", "Avere")
            .Columns.Add("saldo", "Saldo")
            .Columns("dare").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("avere").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("saldo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            mylibreria.LeggilarghezzaColonne(Griglia)
            ' Totals are grouped by the account code on the detail lines. The left join to
            ' contpiano only adds the description, so a code missing from the plan still appears,
            ' with an empty description. Only codes that have detail lines in the period are
            ' listed.
            Dim sql As String = "select contregistrazionidett.codice,contpiano.descrizione,sum(importodare) as td,sum(importoavere) as ta from contregistrazionidett"
            sql &= " left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione"
            sql &= " left join contpiano on contpiano.codice=contregistrazionidett.codice"
            ' Both bounds are inclusive. Detail lines with no matching header have a null
            ' dataregistrazione and drop out here.
            sql &= " where dataregistrazione>=? and dataregistrazione<=?"
            sql &= " group by contregistrazionidett.codice,contpiano.descrizione order by contregistrazionidett.codice"
            Dim rs As New ADODB.Recordset
            rs.Open(ComandoParametri(sql, dal, al), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim tdare As Double = 0
            Dim tavere As Double = 0
            Dim i As Integer = -1
            Do While Not rs.EOF
                i += 1
                .Rows.Add()
                ' A null sum counts as 0, so an account with movements on only one side still gets
                ' a numeric row.
                Dim d As Double = Nulloto0(rs.Fields("td").Value)
                Dim a As Double = Nulloto0(rs.Fields("ta").Value)
                .Item("codice", i).Value = NullotoVuoto(rs.Fields("codice").Value)
                .Item("descrizione", i).Value = NullotoVuoto(rs.Fields("descrizione").Value)
                .Item("dare", i).Value = Format(d, SFormato)
                .Item("avere", i).Value = Format(a, SFormato)
                ' The balance is dare minus avere. For example, 150 dare and 200 avere show -50.
                .Item("saldo", i).Value = Format(d - a, SFormato)
                tdare += d
                tavere += a
                rs.MoveNext()
            Loop
            rs.Close()
            ' The totals row is always appended. With no records, i goes from -1 to 0, and the
            ' grid shows only the totals row, all zeros.
            i += 1
            .Rows.Add()
            .Item("descrizione", i).Value = "Totali"
            .Item("dare", i).Value = Format(tdare, SFormato)
            .Item("avere", i).Value = Format(tavere, SFormato)
            .Item("saldo", i).Value = Format(tdare - tavere, SFormato)
            ' The Bisque background sets the totals row apart from the account rows.
            .Rows(i).DefaultCellStyle.BackColor = Color.Bisque
        End With
    End Sub

    Private Sub frmContRiepilogo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Empty date boxes are filled with the accounting year before the first fill. This also
        ' gives the print title real dates.
        If dalladata.Text = "" Then dalladata.Text = DateSerial(CInt(Val(MyAnnoContabile)), 1, 1).ToShortDateString
        If alladata.Text = "" Then alladata.Text = DateSerial(CInt(Val(MyAnnoContabile)), 12, 31).ToShortDateString
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Refresh re-reads the date boxes, so edited dates take effect only here.
    ''' </summary>
    Private Sub Aggiorna_Click(sender As Object, e As EventArgs) Handles Aggiorna.Click
        RiempiGriglia()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        mylibreria.ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As New FrmElenco
        ' The printed list carries the period in its title, taken from the two date boxes.
        f.Text = Me.Text & " dal " & dalladata.Text & " al " & alladata.Text
        mylibreria.DuplicaGriglia(Griglia, f.griglia)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Btn_chiudi_Click(sender As Object, e As EventArgs) Handles Btn_chiudi.Click
        Me.Close()
    End Sub
End Class
