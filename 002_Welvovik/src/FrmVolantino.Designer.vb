<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVolantino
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
        Me.ricerca = New System.Windows.Forms.TextBox()
        Me.btn_cerca = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.titolo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nomefile = New System.Windows.Forms.TextBox()
        Me.btn_stampa = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.Text = "Codice / descrizione"
        Me.Label1.AutoSize = True
        '
        'ricerca
        '
        Me.ricerca.Location = New System.Drawing.Point(130, 12)
        Me.ricerca.Name = "ricerca"
        Me.ricerca.Size = New System.Drawing.Size(250, 20)
        '
        'btn_cerca
        '
        Me.btn_cerca.Location = New System.Drawing.Point(390, 10)
        Me.btn_cerca.Name = "btn_cerca"
        Me.btn_cerca.Size = New System.Drawing.Size(90, 23)
        Me.btn_cerca.Text = "Aggiungi"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.Text = "Titolo"
        Me.Label2.AutoSize = True
        '
        'titolo
        '
        Me.titolo.Location = New System.Drawing.Point(130, 38)
        Me.titolo.Name = "titolo"
        Me.titolo.Size = New System.Drawing.Size(350, 20)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.Text = "File PDF"
        Me.Label3.AutoSize = True
        '
        'nomefile
        '
        Me.nomefile.Location = New System.Drawing.Point(130, 64)
        Me.nomefile.Name = "nomefile"
        Me.nomefile.Size = New System.Drawing.Size(350, 20)
        '
        'btn_stampa
        '
        Me.btn_stampa.Location = New System.Drawing.Point(500, 10)
        Me.btn_stampa.Name = "btn_stampa"
        Me.btn_stampa.Size = New System.Drawing.Size(130, 23)
        Me.btn_stampa.Text = "Stampa volantino"
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(698, 10)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(90, 23)
        Me.btn_chiudi.Text = "Chiudi"
        '
        'griglia
        '
        Me.griglia.Location = New System.Drawing.Point(12, 95)
        Me.griglia.Name = "griglia"
        Me.griglia.Size = New System.Drawing.Size(776, 413)
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'FrmVolantino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 520)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_stampa)
        Me.Controls.Add(Me.nomefile)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.titolo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_cerca)
        Me.Controls.Add(Me.ricerca)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FrmVolantino"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Volantino"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ricerca As System.Windows.Forms.TextBox
    Friend WithEvents btn_cerca As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents titolo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nomefile As System.Windows.Forms.TextBox
    Friend WithEvents btn_stampa As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
End Class
