' Loads one row of the cAUSALImovimenti table by its ID into five properties: tipomovimento and
' two magazzino/segno pairs. When no row matches, the properties get an empty string or zero
' instead.
Imports ADODB

Public Class CausaleMovimento
    Public Property segno1 As Integer
    Public Property magazzino1 As Integer
    Public Property segno2 As Integer
    Public Property magazzino2 As Integer
    Public Property tipomovimento As String
    Public Sub New(ByVal idcausale As Integer)
        Dim Rs As New Recordset
        Rs.Open("select * from cAUSALImovimenti where ID=" & idcausale, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' On a freshly opened static recordset, BOF means the query matched no row. The recordset
        ' is closed before the early exit so it is not left open.
        If Rs.BOF Then
            Me.tipomovimento = ""
            Me.magazzino1 = 0
            Me.segno1 = 0
            Me.magazzino2 = 0
            Me.segno2 = 0
            Rs.Close()
            Exit Sub
        End If
        ' Only the first matching row is read.
        Me.tipomovimento = Rs.Fields("Tipomovimento").Value
        Me.magazzino2 = Rs.Fields("magazzino2").Value
        Me.segno2 = Rs.Fields("segno2").Value
        Me.magazzino1 = Rs.Fields("magazzino1").Value
        Me.segno1 = Rs.Fields("segno1").Value
        Rs.Close()
    End Sub
End Class
