' Moves the form's invoice series to the next letter in the Progressivi1 table for the current
' document type and warehouse, and proposes that series' next number.
Imports System.Deployment
Imports System.Drawing.Printing

Imports ADODB

Imports Elreren
Imports System.Net.Mail

Partial Public Class frmBolletta
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Prendo il numero di fattura
        Dim CnT As New Recordset
        ' Apostrophes in FlagProvenienza are doubled so the quoted SQL literal stays valid; rows
        ' for warehouse 0 are read as well, ordered by letter.
        CnT.Open("Select * from Progressivi1 WHERE TIPO='" & Replace(FlagProvenienza, "'", "''") & "' and (magazzino=0 or magazzino=" & MagazzinoMain & ") order by lettera", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        While Not CnT.EOF
            ' With letters A, B and C, a current B selects C and shows C's stored numero plus one.
            If CnT.Fields("lettera").Value = lettera.Text Then
                CnT.MoveNext()
                If CnT.EOF = False Then
                    lettera.Text = CnT.Fields("lettera").Value
                    Nfattura.Text = mylibreria.Nulloto0(CnT.Fields("numero").Value) + 1
                    Exit While
                Else
                    ' Past the last letter the series wraps to the first row, so C gives A.
                    CnT.MoveFirst()
                    lettera.Text = CnT.Fields("lettera").Value
                    Nfattura.Text = mylibreria.Nulloto0(CnT.Fields("numero").Value) + 1
                End If
            End If

            CnT.MoveNext()
        End While
        CnT.Close()
    End Sub
End Class
