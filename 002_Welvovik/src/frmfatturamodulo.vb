Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports MadMilkman.Ini

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmfatturamodulo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declares the controls of a designer-generated Windows Forms form: unnumbered labels, the
    ''' piepagina label, sets of labels numbered 8 to 15, and one grid. Friend access lets other
    ''' code in the same assembly read and set these controls directly. WithEvents lets methods
    ''' attach to their events through Handles clauses. Each numbered set holds labels named codiva,
    ''' prezzot, prezzo, quantita, descrizione and um followed by that number.
    ''' </summary>
    Friend WithEvents Label30 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents piepagina As Label
    ''' <summary>
    ''' Rows 8 to 15 do not all follow one naming pattern. Row 8 has pre where the other rows have
    ''' prezzo, and row 9 has u where the others have um. Rows 11 to 15 have a LabelN field where
    ''' rows 8 to 10 have quantita. Any code that finds these labels by building a name from the row
    ''' number must allow for these names.
    ''' </summary>
    Friend WithEvents codiva8 As Label
    Friend WithEvents prezzot8 As Label
    Friend WithEvents pre As Label
    Friend WithEvents quantita8 As Label
    Friend WithEvents descrizione8 As Label
    Friend WithEvents um8 As Label
    Friend WithEvents codiva9 As Label
    Friend WithEvents prezzot9 As Label
    Friend WithEvents prezzo9 As Label
    Friend WithEvents quantita9 As Label
    Friend WithEvents descrizione9 As Label
    Friend WithEvents u As Label
    Friend WithEvents codiva10 As Label
    Friend WithEvents prezzot10 As Label
    Friend WithEvents prezzo10 As Label
    Friend WithEvents quantita10 As Label
    Friend WithEvents descrizione10 As Label
    Friend WithEvents um10 As Label
    Friend WithEvents codiva11 As Label
    Friend WithEvents prezzot11 As Label
    Friend WithEvents prezzo11 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents descrizione11 As Label
    Friend WithEvents um11 As Label
    Friend WithEvents codiva12 As Label
    Friend WithEvents prezzot12 As Label
    Friend WithEvents prezzo12 As Label
    Friend WithEvents Label60 As Label
    Friend WithEvents descrizione12 As Label
    Friend WithEvents um12 As Label
    Friend WithEvents codiva13 As Label
    Friend WithEvents prezzot13 As Label
    Friend WithEvents prezzo13 As Label
    Friend WithEvents Label66 As Label
    Friend WithEvents descrizione13 As Label
    Friend WithEvents um13 As Label
    Friend WithEvents codiva14 As Label
    Friend WithEvents prezzot14 As Label
    Friend WithEvents prezzo14 As Label
    Friend WithEvents Label72 As Label
    Friend WithEvents descrizione14 As Label
    Friend WithEvents um14 As Label
    Friend WithEvents codiva15 As Label
    Friend WithEvents prezzot15 As Label
    Friend WithEvents prezzo15 As Label
    Friend WithEvents Label78 As Label
    Friend WithEvents descrizione15 As Label
    Friend WithEvents um15 As Label
    ''' <summary>
    ''' Label81 through Label98 come after the numbered sets and carry no row number in their names.
    ''' </summary>
    Friend WithEvents Label81 As Label
    Friend WithEvents Label82 As Label
    Friend WithEvents Label83 As Label
    Friend WithEvents Label84 As Label
    Friend WithEvents Label85 As Label
    Friend WithEvents Label86 As Label
    Friend WithEvents Label87 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents Label89 As Label
    Friend WithEvents Label90 As Label
    Friend WithEvents Label91 As Label
    Friend WithEvents Label92 As Label
    Friend WithEvents Label93 As Label
    Friend WithEvents Label94 As Label
    Friend WithEvents Label95 As Label
    Friend WithEvents Label96 As Label
    Friend WithEvents Label97 As Label
    Friend WithEvents Label98 As Label
    ''' <summary>
    ''' Griglia is the form's only DataGridView field, and WithEvents lets grid event handlers bind
    ''' to it with Handles.
    ''' </summary>
    Friend WithEvents Griglia As DataGridView

    ' Numero di copie da stampare 
    Public NCopie As Short

End Class
