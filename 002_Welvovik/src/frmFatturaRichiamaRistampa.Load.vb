Imports ADODB

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Joins the form's commands to their handlers, fills the document types and shows the
    ''' documents of the current year.
    ''' </summary>
    Private Sub frmFatturaRichiamaRistampa_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Each AddHandler adds one more subscription, so this wiring must run only once per form
        ' instance, or every handler would run once per extra call.
        AddHandler btn_ok.Click, AddressOf btn_ok_Click
        ' Button12 shares btn_ok's handler, so both buttons run the same action.
        AddHandler Button12.Click, AddressOf btn_ok_Click
        AddHandler btn_ristampa.Click, AddressOf btn_ristampa_Click
        AddHandler btn_ingriglia.Click, AddressOf btn_ingriglia_Click
        AddHandler btn_modificadettaglio.Click, AddressOf btn_modificadettaglio_Click
        ' Button4 is the delete button and is wired to btn_elimina_Click.
        AddHandler Button4.Click, AddressOf btn_elimina_Click
        AddHandler Button2.Click, AddressOf Button2_Click
        AddHandler Button3.Click, AddressOf Button3_Click
        AddHandler Button8.Click, AddressOf Button8_Click
        ' Closing needs no named handler, so the lambda only calls Close on this form.
        AddHandler btn_chiudi.Click, Sub() Close()
        AddHandler Avanti.Click, AddressOf Avanti_Click
        AddHandler Indietro.Click, AddressOf Indietro_Click
        AddHandler Label4.DoubleClick, AddressOf Label4_DoubleClick
        AddHandler idcliente.KeyDown, AddressOf idcliente_KeyDown
        AddHandler idcliente.TextChanged, AddressOf idcliente_TextChanged
        AddHandler codicecig.KeyDown, AddressOf codicecig_KeyDown
        AddHandler griglia.KeyDown, AddressOf griglia_KeyDown
        AddHandler griglia.CellEndEdit, AddressOf griglia_CellEndEdit
        AddHandler griglia.CellMouseClick, AddressOf griglia_CellMouseClick
        AddHandler griglia.ColumnWidthChanged, AddressOf griglia_ColumnWidthChanged
        AddHandler griglia.ColumnHeaderMouseClick, AddressOf griglia_ColumnHeaderMouseClick
        ' griglia_SelectionChanged copies the first cell of the current row into idfattura, and
        ' the detail-edit, ledger and account buttons read the invoice id from that box.
        AddHandler griglia.SelectionChanged, AddressOf griglia_SelectionChanged
        AddHandler griglia.RowPrePaint, AddressOf griglia_RowPrePaint
        AddHandler griglia.DataError, AddressOf griglia_DataError
        AddHandler ImpostaFlagFATTURATOToolStripMenuItem.Click, AddressOf ImpostaFlagFATTURATOToolStripMenuItem_Click
        AddHandler ImpostaFlagNONFATTURATOToolStripMenuItem.Click, AddressOf ImpostaFlagNONFATTURATOToolStripMenuItem_Click
        AddHandler SelezionaTuttiToolStripMenuItem.Click, AddressOf SelezionaTuttiToolStripMenuItem_Click
        ' Utility menu
        AddHandler ToolStripMenuItem9.Click, AddressOf ToolStripMenuItem9_Click
        AddHandler ToolStripMenuItem10.Click, AddressOf ToolStripMenuItem10_Click
        AddHandler ToolStripMenuItem22.Click, AddressOf ToolStripMenuItem22_Click
        ' The article summary takes its invoice ids from the first cell of every row of griglia,
        ' so it covers whatever the grid lists at the time.
        AddHandler RiepilogoArticoliDeiDocumentiToolStripMenuItem.Click, AddressOf RiepilogoArticoliDeiDocumentiToolStripMenuItem_Click
        AddHandler ToolStripMenuItem8.Click, AddressOf ToolStripMenuItem8_Click_1
        ' This handler selects each grid row in turn and calls btn_ristampa_Click with
        ' flagDaCreaPDF set for the length of each call.
        AddHandler CreaPDFDocumentiSulDesktopToolStripMenuItem.Click, AddressOf CreaPDFDocumentiSulDesktopToolStripMenuItem_Click
        AddHandler ToolStripMenuItem15.Click, AddressOf ToolStripMenuItem15_Click
        AddHandler ToolStripMenuItem20.Click, AddressOf ToolStripMenuItem20_Click
        AddHandler ToolStripMenuItem19.Click, AddressOf ToolStripMenuItem19_Click
        AddHandler ToolStripMenuItem21.Click, AddressOf ToolStripMenuItem21_Click
        AddHandler CreaFileExportToolStripMenuItem.Click, AddressOf CreaFileExportToolStripMenuItem_Click
        AddHandler ModificaDocumentiDiCaricoB.Click, AddressOf ModificaDocumentiDiCaricoB_Click
        AddHandler ToolStripMenuItem14.Click, AddressOf ToolStripMenuItem14_Click
        AddHandler ToolStripMenuItem1.Click, AddressOf ToolStripMenuItem1_Click_1
        AddHandler ResetColonneToolStripMenuItem.Click, AddressOf ResetColonneToolStripMenuItem_Click
        AddHandler ParametriToolStripMenuItem1.Click, AddressOf ParametriToolStripMenuItem1_Click
        AddHandler VersioneLightToolStripMenuItem.Click, AddressOf VersioneLightToolStripMenuItem_Click
        AddHandler TabellaCodiciIvaToolStripMenuItem1.Click, AddressOf TabellaCodiciIvaToolStripMenuItem1_Click
        AddHandler TabellaCodiciPagamentoToolStripMenuItem1.Click, AddressOf TabellaCodiciPagamentoToolStripMenuItem1_Click
        ' Fattura elettronica menu
        AddHandler CreaFatturaElettronicaToolStripMenuItem.Click, AddressOf CreaFatturaElettronicaToolStripMenuItem_Click
        AddHandler ToolStripMenuItem4.Click, AddressOf ToolStripMenuItem4_Click
        AddHandler ToolStripMenuItem3.Click, AddressOf ToolStripMenuItem3_Click
        AddHandler ToolStripMenuItem17.Click, AddressOf ToolStripMenuItem17_Click_1
        AddHandler ToolStripMenuItem18.Click, AddressOf ToolStripMenuItem18_Click
        AddHandler LeggiFatturaElettronicaReport.Click, AddressOf LeggiFatturaElettronicToolStripMenuItem_Click
        AddHandler ToolStripMenuItem2.Click, AddressOf ToolStripMenuItem2_Click
        AddHandler ToolStripMenuItem16.Click, AddressOf ToolStripMenuItem16_Click
        AddHandler ToolStripMenuItem12.Click, AddressOf ToolStripMenuItem12_Click
        AddHandler ToolStripMenuItem13.Click, AddressOf ToolStripMenuItem13_Click
        ' This item lists every .xml and .p7m file of the chosen folder into griglia, replacing
        ' the grid's columns.
        AddHandler LeggiFatturaElettronicaToolStripMenuItem.Click, AddressOf LeggiFatturaElettronicaToolStripMenuItem_Click
        AddHandler LeggiRigaNToolStripMenuItem.Click, AddressOf LeggiRigaNToolStripMenuItem_Click
        AddHandler InviaPECAdSDIToolStripMenuItem.Click, AddressOf InviaPECAdSDIToolStripMenuItem_Click
        AddHandler ParametriFEToolStripMenuItem.Click, AddressOf ParametriFEToolStripMenuItem_Click
        AddHandler ImportOrtomagToolStripMenuItem.Click, AddressOf ImportOrtomagToolStripMenuItem_Click
        AddHandler ImportVisualplaningToolStripMenuItem.Click, AddressOf ImportVisualplaningToolStripMenuItem_Click
        AddHandler ToolStripMenuItem7.Click, AddressOf ToolStripMenuItem7_Click
        AddHandler ToolStripMenuItem5.Click, AddressOf ToolStripMenuItem5_Click
        AddHandler ToolStripMenuItem6.Click, AddressOf ToolStripMenuItem6_Click
        AddHandler ToolStripMenuItem11.Click, AddressOf ToolStripMenuItem11_Click
        AddHandler TabellaCodiciPagamentoToolStripMenuItem.Click, AddressOf TabellaCodiciPagamentoToolStripMenuItem_Click

        ' The range runs from January 1 of the current year to today. Both texts are built as
        ' day/month/year.
        dalladata.Text = "01/01/" & Today.Year
        alladata.Text = Today.ToString("dd/MM/yyyy")
        ' The type list is filled, and the last-used type selected, before the grid is loaded.
        RiempiTipoDocumento()
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Fills the document-type list with the empty choice, IMMEDIATA/DIFFERITA and the types found
    ''' among the issued (or, in received-documents mode, received) documents, then selects the
    ''' type this PC used last.
    ''' </summary>
    Private Sub RiempiTipoDocumento()
        Dim rs As New ADODB.Recordset
        tipodocumento.Items.Clear()
        ' The empty entry is always item 0, so an empty saved type still finds a match in the
        ' list.
        tipodocumento.Items.Add("")
        tipodocumento.Items.Add("IMMEDIATA/DIFFERITA")
        ' If(chkdocumentiricevuti, 1, 0) picks movement type 1 for received documents and 0 for
        ' issued ones. The field starts False, so at load only issued types (0) are read.
        rs.Open("select distinct tipodocumento from fatturedati where tipomovimento=" & If(chkdocumentiricevuti, 1, 0) & " order by tipodocumento", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        While Not rs.EOF
            ' Convert.ToString turns a DBNull field into "", so both null and empty types are
            ' skipped and appear only as the fixed empty entry.
            If Convert.ToString(rs.Fields(0).Value) <> "" Then tipodocumento.Items.Add(rs.Fields(0).Value.ToString)
            rs.MoveNext()
        End While
        rs.Close()
        ' The saved type is read for this PC's identifier. Convert.ToString turns Nothing or
        ' DBNull into "", so a PC with no saved type gets "".
        Dim ultimo As String = Convert.ToString(PrimoCampoPrimoRecord("select tipodocumentorichiamo from parametriperpc where identificativopc=" & IdentificativoPc))
        ' A saved type is selected only if it is still in the list. A type that no longer appears
        ' among the documents leaves the selection unchanged, and "" selects the empty entry.
        If tipodocumento.Items.Contains(ultimo) Then tipodocumento.Text = ultimo
    End Sub

End Class
