Imports System.Data.Entity.Migrations

''' <summary>
''' Attivazione del programma: mostrata a periodo di prova terminato. Il codice digitato è
''' confrontato come in ClassiVarie.ControlloPeriodoProva e, se corrisponde, salvato in
''' ParametriObj.keycodeB; vale dal prossimo avvio.
''' </summary>
Public Class FrmProtez1

    Private Sub FrmProtez1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ragionesociale.Text = ParametriObj.RagioneSoc
        partitaiva.Text = ParametriObj.PartitaIva
    End Sub

    Private Sub btn_attiva_Click(sender As Object, e As EventArgs) Handles btn_attiva.Click
        If IsNumeric(codiceattivazione.Text) AndAlso CDbl(codiceattivazione.Text) = Keycode(My.Application.Info.Title.ToLower & UCase(Replace(ParametriObj.RagioneSoc & ParametriObj.PartitaIva, " ", ""))) Then
            Using db As New Welvovik0.DBWelvovik
                ParametriObj.keycodeB = CInt(codiceattivazione.Text)
                db.ParametriObjs.AddOrUpdate(ParametriObj)
                db.SaveChanges()
            End Using
            MsgBox("Attivazione eseguita. Riavviare il programma", MsgBoxStyle.Information)
            Me.Close()
        Else
            MsgBox("Codice di attivazione errato", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
