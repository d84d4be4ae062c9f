<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCF_genera
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Me.Cognome = New System.Windows.Forms.TextBox()
        Me.Nome = New System.Windows.Forms.TextBox()
        Me.Sesso = New System.Windows.Forms.TextBox()
        Me.DataNascita = New Welvovik.TestoG()
        Me.CodiceComune = New System.Windows.Forms.TextBox()
        Me.CodiceFiscale = New System.Windows.Forms.TextBox()
        Me.btnGenera = New System.Windows.Forms.Button()
        Me.btnConferma = New System.Windows.Forms.Button()
        Me.cmdEsci = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(24, 20)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(156, 20)
        Label1.TabIndex = 20
        Label1.Text = "Cognome"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(24, 44)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(156, 20)
        Label2.TabIndex = 21
        Label2.Text = "Nome"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(24, 68)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(156, 20)
        Label3.TabIndex = 22
        Label3.Text = "Sesso (M/F)"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(24, 92)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(156, 20)
        Label4.TabIndex = 23
        Label4.Text = "Data di nascita"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(24, 116)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(156, 20)
        Label5.TabIndex = 24
        Label5.Text = "Codice comune (catastale)"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(24, 152)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(156, 20)
        Label6.TabIndex = 25
        Label6.Text = "Codice fiscale"
        '
        'Cognome
        '
        Me.Cognome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Cognome.Location = New System.Drawing.Point(186, 20)
        Me.Cognome.Name = "Cognome"
        Me.Cognome.Size = New System.Drawing.Size(270, 20)
        Me.Cognome.TabIndex = 0
        '
        'Nome
        '
        Me.Nome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Nome.Location = New System.Drawing.Point(186, 44)
        Me.Nome.Name = "Nome"
        Me.Nome.Size = New System.Drawing.Size(270, 20)
        Me.Nome.TabIndex = 1
        '
        'Sesso
        '
        Me.Sesso.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Sesso.Location = New System.Drawing.Point(186, 68)
        Me.Sesso.Name = "Sesso"
        Me.Sesso.Size = New System.Drawing.Size(40, 20)
        Me.Sesso.TabIndex = 2
        '
        'DataNascita
        '
        Me.DataNascita.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.DataNascita.Location = New System.Drawing.Point(186, 92)
        Me.DataNascita.Name = "DataNascita"
        Me.DataNascita.Size = New System.Drawing.Size(112, 20)
        Me.DataNascita.TabIndex = 3
        Me.DataNascita.Tipo = 1
        '
        'CodiceComune
        '
        Me.CodiceComune.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CodiceComune.Location = New System.Drawing.Point(186, 116)
        Me.CodiceComune.Name = "CodiceComune"
        Me.CodiceComune.Size = New System.Drawing.Size(60, 20)
        Me.CodiceComune.TabIndex = 4
        '
        'CodiceFiscale
        '
        Me.CodiceFiscale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CodiceFiscale.Location = New System.Drawing.Point(186, 152)
        Me.CodiceFiscale.Name = "CodiceFiscale"
        Me.CodiceFiscale.Size = New System.Drawing.Size(270, 20)
        Me.CodiceFiscale.TabIndex = 5
        Me.CodiceFiscale.ReadOnly = True
        '
        'btnGenera
        '
        Me.btnGenera.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenera.ForeColor = System.Drawing.Color.MediumBlue
        Me.btnGenera.Location = New System.Drawing.Point(24, 200)
        Me.btnGenera.Name = "btnGenera"
        Me.btnGenera.Size = New System.Drawing.Size(136, 48)
        Me.btnGenera.TabIndex = 6
        Me.btnGenera.Text = "Genera"
        '
        'btnConferma
        '
        Me.btnConferma.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConferma.ForeColor = System.Drawing.Color.MediumBlue
        Me.btnConferma.Location = New System.Drawing.Point(168, 200)
        Me.btnConferma.Name = "btnConferma"
        Me.btnConferma.Size = New System.Drawing.Size(136, 48)
        Me.btnConferma.TabIndex = 7
        Me.btnConferma.Text = "Conferma"
        '
        'cmdEsci
        '
        Me.cmdEsci.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEsci.ForeColor = System.Drawing.Color.MediumBlue
        Me.cmdEsci.Location = New System.Drawing.Point(312, 200)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(136, 48)
        Me.cmdEsci.TabIndex = 8
        Me.cmdEsci.Text = "Esci"
        '
        'FormCF_genera
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(472, 270)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.btnConferma)
        Me.Controls.Add(Me.btnGenera)
        Me.Controls.Add(Me.CodiceFiscale)
        Me.Controls.Add(Me.CodiceComune)
        Me.Controls.Add(Me.DataNascita)
        Me.Controls.Add(Me.Sesso)
        Me.Controls.Add(Me.Nome)
        Me.Controls.Add(Me.Cognome)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.Name = "FormCF_genera"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generazione codice fiscale"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cognome As System.Windows.Forms.TextBox
    Friend WithEvents Nome As System.Windows.Forms.TextBox
    Friend WithEvents Sesso As System.Windows.Forms.TextBox
    Friend WithEvents DataNascita As Welvovik.TestoG
    Friend WithEvents CodiceComune As System.Windows.Forms.TextBox
    Friend WithEvents CodiceFiscale As System.Windows.Forms.TextBox
    Friend WithEvents btnGenera As System.Windows.Forms.Button
    Friend WithEvents btnConferma As System.Windows.Forms.Button
    Friend WithEvents cmdEsci As System.Windows.Forms.Button
End Class
