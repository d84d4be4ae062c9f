<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmricetta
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
        Me.codice = New System.Windows.Forms.TextBox()
        Me.descrizione = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.componente = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.quantita = New Welvovik.TestoG()
        Me.btn_aggiungi = New System.Windows.Forms.Button()
        Me.btn_elimina = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.costototale = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.Text = "Articolo composto"
        Me.Label1.AutoSize = True
        '
        'codice
        '
        Me.codice.Location = New System.Drawing.Point(115, 12)
        Me.codice.Name = "codice"
        Me.codice.Size = New System.Drawing.Size(150, 20)
        '
        'descrizione
        '
        Me.descrizione.Location = New System.Drawing.Point(275, 15)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(350, 13)
        Me.descrizione.Text = ""
        Me.descrizione.AutoSize = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.Text = "Componente"
        Me.Label2.AutoSize = True
        '
        'componente
        '
        Me.componente.Location = New System.Drawing.Point(115, 38)
        Me.componente.Name = "componente"
        Me.componente.Size = New System.Drawing.Size(150, 20)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(275, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.Text = "Quantità"
        Me.Label3.AutoSize = True
        '
        'quantita
        '
        Me.quantita.Location = New System.Drawing.Point(330, 38)
        Me.quantita.Name = "quantita"
        Me.quantita.Size = New System.Drawing.Size(80, 20)
        Me.quantita.Tipo = 0
        '
        'btn_aggiungi
        '
        Me.btn_aggiungi.Location = New System.Drawing.Point(420, 36)
        Me.btn_aggiungi.Name = "btn_aggiungi"
        Me.btn_aggiungi.Size = New System.Drawing.Size(90, 23)
        Me.btn_aggiungi.Text = "Aggiungi"
        '
        'btn_elimina
        '
        Me.btn_elimina.Location = New System.Drawing.Point(520, 36)
        Me.btn_elimina.Name = "btn_elimina"
        Me.btn_elimina.Size = New System.Drawing.Size(90, 23)
        Me.btn_elimina.Text = "Elimina riga"
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(658, 10)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(90, 23)
        Me.btn_chiudi.Text = "Chiudi"
        '
        'griglia
        '
        Me.griglia.Location = New System.Drawing.Point(12, 70)
        Me.griglia.Name = "griglia"
        Me.griglia.Size = New System.Drawing.Size(736, 390)
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.ReadOnly = True
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'costototale
        '
        Me.costototale.Location = New System.Drawing.Point(12, 470)
        Me.costototale.Name = "costototale"
        Me.costototale.Size = New System.Drawing.Size(200, 13)
        Me.costototale.Text = ""
        Me.costototale.AutoSize = True
        '
        'frmricetta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 500)
        Me.Controls.Add(Me.costototale)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_elimina)
        Me.Controls.Add(Me.btn_aggiungi)
        Me.Controls.Add(Me.quantita)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.componente)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmricetta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ricette / distinta base"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents codice As System.Windows.Forms.TextBox
    Friend WithEvents descrizione As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents componente As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents quantita As Welvovik.TestoG
    Friend WithEvents btn_aggiungi As System.Windows.Forms.Button
    Friend WithEvents btn_elimina As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents costototale As System.Windows.Forms.Label
End Class
