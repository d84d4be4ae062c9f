Partial Public Class FrmArticoloScaricoUscita
    Inherits System.Windows.Forms.Form

    Dim flagVincitaOmbrellone As Boolean = False
    Dim FidelityTotaleSpesaAccumulato As Decimal = 0

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        data.Text = Today
        ' Keeps the first five characters of the time of day, so 09:41:07.1234567 shows as
        ' "09:41".
        ora.Text = Microsoft.VisualBasic.Left(Now.TimeOfDay.ToString(), 5)
        codmovimento.Text = IdCausaleVenditaMain

        Dim rs As New ADODB.Recordset
        ' Finds the highest operation number for movements of type 1 dated today in the current
        ' warehouse.
        rs.Open("select max(NOperazione) as NOperazione from storico where magazzino=" & MagazzinoMain & " and  data=curdate() and tipomov=1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.BOF = False Then
            ' MAX over no rows still returns one row holding NULL, so this branch also runs then;
            ' a stored maximum of 7 gives 8.
            noperazione.Text = Nulloto0(rs.Fields("Noperazione").Value) + 1
        Else
            noperazione.Text = 1
        End If
        rs.Close()


    End Sub

End Class
