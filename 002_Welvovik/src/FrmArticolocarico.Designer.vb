<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmArticolocarico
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Me.idarticolo = New System.Windows.Forms.Label()
        Me.CODICE = New System.Windows.Forms.Label()
        Me.descrizione = New Welvovik.TestoG()
        Me.UM1 = New System.Windows.Forms.Label()
        Me.esistenza1 = New System.Windows.Forms.Label()
        Me.quantità = New Welvovik.TestoG()
        Me.prezzo = New Welvovik.TestoG()
        Me.sconto1 = New Welvovik.TestoG()
        Me.sconto2 = New Welvovik.TestoG()
        Me.sconto3 = New Welvovik.TestoG()
        Me.sconto4 = New Welvovik.TestoG()
        Me.prezzo1 = New Welvovik.TestoG()
        Me.prezzo2 = New Welvovik.TestoG()
        Me.prezzo3 = New Welvovik.TestoG()
        Me.lotto = New Welvovik.TestoG()
        Me.Scadenza = New Welvovik.TestoG()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.Bt_annulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'idarticolo
        '
        Me.idarticolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idarticolo.Location = New System.Drawing.Point(110, 9)
        Me.idarticolo.Name = "idarticolo"
        Me.idarticolo.Size = New System.Drawing.Size(61, 23)
        '
        'CODICE
        '
        Me.CODICE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CODICE.Location = New System.Drawing.Point(110, 35)
        Me.CODICE.Name = "CODICE"
        Me.CODICE.Size = New System.Drawing.Size(160, 23)
        '
        'descrizione
        '
        Me.descrizione.Location = New System.Drawing.Point(110, 61)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(330, 20)
        Me.descrizione.TabIndex = 0
        Me.descrizione.Tipo = 0
        '
        'UM1
        '
        Me.UM1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UM1.Location = New System.Drawing.Point(110, 87)
        Me.UM1.Name = "UM1"
        Me.UM1.Size = New System.Drawing.Size(61, 23)
        '
        'esistenza1
        '
        Me.esistenza1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.esistenza1.Location = New System.Drawing.Point(300, 87)
        Me.esistenza1.Name = "esistenza1"
        Me.esistenza1.Size = New System.Drawing.Size(84, 23)
        '
        'quantità
        '
        Me.quantità.Location = New System.Drawing.Point(110, 113)
        Me.quantità.Name = "quantità"
        Me.quantità.Size = New System.Drawing.Size(84, 20)
        Me.quantità.TabIndex = 1
        Me.quantità.Tipo = 0
        '
        'prezzo
        '
        Me.prezzo.Location = New System.Drawing.Point(110, 139)
        Me.prezzo.Name = "prezzo"
        Me.prezzo.Size = New System.Drawing.Size(84, 20)
        Me.prezzo.TabIndex = 2
        Me.prezzo.Tipo = 0
        '
        'sconto1
        '
        Me.sconto1.Location = New System.Drawing.Point(110, 165)
        Me.sconto1.Name = "sconto1"
        Me.sconto1.Size = New System.Drawing.Size(39, 20)
        Me.sconto1.TabIndex = 3
        Me.sconto1.Tipo = 0
        '
        'sconto2
        '
        Me.sconto2.Location = New System.Drawing.Point(155, 165)
        Me.sconto2.Name = "sconto2"
        Me.sconto2.Size = New System.Drawing.Size(39, 20)
        Me.sconto2.TabIndex = 4
        Me.sconto2.Tipo = 0
        '
        'sconto3
        '
        Me.sconto3.Location = New System.Drawing.Point(200, 165)
        Me.sconto3.Name = "sconto3"
        Me.sconto3.Size = New System.Drawing.Size(39, 20)
        Me.sconto3.TabIndex = 5
        Me.sconto3.Tipo = 0
        '
        'sconto4
        '
        Me.sconto4.Location = New System.Drawing.Point(245, 165)
        Me.sconto4.Name = "sconto4"
        Me.sconto4.Size = New System.Drawing.Size(39, 20)
        Me.sconto4.TabIndex = 6
        Me.sconto4.Tipo = 0
        '
        'prezzo1
        '
        Me.prezzo1.Location = New System.Drawing.Point(110, 191)
        Me.prezzo1.Name = "prezzo1"
        Me.prezzo1.Size = New System.Drawing.Size(84, 20)
        Me.prezzo1.TabIndex = 7
        Me.prezzo1.Tipo = 0
        '
        'prezzo2
        '
        Me.prezzo2.Location = New System.Drawing.Point(110, 217)
        Me.prezzo2.Name = "prezzo2"
        Me.prezzo2.Size = New System.Drawing.Size(84, 20)
        Me.prezzo2.TabIndex = 8
        Me.prezzo2.Tipo = 0
        '
        'prezzo3
        '
        Me.prezzo3.Location = New System.Drawing.Point(110, 243)
        Me.prezzo3.Name = "prezzo3"
        Me.prezzo3.Size = New System.Drawing.Size(84, 20)
        Me.prezzo3.TabIndex = 9
        Me.prezzo3.Tipo = 0
        '
        'lotto
        '
        Me.lotto.Location = New System.Drawing.Point(110, 269)
        Me.lotto.Name = "lotto"
        Me.lotto.Size = New System.Drawing.Size(120, 20)
        Me.lotto.TabIndex = 10
        Me.lotto.Tipo = 0
        '
        'Scadenza
        '
        Me.Scadenza.Location = New System.Drawing.Point(110, 295)
        Me.Scadenza.Name = "Scadenza"
        Me.Scadenza.Size = New System.Drawing.Size(84, 20)
        Me.Scadenza.TabIndex = 11
        Me.Scadenza.Tipo = 1
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(12, 12)
        Label1.Name = "Label1"
        Label1.Text = "Id"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(12, 38)
        Label2.Name = "Label2"
        Label2.Text = "Codice"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(12, 64)
        Label3.Name = "Label3"
        Label3.Text = "Descrizione"
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(12, 90)
        Label4.Name = "Label4"
        Label4.Text = "U.M."
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(12, 90)
        Label5.Name = "Label5"
        Label5.Text = "Esistenza"
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Location = New System.Drawing.Point(12, 116)
        Label6.Name = "Label6"
        Label6.Text = "Quantità"
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(12, 142)
        Label7.Name = "Label7"
        Label7.Text = "Costo"
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(12, 168)
        Label8.Name = "Label8"
        Label8.Text = "Sconti"
        '
        'Label12
        '
        Label12.AutoSize = True
        Label12.Location = New System.Drawing.Point(12, 194)
        Label12.Name = "Label12"
        Label12.Text = "Prezzo 1"
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(12, 220)
        Label13.Name = "Label13"
        Label13.Text = "Prezzo 2"
        '
        'Label14
        '
        Label14.AutoSize = True
        Label14.Location = New System.Drawing.Point(12, 246)
        Label14.Name = "Label14"
        Label14.Text = "Prezzo 3"
        '
        'Label15
        '
        Label15.AutoSize = True
        Label15.Location = New System.Drawing.Point(12, 272)
        Label15.Name = "Label15"
        Label15.Text = "Lotto"
        '
        'Label16
        '
        Label16.AutoSize = True
        Label16.Location = New System.Drawing.Point(12, 298)
        Label16.Name = "Label16"
        Label16.Text = "Scadenza"
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(460, 9)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(117, 50)
        Me.btn_ok.TabIndex = 12
        Me.btn_ok.Text = "Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'Bt_annulla
        '
        Me.Bt_annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Bt_annulla.Location = New System.Drawing.Point(460, 290)
        Me.Bt_annulla.Name = "Bt_annulla"
        Me.Bt_annulla.Size = New System.Drawing.Size(117, 29)
        Me.Bt_annulla.TabIndex = 13
        Me.Bt_annulla.Text = "Annulla"
        Me.Bt_annulla.UseVisualStyleBackColor = True
        '
        'FrmArticolocarico
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Bt_annulla
        Me.ClientSize = New System.Drawing.Size(590, 330)
        Me.Controls.Add(Me.idarticolo)
        Me.Controls.Add(Me.CODICE)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.UM1)
        Me.Controls.Add(Me.esistenza1)
        Me.Controls.Add(Me.quantità)
        Me.Controls.Add(Me.prezzo)
        Me.Controls.Add(Me.sconto1)
        Me.Controls.Add(Me.sconto2)
        Me.Controls.Add(Me.sconto3)
        Me.Controls.Add(Me.sconto4)
        Me.Controls.Add(Me.prezzo1)
        Me.Controls.Add(Me.prezzo2)
        Me.Controls.Add(Me.prezzo3)
        Me.Controls.Add(Me.lotto)
        Me.Controls.Add(Me.Scadenza)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Label15)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.Bt_annulla)
        Me.KeyPreview = True
        Me.Name = "FrmArticolocarico"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Magazzino carico"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents idarticolo As System.Windows.Forms.Label
    Friend WithEvents CODICE As System.Windows.Forms.Label
    Friend WithEvents descrizione As TestoG
    Friend WithEvents UM1 As System.Windows.Forms.Label
    Friend WithEvents esistenza1 As System.Windows.Forms.Label
    Friend WithEvents quantità As TestoG
    Friend WithEvents prezzo As TestoG
    Friend WithEvents sconto1 As TestoG
    Friend WithEvents sconto2 As TestoG
    Friend WithEvents sconto3 As TestoG
    Friend WithEvents sconto4 As TestoG
    Friend WithEvents prezzo1 As TestoG
    Friend WithEvents prezzo2 As TestoG
    Friend WithEvents prezzo3 As TestoG
    Friend WithEvents lotto As TestoG
    Friend WithEvents Scadenza As TestoG
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents Bt_annulla As System.Windows.Forms.Button
End Class
