''' <summary>
''' Comandi del menu per la cassa che nel Designer non avevano un gestore.
''' </summary>
Partial Class frmmenu

    ' Magazzino > Gestione cassa (Ctrl+A), Contabilità > Gestione cassa
    Private Sub GestioneCassaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestioneCassaToolStripMenuItem.Click, ToolStripMenuItem26.Click
        With New frmGestioneCassa
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ' Servizio > Gestione Ecr > Trasmetti elenco articoli ECR: l'anagrafica articoli (PLU) al
    ' registratore di cassa di questo pc, una riga per articolo come "Trasmetti PLU" della tentata vendita.
    Private Sub TrasmettiElencoArticoliECRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrasmettiElencoArticoliECRToolStripMenuItem.Click
        Dim rs, rs1 As New ADODB.Recordset
        rs.Open("select * from magazz order by descrizione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If MsgBox("Iniziare l'invio di n. " & rs.RecordCount & " articoli all'ECR. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            rs.Close()
            Exit Sub
        End If
        Dim lista As New List(Of String)
        While rs.EOF = False
            rs1.Open("select * from tab_iva where codice=" & Nulloto0(rs.Fields("codiceiva").Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim s As String = "IM," & rs.Fields("codice").Value & ",'" & Replace(Replace(Strings.Left(rs.Fields("Descrizione").Value.ToString, 16), ",", "."), "'", "") & "',0,0"
            s += "," & If(rs1.BOF = False AndAlso rs1.Fields("reparto").Value.ToString <> "", rs1.Fields("reparto").Value.ToString, "1")
            s += "," & Int(Nulloto0(rs.Fields("prezzo1").Value) * 100) & "," & Int(Nulloto0(rs.Fields("prezzo2").Value) * 100) & "," & Int(Nulloto0(rs.Fields("prezzo3").Value) * 100)
            lista.Add(s & vbNewLine)
            rs1.Close()
            rs.MoveNext()
        End While
        rs.Close()
        SendDataToEcr(lista)
    End Sub
End Class
