<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmriparazione
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nriparazione = New Welvovik.TestoG()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.data = New Welvovik.TestoG()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.codcli = New Welvovik.TestoG()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.riferimento = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.descrizione = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.datariparazione = New Welvovik.TestoG()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dataritiro = New Welvovik.TestoG()
        Me.Id = New Welvovik.TestoG()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.Text = "Numero"
        Me.Label1.AutoSize = True
        '
        'nriparazione
        '
        Me.nriparazione.Location = New System.Drawing.Point(120, 12)
        Me.nriparazione.Name = "nriparazione"
        Me.nriparazione.Size = New System.Drawing.Size(80, 20)
        Me.nriparazione.Tipo = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(220, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.Text = "Data"
        Me.Label2.AutoSize = True
        '
        'data
        '
        Me.data.Location = New System.Drawing.Point(260, 12)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(90, 20)
        Me.data.Tipo = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.Text = "Codice cliente"
        Me.Label3.AutoSize = True
        '
        'codcli
        '
        Me.codcli.Location = New System.Drawing.Point(120, 38)
        Me.codcli.Name = "codcli"
        Me.codcli.Size = New System.Drawing.Size(80, 20)
        Me.codcli.Tipo = 0
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.Text = "Riferimento"
        Me.Label4.AutoSize = True
        '
        'riferimento
        '
        Me.riferimento.Location = New System.Drawing.Point(120, 64)
        Me.riferimento.Name = "riferimento"
        Me.riferimento.Size = New System.Drawing.Size(380, 20)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.Text = "Descrizione"
        Me.Label5.AutoSize = True
        '
        'descrizione
        '
        Me.descrizione.Location = New System.Drawing.Point(120, 90)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(380, 120)
        Me.descrizione.Multiline = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 223)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.Text = "Data riparazione"
        Me.Label6.AutoSize = True
        '
        'datariparazione
        '
        Me.datariparazione.Location = New System.Drawing.Point(120, 220)
        Me.datariparazione.Name = "datariparazione"
        Me.datariparazione.Size = New System.Drawing.Size(90, 20)
        Me.datariparazione.Tipo = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(260, 223)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.Text = "Data ritiro"
        Me.Label7.AutoSize = True
        '
        'dataritiro
        '
        Me.dataritiro.Location = New System.Drawing.Point(330, 220)
        Me.dataritiro.Name = "dataritiro"
        Me.dataritiro.Size = New System.Drawing.Size(90, 20)
        Me.dataritiro.Tipo = 1
        '
        'Id
        '
        Me.Id.Location = New System.Drawing.Point(430, 12)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(70, 20)
        Me.Id.Tipo = 0
        Me.Id.Visible = False
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(310, 290)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(90, 23)
        Me.btn_salva.Text = "Salva"
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(410, 290)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(90, 23)
        Me.btn_chiudi.Text = "Chiudi"
        '
        'Frmriparazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 330)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.dataritiro)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.datariparazione)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.riferimento)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.codcli)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nriparazione)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Frmriparazione"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scheda riparazione"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nriparazione As Welvovik.TestoG
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents data As Welvovik.TestoG
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents codcli As Welvovik.TestoG
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents riferimento As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents descrizione As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents datariparazione As Welvovik.TestoG
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dataritiro As Welvovik.TestoG
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
End Class
