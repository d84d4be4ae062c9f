Imports ADODB
Public Class frmTestECR
    ''' <summary>
    ''' One instance for the life of the form: Load configures it and the send button uses it.
    ''' </summary>
    Dim Registratore As New ECR.ECR

    Private Sub frmTestECR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Collegamento del registratore come lo legge la cassa (FrmCassa): parametri di questo pc.
        Dim prt As New ADODB.Recordset
        ' Reads the connection settings of this PC. If there is no row, the ECR keeps its own
        ' defaults.
        prt.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not prt.BOF Then
            Registratore.Seriale = prt("seriale").Value
            Registratore.CommXonXoffPorta = prt("CommXonXoffPorta").Value.ToString
            Registratore.CommXonXoffVelocita = prt("CommXonXoffVelocità").Value.ToString
            Registratore.Ethernet = prt("Ethernet").Value
            Registratore.IPAddressEcr = prt("IPAddressEcr").Value.ToString
            Registratore.PortaEcr = CdblX(prt("PortaEcr").Value)
        End If
        prt.Close()
        ' The address label shows port and speed when Seriale is set, and ip:port when Ethernet is
        ' set. Both appear if both flags are set.
        indirizzo.Text = IIf(Registratore.Seriale, Registratore.CommXonXoffPorta & " " & Registratore.CommXonXoffVelocita & " ", "") &
            IIf(Registratore.Ethernet, Registratore.IPAddressEcr & ":" & Registratore.PortaEcr, "")
    End Sub

    Private Sub btn_invia_Click(sender As Object, e As EventArgs) Handles btn_invia.Click
        ' A one-line test sale of 0.01 at 22% VAT, paid with exactly 0.01 in cash.
        Dim v As New ECR.Vendita
        v.Codice = "TEST"
        v.Descrizione = "PROVA ECR"
        v.Quantita = 1
        v.Prezzo = 0.01
        v.AliquotaIva = 22
        Registratore.Venditas = New List(Of ECR.Vendita) From {v}
        Registratore.Contanti = 0.01
        Registratore.TipoPagamento = 1
        Dim ListaComandi As List(Of String) = Registratore.StampaScontrinoXonXoff()
        ' The commands appear in the text box before sending, so they are visible even if the send
        ' fails.
        comandi.Text = String.Join(vbCrLf, ListaComandi)
        Registratore.SendDataToEcr(ListaComandi)
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
