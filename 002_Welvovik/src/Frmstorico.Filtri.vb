Imports ADODB

''' <summary>
''' Campi di filtro dello storico: F2 apre l'elenco dei valori (causali, anagrafiche, categorie,
''' valori già usati); causale, soggetto, agente e categoria mostrano accanto la descrizione.
''' </summary>
Partial Public Class Frmstorico
    Inherits System.Windows.Forms.Form

    Private Sub codmovimento_KeyDown(sender As Object, e As KeyEventArgs) Handles codmovimento.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaCausaliMovimenti(sender)
    End Sub

    ''' <summary>
    ''' The description is cleared first, so a code that matches no causale leaves it blank. The
    ''' lookup runs on every keystroke and binds the code as an integer parameter.
    ''' </summary>
    Private Sub codmovimento_TextChanged(sender As Object, e As EventArgs) Handles codmovimento.TextChanged
        DescrizioneMovimento.Text = ""
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "select descrizione from causalimovimenti where id=?"
        cmd.Parameters.Append(cmd.CreateParameter("id", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, 4, CInt(CdblX(codmovimento.Text))))
        Dim rs As New Recordset
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then DescrizioneMovimento.Text = NullotoVuoto(rs.Fields("descrizione").Value)
        rs.Close()
    End Sub

    Private Sub idanagrafica_KeyDown(sender As Object, e As KeyEventArgs) Handles idanagrafica.KeyDown
        ' F2 on the three anagrafica fields calls the same list, and only the second argument
        ' differs: "" here, "A" for codagente and "F" for codfornitorearticolo.
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "")
    End Sub

    Private Sub idanagrafica_TextChanged(sender As Object, e As EventArgs) Handles idanagrafica.TextChanged
        ' The same routine serves idanagrafica, codagente and codfornitorearticolo. Each passes
        ' itself along with the box where its description is shown.
        IdClienteModifica(sender, anagrafica_desc)
    End Sub

    Private Sub codagente_KeyDown(sender As Object, e As KeyEventArgs) Handles codagente.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "A")
    End Sub

    Private Sub codagente_TextChanged(sender As Object, e As EventArgs) Handles codagente.TextChanged
        IdClienteModifica(sender, agente_desc)
    End Sub

    Private Sub codfornitorearticolo_KeyDown(sender As Object, e As KeyEventArgs) Handles codfornitorearticolo.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "F")
    End Sub

    Private Sub codfornitorearticolo_TextChanged(sender As Object, e As EventArgs) Handles codfornitorearticolo.TextChanged
        IdClienteModifica(sender, anagraficaforn_desc)
    End Sub

    Private Sub Categoria_KeyDown(sender As Object, e As KeyEventArgs) Handles Categoria.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaCategorie(sender)
    End Sub

    ''' <summary>
    ''' Same pattern as codmovimento, but the category is looked up by its text code, bound as a
    ''' string parameter, instead of by a number.
    ''' </summary>
    Private Sub Categoria_TextChanged(sender As Object, e As EventArgs) Handles Categoria.TextChanged
        categoria_desc.Text = ""
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "select descrizione from categoria where codice=?"
        cmd.Parameters.Append(cmd.CreateParameter("codice", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, Categoria.Text))
        Dim rs As New Recordset
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then categoria_desc.Text = NullotoVuoto(rs.Fields("descrizione").Value)
        rs.Close()
    End Sub

    ' Marca, scaffale e stagione sono campi di magazz, zona di clienti; gli altri di storico.
    Private Sub Marca_KeyDown(sender As Object, e As KeyEventArgs) Handles Marca.KeyDown, Scaffale.KeyDown, Stagione.KeyDown
        ' One handler serves three fields. TabellaDistinct receives the pressed box as sender and
        ' the table to read from, so the list comes from whichever field had focus.
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "magazz", "", True, "", "")
    End Sub

    Private Sub zona_KeyDown(sender As Object, e As KeyEventArgs) Handles zona.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "clienti", "", True, "", "")
    End Sub

    Private Sub Operatore_KeyDown(sender As Object, e As KeyEventArgs) Handles Operatore.KeyDown, lotto.KeyDown, tipodocumento.KeyDown, cassanstorico.KeyDown
        ' Same as Marca, but these four fields draw their values from storico.
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "storico", "", True, "", "")
    End Sub

    ' Questi campi non hanno una descrizione accanto: come Taglia e Nome utente, nulla da riempire.
    Private Sub Marca_TextChanged(sender As Object, e As EventArgs) Handles Marca.TextChanged, Scaffale.TextChanged, Stagione.TextChanged, zona.TextChanged, Operatore.TextChanged, lotto.TextChanged, tipodocumento.TextChanged, cassanstorico.TextChanged

    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

End Class
