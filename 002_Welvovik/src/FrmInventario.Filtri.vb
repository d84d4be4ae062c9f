' Computes a stock-duration index, saves and restores form options, and builds the article filter
' SQL for the inventory form. Load restores each checkbox from per-PC defaults that FormClosing
' writes back under the same keys, so a key renamed in one place must be renamed in the other.
' CreaQuery joins magazz to clienti and categoria and takes its WHERE text from Creawhere, which
' adds one condition per filled-in control. IndiceDiDurata replays the last year of storico
' movements to weigh stock held over time. Pressing F2 in the supplier, category or season field
' passes that control to helper routines, and Escape closes the form.
Imports System.Data.SqlClient
Imports ADODB
Partial Public Class FrmInventario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the number of days a year's quantity of tipomov 1 movements would take to consume
    ''' the article's average stock over the last 365 days, or 0 when the average stock or that
    ''' quantity is zero.
    ''' </summary>
    Private Function IndiceDiDurata(ByVal idArticolo As Integer) As Single
        Dim rs As Recordset = New Recordset
        Dim rs1 As Recordset = New Recordset
        Dim indice As Single = 0
        ' Starts from today's stock of the first warehouse only (esistenza1). The later steps
        ' rebuild its history backwards from this value.
        rs.Open("Select esistenza1 from magazz where id=" & idArticolo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        indice = rs("esistenza1").Value
        rs.Close()
        Dim oldData As Date
        oldData = DateAdd(DateInterval.Day, -365, Today)
        Dim SommaPass As Integer = 0
        Dim Indtot As Long = 0
        Dim Grandtot As Long = 0
        ' Subtracting the net effect of the year's type 1 and 2 movements rewinds the stock to
        ' what it was 365 days ago. NULL from an empty sum counts as 0.
        rs1.Open("select sum(quantita*segno*(-1)) as tot from storico where tipomov in (1,2) and storico.idarticolo=" & idArticolo & " and data > DATE_ADD(curdate(), INTERVAL -365 DAY)", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        indice += System.Convert.ToSingle([mylibreria].Nulloto0(rs1("tot").Value))
        rs1.Close()

        ' Sums quantita without segno, so it counts only the volume of tipomov 1 movements, not
        ' their direction.
        rs1.Open("select sum(quantita) as tot from storico where tipomov=1 and  storico.idarticolo=" & idArticolo & " and data > DATE_ADD(curdate(), INTERVAL -365 DAY)", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Grandtot = System.Convert.ToInt64([mylibreria].Nulloto0(rs1("tot").Value))
        rs1.Close()


        Dim pass As Integer
        ' The date order is required: each interval is weighted with the stock as it stood before
        ' the movement that closes it.
        rs.Open("Select * from storico where  tipomov in (1,2) and idarticolo=" & idArticolo & " and data> DATE_ADD(curdate(), INTERVAL -365 DAY) order by data", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do While Not rs.EOF
            ' Days since the previous movement, or since the start of the window for the first
            ' row.
            pass = DateDiff(DateInterval.Day, oldData, rs("data").Value)
            ' Stock-days for the interval, e.g. 15 units held for 100 days gives 1500.
            Dim acc As Single = pass * indice

            SommaPass += pass
            ' acc is Single and Indtot is Long, so each addition is converted to a whole number.
            Indtot += acc
            oldData = rs("data").Value

            ' The movement is applied only after its interval is counted, so the stock advances to
            ' its value after that date.
            indice += rs("quantita").Value * rs("segno").Value
            rs.MoveNext()
        Loop
        rs.Close()


        ' Adds the final interval, from the last movement up to today, weighted with the stock as
        ' it now stands.
        SommaPass += DateDiff(DateInterval.Day, oldData, Today)
        Indtot += DateDiff(DateInterval.Day, oldData, Today) * indice


        ' Average stock over the window. Example: stock 10 today, one tipomov 1 movement of 5 with
        ' segno -1 on day 100 of the window. The start stock is 15, Indtot = 100*15 + 265*10 =
        ' 4150, SommaPass = 365, stt ≈ 11.37.
        Dim stt As Single = CdblX(Indtot / SommaPass)
        Dim dds As Single = 0
        Dim u As Single = 0
        ' Turnover: with Grandtot 5, dds ≈ 0.44. The guard leaves 0 instead of dividing by zero.
        If stt <> 0 Then dds = Grandtot / stt
        ' Days per full turnover: 365 / 0.44 ≈ 830 in the example.
        If dds <> 0 Then u = SommaPass / dds

        Return u
    End Function

    ''' <summary>
    ''' Saves each option checkbox under the current PC's identifier, so each workstation keeps its
    ''' own settings. Load reads them back under the same names.
    ''' </summary>
    Private Sub FrmInventario_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ScriviValoredefault("chk_codice", chk_codice.Checked, IdentificativoPc)
        ScriviValoredefault("chk_codicebarre", chk_codicebarre.Checked, IdentificativoPc)

        ScriviValoredefault("chk_costo", chk_costo.Checked, IdentificativoPc)
        ScriviValoredefault("chk_costo", chk_costo.Checked, IdentificativoPc)
        ScriviValoredefault("chk_costoivato", chk_costoivato.Checked, IdentificativoPc)
        ScriviValoredefault("chk_prezzo1", chk_prezzo1.Checked, IdentificativoPc)
        ScriviValoredefault("chk_prezzo2", chk_prezzo2.Checked, IdentificativoPc)
        ScriviValoredefault("chk_prezzo3", chk_prezzo3.Checked, IdentificativoPc)
        ScriviValoredefault("chk_prezzolistino", chk_prezzolistino.Checked, IdentificativoPc)
        ScriviValoredefault("chk_quantita", chk_quantita.Checked, IdentificativoPc)
        ScriviValoredefault("chk_giacenza", chk_giacenza.Checked, IdentificativoPc)
        ScriviValoredefault("chk_codiceiva", chk_codiceiva.Checked, IdentificativoPc)
        ScriviValoredefault("chk_categoria", chk_categoria.Checked, IdentificativoPc)
        ScriviValoredefault("chk_fornitore", chk_fornitore.Checked, IdentificativoPc)
        ScriviValoredefault("chk_scaffale", chk_scaffale.Checked, IdentificativoPc)

        ScriviValoredefault("chk_ultdtvend", chk_ultdtvend.Checked, IdentificativoPc)
        ScriviValoredefault("chk_ultdtacqu", chk_ultdtacqu.Checked, IdentificativoPc)
    End Sub

    Private Sub FrmClientiLista_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub
    Private Sub FrmClientiLista_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape closes the form from anywhere, provided key events reach the form.
        If e.KeyChar = ChrW(Keys.Escape) Then Me.Close()
    End Sub
    ''' <summary>
    ''' Applies feature switches from Parametri, restores per-PC defaults, and shows the total
    ''' first-warehouse quantity of all articles.
    ''' </summary>
    Private Sub FrmClientiLista_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim db As New Welvovik0.DBWelvovik

        ' The inventory-from button is hidden when the bollettasuf11 parameter is 0.
        If Parametri("bollettasuf11").Value = 0 Then
            Button_inventarioda.Visible = False
        End If

        ' The stored text must be exactly "True" to tick the box. Anything else, including no
        ' saved value, unticks it.
        RiempimentoRapido.Checked = LeggiValoredefault("RiempimentoRapido", IdentificativoPc) = "True"

        ' The column is checked for existence before the parameter is read, so databases without
        ' the field never touch it and the menu stays hidden.
        If EsisteCampoDaTabella("parametrigenerali", "gestioneprestashopdinamica", Nothing) = True Then
            If Parametri("gestioneprestashopdinamica").Value Then
                PrestashopToolStripMenuItem.Visible = True
            End If
        End If


        ' Repeats the header set by Data_TextChanged, so it matches the date set in the
        ' constructor.
        testatareport.Text = "Inventario magazzino al " & Data.Text
        ListaIdDaSelezionatoFrmElenco.Clear()

        'READ DEFAULT

        If LeggiValoredefault("chk_codice", IdentificativoPc) <> "" Then
            chk_codice.Checked = LeggiValoredefault("chk_codice", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_codicebarre", IdentificativoPc) <> "" Then
            chk_codicebarre.Checked = LeggiValoredefault("chk_codicebarre", IdentificativoPc)
        End If


        If LeggiValoredefault("chk_costo", IdentificativoPc) <> "" Then
            chk_costo.Checked = LeggiValoredefault("chk_costo", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_costoivato", IdentificativoPc) <> "" Then
            chk_costoivato.Checked = LeggiValoredefault("chk_costoivato", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_prezzo1", IdentificativoPc) <> "" Then
            chk_prezzo1.Checked = LeggiValoredefault("chk_prezzo1", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_prezzo2", IdentificativoPc) <> "" Then
            chk_prezzo2.Checked = LeggiValoredefault("chk_prezzo2", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_prezzo3", IdentificativoPc) <> "" Then
            chk_prezzo3.Checked = LeggiValoredefault("chk_prezzo3", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_prezzolistino", IdentificativoPc) <> "" Then
            chk_prezzolistino.Checked = LeggiValoredefault("chk_prezzolistino", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_quantita", IdentificativoPc) <> "" Then
            chk_quantita.Checked = LeggiValoredefault("chk_quantita", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_giacenza", IdentificativoPc) <> "" Then
            chk_giacenza.Checked = LeggiValoredefault("chk_giacenza", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_codiceiva", IdentificativoPc) <> "" Then
            chk_codiceiva.Checked = LeggiValoredefault("chk_codiceiva", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_categoria", IdentificativoPc) <> "" Then
            chk_categoria.Checked = LeggiValoredefault("chk_categoria", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_fornitore", IdentificativoPc) <> "" Then
            chk_fornitore.Checked = LeggiValoredefault("chk_fornitore", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_scaffale", IdentificativoPc) <> "" Then
            chk_scaffale.Checked = LeggiValoredefault("chk_scaffale", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_ultdtvend", IdentificativoPc) <> "" Then
            chk_ultdtvend.Checked = LeggiValoredefault("chk_ultdtvend", IdentificativoPc)
        End If
        If LeggiValoredefault("chk_ultdtacqu", IdentificativoPc) <> "" Then
            chk_ultdtacqu.Checked = LeggiValoredefault("chk_ultdtacqu", IdentificativoPc)
        End If

        ' Sums Esistenza1 over every article and floors it, so fractional quantities show as a
        ' whole number.
        If db.Magazzs IsNot Nothing Then
            If db.Magazzs?.Sum(Function(x) x.Esistenza1) IsNot Nothing Then
                totalequantita.Text = Math.Floor(Nulloto0(db.Magazzs?.Sum(Function(x) x.Esistenza1)))
            End If

        End If


    End Sub


    Private Sub btnchiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchiudi.Click
        Me.Close()
    End Sub

    Private Sub idanagrafica_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles codfornitore.TextChanged
        ' Refreshes the supplier name in ragioneFor whenever the code field changes.
        IdClienteModifica(sender, ragioneFor)

    End Sub

    Private Sub codfornitore_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles codfornitore.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "")
        End If
    End Sub

    Private Sub categoria_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles categoria.TextChanged
        ' The description is cleared first, so a code with no match in categoria leaves it blank
        ' instead of stale.
        categoria_desc.Text = ""
        Dim rs As Recordset = New Recordset
        rs.Open("Select * from categoria where codice='" & Welvovik.mylibreria.Rp(categoria.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            categoria_desc.Text = rs("Descrizione").Value
        End If
        rs.Close()
    End Sub


    Private Sub categoria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles categoria.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaCategorie(sender)
    End Sub



    ''' <summary>
    ''' The left joins keep articles that have no matching supplier or category, with NULL in those
    ''' columns. Sort checkboxes are tested in a fixed order, so the first ticked one wins and the
    ''' rest are ignored.
    ''' </summary>
    Private Function CreaQuery()

        CreaQuery = "select magazz.*,clienti.ragione,CATEGORIA.DESCRIZIONE AS CATEGORIA_DESCRIZIONE from (magazz  "
        CreaQuery = CreaQuery & " left join clienti on clienti.codice=magazz.codfornitore) "
        CreaQuery = CreaQuery & " left join cATEGORIA on cATEGORIA.codice=magazz.CATEGORIA "

        CreaQuery = CreaQuery & " where "
        CreaQuery = CreaQuery & Creawhere()
        If chkordinaperimportogiacenza.Checked Then
            ' Sorts by stock value: total stock of the three warehouses times prezzo1, highest
            ' first.
            CreaQuery = CreaQuery & " order by (esistenza1+esistenza2+esistenza3)*prezzo1 desc"
        ElseIf ordinapercategoria.Checked Then
            CreaQuery = CreaQuery & " order by categoria,MAGAZZ.descrizione"
        ElseIf ordinaperfornitore.Checked Then
            CreaQuery = CreaQuery & " order by ragione,codfornitore,MAGAZZ.descrizione"
        ElseIf Ordinapercodice.Checked Then
            CreaQuery = CreaQuery & " order by magazz.codice,MAGAZZ.descrizione"

        Else
            CreaQuery = CreaQuery & " order by MAGAZZ.descrizione"

        End If

    End Function
    ''' <summary>
    ''' Starting with " true " lets every later condition be appended uniformly with " and ", even
    ''' when no filter is set.
    ''' </summary>
    Private Function Creawhere()
        Creawhere = " true "


        ' The description prefix is always applied. With an empty Articolo the pattern is '%',
        ' which matches any non-NULL description.
        Creawhere = Creawhere & " and MAGAZZ.descrizione like '" & [mylibreria].Rp(Articolo.Text) & "%'"
        If categoria.Text <> "" Then
            Creawhere = Creawhere & " and magazz.categoria='" & [mylibreria].Rp(categoria.Text) & "'"
        End If
        If articoloecommerce.Checked = True Then
            Creawhere = Creawhere & " and magazz.articoloecommerce=1"
        End If

        ' Always present: only articles whose id is above the value in idfiltro are listed.
        Creawhere = Creawhere & " and magazz.id>" & CdblX(idfiltro.Text)
        Creawhere = Creawhere & " and magazz.codicebarre like '" & [mylibreria].Rp(inizialecodicebarre.Text) & "%'"

        If flagofferta.Text <> "" Then
            Creawhere = Creawhere & " and magazz.flagofferta='" & [mylibreria].Rp(flagofferta.Text) & "'"
        End If
        If chktagliacolori.Checked = True Then
            Creawhere = Creawhere & " and magazz.id in (Select idarticolo from magazztaglie)"
        End If

        If chkconimmagini.Checked = True Then
            Creawhere = Creawhere & " and documentofile<>''"
        End If
        If evidenziazioneofferta.Text <> "" Then
            Creawhere = Creawhere & " and magazz.evidenziazioneofferta='" & [mylibreria].Rp(evidenziazioneofferta.Text) & "'"
        End If

        If Incrociacongriglia.Checked = True Then
            ' Limits the list to articles with tipooperazione 1 rows in vendite for the current
            ' Cassan and Sottocassan.
            Creawhere = Creawhere & " and magazz.id in (select idarticolo from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & ")"
        End If


        If categoriacatalogo.Text <> "" Then
            Creawhere = Creawhere & " and categoriacatalogo='" & [mylibreria].Rp(categoriacatalogo.Text) & "'"
        End If
        If Scaffale.Text <> "" Then
            Creawhere = Creawhere & " and scaffale='" & [mylibreria].Rp(Scaffale.Text) & "'"
        End If

        ' A zero or empty threshold adds no condition. Warehouse 1 to 3 picks that single column,
        ' e.g. magazzino "2" with threshold 5 gives "magazz.esistenza2>=5". Any other value
        ' compares the sum of all three.
        If CdblX(quantitamaggioreugualea.Text) <> 0 Then
            If CdblX(magazzino.Text) >= 1 And CdblX(magazzino.Text) <= 3 Then
                Creawhere = Creawhere & " and magazz.esistenza" & CInt(CdblX(magazzino.Text)) & ">=" & CdblX(quantitamaggioreugualea.Text)
            Else
                Creawhere = Creawhere & " and magazz.esistenza1+magazz.esistenza2+magazz.esistenza3>=" & CdblX(quantitamaggioreugualea.Text)
            End If
        End If

        If dalprezzo.Text <> "" Then
            Creawhere = Creawhere & " and magazz.prezzo1>=" & RValuta(CdblX(dalprezzo.Text))
        End If

        If alprezzo.Text <> "" Then
            Creawhere = Creawhere & " and magazz.prezzo1<=" & RValuta(CdblX(alprezzo.Text))
        End If

        If dacodice.Text <> "" Then
            Creawhere = Creawhere & " and magazz.codice>='" & [mylibreria].Rp(dacodice.Text) & "'"
        End If
        If Marca.Text <> "" Then
            Creawhere = Creawhere & " and Marca='" & [mylibreria].Rp(Marca.Text) & "'"
        End If

        If codiceiva.Text <> "" Then
            Creawhere = Creawhere & " and codiceiva=" & CdblX(codiceiva.Text)
        End If

        If chksenzascortaminima.Checked Then
            Creawhere = Creawhere & " and (scortaminima=0 or scortamassima=0)"
        End If

        If CdblX(idcliente.Text) <> 0 Then

            ' Keeps only articles that had a tipomov 1 movement for the customer code in
            ' idcliente.
            Creawhere = Creawhere & " and magazz.id in (Select idarticolo from storico where tipomov=1 and codclifor =" & CdblX(idcliente.Text) & ")"
        End If
        If chk_Elencasoloivisibili.Checked = True Then
            Creawhere = Creawhere & " and magazz.nonvisibile=0"
        End If


        If acodice.Text <> "" Then
            ' The "zzzzzz" suffix makes the upper bound include codes that extend it, e.g. acodice
            ' "AB" keeps "AB123", which would otherwise sort above "AB".
            Creawhere = Creawhere & " and magazz.codice<='" & [mylibreria].Rp(acodice.Text) & "zzzzzz'"
        End If
        If stagione.Text <> "" Then

            Creawhere = Creawhere & " and stagione='" & [mylibreria].Rp(stagione.Text) & "'"
        End If

        If CdblX(codfornitore.Text) <> 0 Then
            Creawhere = Creawhere & " and codfornitore=" & CdblX(codfornitore.Text)
        End If
        If chk_sottoscorta.Checked = True Then
            ' Under-stock: total stock of the three warehouses below a minimum that is actually
            ' set (above 0).
            Creawhere = Creawhere & " and   esistenza1+ esistenza2+ esistenza3<scortaminima and  scortaminima>0"
        End If


        ' IsDate guards both date filters, so unparsable text adds no condition. This one drops
        ' articles with any storico movement on or after the date.
        If IsDate(dataultimomovimentonon.Text) Then

            Creawhere = Creawhere & " and not  magazz.id in (select idarticolo from storico where data>=" & [mylibreria].str_to_date(dataultimomovimentonon.Text) & ")"
        End If

        If IsDate(dataultimomovimento.Text) Then
            ' Keeps only articles that have at least one storico movement on or after the date.
            Creawhere = Creawhere & " and  magazz.id in (select idarticolo from storico where data>=" & [mylibreria].str_to_date(dataultimomovimento.Text) & ")"
        End If

    End Function

    Private Sub stagione_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles stagione.KeyDown
        ' Passes the control's own name as the magazz column to TabellaDistinct, so the control
        ' name must match that column.
        If e.KeyCode = Keys.F2 Then [mylibreria].TabellaDistinct(sender, "magazz", sender.name, True, "", "")
    End Sub
    Public Sub New()
        InitializeComponent()
        ' Setting Data here fires Data_TextChanged, which fills the report header before the form
        ' loads.
        Data.Text = Today.ToShortDateString
        ' The warehouse filter starts from MagazzinoMain, which selects the stock column Creawhere
        ' compares.
        magazzino.Text = MagazzinoMain
    End Sub

    Private Sub Data_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Data.TextChanged
        ' Keeps the report header in step with whatever date is typed.
        testatareport.Text = "Inventario magazzino al " & Data.Text
    End Sub

    Private Sub stagione_TextChanged(sender As Object, e As EventArgs) Handles stagione.TextChanged

    End Sub
End Class
