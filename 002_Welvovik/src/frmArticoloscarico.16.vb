Imports System.Drawing.Font
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net.Mail
Imports ADODB
Imports Calendar
Imports Welvovik.mylibreria
Imports System.Linq

Partial Public Class frmArticoloscarico
    Inherits Form

    Private Sub PrintDocumentSTF11_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocumentSTf11.PrintPage
        Dim rett As RectangleF
        Dim rettI As Rectangle
        Dim dimensione As SizeF
        ' All layout values are in points because PageUnit is set to Point below. The paper is 75
        ' mm wide (CInt(212.6) = 213 points) and text is laid out 70 mm wide (198 points).
        Dim mm As Single = 2.8346457F     ' one millimeter in points (72 / 25.4)
        Dim margineSx As Single = 1 * mm
        Dim margineSup As Single = 0 * mm
        Dim larghezzaCarta As Integer = CInt(75 * mm)
        Dim larghezzaStampa As Integer = CInt(70 * mm)
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim spazioLogo, larghezzaLogo As Integer
        Dim fmt As StringFormat
        Dim fnt As Font
        Dim nomeFont As String = "Lucida Console"
        Dim stile As FontStyle = FontStyle.Bold
        fmt = New StringFormat(StringFormatFlags.LineLimit)
        Dim dimFont As Single = 10
        Dim ySup As Short = CShort(margineSup)
        fnt = New Font(nomeFont, 11, stile)
        Dim y As Short = 0
        y = CShort(margineSup)
        Dim logo As Image
        Dim punto As New Point(0, 0)
        Dim testo As String = ""
        logo = Image.FromFile(My.Application.Info.DirectoryPath & "\f11\logot.bmp")
        testo = ""
        ' In parametrinf.txt, the first line is the logo width in mm and the second is the space
        ' reserved below the logo in mm. A missing line leaves that value at 0, and a zero width
        ' draws no logo.
        Using sr As New StreamReader(My.Application.Info.DirectoryPath & "\f11\parametrinf.txt")
            Dim riga As String
            If Not sr.EndOfStream Then
                riga = sr.ReadLine()
                larghezzaLogo = CInt(Val(riga) * mm)
            End If
            If Not sr.EndOfStream Then
                riga = sr.ReadLine()
                spazioLogo = CInt(Val(riga) * mm)
            End If
            sr.Close()
        End Using
        ' The logo is centred and keeps its aspect ratio. For example, a 400x200 px image at 50 mm
        ' (142 points) is drawn 142 x 71 points, starting at x = (213 - 142) / 2 = 35.5.
        rett = New RectangleF((larghezzaCarta - larghezzaLogo) / 2, y, larghezzaLogo, logo.Size.Height * larghezzaLogo / logo.Size.Width)
        e.Graphics.DrawImage(logo, rett)
        ' The header starts below the reserved space plus 5 mm, not below the logo's drawn height,
        ' so the second parameter must be at least the logo height or the text will overlap it.
        y = CShort(y + (spazioLogo + 5 * mm))
        testo = ""
        Using srTestata As New StreamReader(My.Application.Info.DirectoryPath & "\f11\testata.txt")
            Dim riga As String
            Do Until srTestata.EndOfStream
                riga = srTestata.ReadLine()
                ' Each header line ends with CRLF, so a trailing empty line is included in the
                ' measured height.
                testo = testo & riga & vbCrLf
            Loop
            srTestata.Close()
        End Using
        fnt = New Font(nomeFont, dimFont, stile)
        dimensione = e.Graphics.MeasureString(testo, fnt)
        rett = New RectangleF(margineSx + 1, y, larghezzaStampa, dimensione.Height)
        rettI = New Rectangle(CInt(rett.X), CInt(rett.Y), CInt(rett.Width), CInt(rett.Height))
        fmt.Alignment = StringAlignment.Center
        e.Graphics.DrawString(testo, fnt, Brushes.Black, rett, fmt)
        y = CShort(y + dimensione.Height)
        y = CShort(y + 10 * mm)
        ' This placeholder is printed when messaggiopromozionef11.txt does not exist.
        testo = "MEssaggio promozionale"
        If File.Exists(My.Application.Info.DirectoryPath & "\f11\messaggiopromozionef11.txt") Then testo = File.ReadAllText(My.Application.Info.DirectoryPath & "\f11\messaggiopromozionef11.txt")
        fnt = New Font(nomeFont, 12, stile)
        dimensione = e.Graphics.MeasureString(testo, fnt, larghezzaCarta)
        rett = New RectangleF(margineSx, y, larghezzaStampa, dimensione.Height)
        rettI = New Rectangle(CInt(rett.X), CInt(rett.Y), CInt(rett.Width), CInt(rett.Height))
        fmt.Alignment = StringAlignment.Center
        e.Graphics.DrawString(testo, fnt, Brushes.Black, rett, fmt)
        y = CShort(y + dimensione.Height)
        ' The receipt header always fits on a single page.
        e.HasMorePages = False
    End Sub
    Private Sub ScorporaIvaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScorporaIvaToolStripMenuItem.Click
        Dim iv As Single
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        ' Purchases (TipoOperazioneV_A other than 1) use SottocassaCn instead of Sottocassan.
        rs.Open("select * from vendite where  tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & " order by vendite.idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            iv = CSng(CercaCodiceIva(CInt(rs.Fields("aliquota").Value)))
            ' Turns a VAT-inclusive price into a net price. For example, 12.20 at 22% becomes
            ' 12.20 / 1.22 = 10.00. Each run divides again, so a second click reduces prices that
            ' are already net.
            Conn.Execute("update vendite set Prezzo_unitario=Prezzo_unitario/(1+" & RValuta(iv) & "/100)   where idpos=" & rs.Fields("idpos").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        ' When the screen is editing an existing document, the changed lines are also passed to
        ' AllineaFatturearticolidamodifica.
        If FlagDaModificaArticoliDocumento Then
            AllineaFatturearticolidamodifica()
        End If
        RiempiGrigliaVendite()
        MsgBox("Fatto", vbInformation)
    End Sub

    Private Sub alprezzocliente_Click(sender As Object, e As EventArgs) Handles AlPrezzoPrevistoPerIlClienteToolStripMenuItem.Click
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        Dim rs2 As New Recordset
        ' Nothing changes when no customer is set or the customer code is not found.
        If CdblX(clienteattivo.Text) = 0 Then Exit Sub
        rs1.Open("Select * from clienti where codice=" & CdblX(clienteattivo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs1.BOF Then Exit Sub
        Dim idlis As Integer = rs1.Fields("listino").Value
        ' A price list of 0 falls back to list 1, and the price is read from the matching magazz
        ' column (list 3 reads prezzo3).
        If idlis = 0 Then idlis = 1
        rs.Open("select * from vendite where  tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & " order by vendite.idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim pr As Decimal
            ' If the article is missing from magazz, the line keeps its current price.
            pr = rs.Fields("prezzo_unitario").Value
            rs2.Open("Select magazz.*,aliquota from magazz inner join tab_iva on tab_iva.codice=magazz.codiceiva where magazz.id=" & rs.Fields("idarticolo").Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs2.BOF Then
                If idlis > 0 Then
                    ' A NULL list price is written as 0.
                    pr = Nulloto0(rs2.Fields("prezzo" & idlis).Value)
                Else
                    pr = Nulloto0(rs2.Fields("costo").Value) * (1 + rs2.Fields("aliquota").Value / 100)
                    Dim rslis As New Recordset
                    pr = pr * (1 - rs1.Fields("sconto1").Value / 100)
                    pr = pr * (1 - rs1.Fields("sconto2").Value / 100)
                    pr = pr * (1 - rs1.Fields("sconto3").Value / 100)
                    pr = pr * (1 - rs1.Fields("sconto4").Value / 100)
                End If
            End If
            rs2.Close()
            Conn.Execute("update vendite set Prezzo_unitario=" & RValuta(pr) & "  where idpos=" & rs.Fields("idpos").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        If FlagDaModificaArticoliDocumento Then
            AllineaFatturearticolidamodifica()
        End If
        RiempiGrigliaVendite()
        MsgBox("Fatto", vbInformation)
    End Sub

    Private Sub Resto_Click(sender As Object, e As EventArgs) Handles Resto.Click

    End Sub

    Private Sub Contanti_Click(sender As Object, e As EventArgs) Handles Contanti.Click

    End Sub


    Private Sub toolusacoloriingriglia_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripMenuItem44_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub PerDescrizioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerDescrizioneToolStripMenuItem.Click
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        ' Sottocassan 100 is a staging slot for the reorder: the lines are copied there in sorted
        ' order, the originals are deleted, and the copies are moved back. This delete clears
        ' copies left over from an interrupted run. It covers both operation types, so 100 must
        ' never be used as a real subcash number.
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=100")
        If TipoOperazioneV_A = 1 Then
            rs.Open("select * from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by descrizione,codice", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from Vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Else
            rs.Open("select * from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " order by descrizione,codice", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        End If
        Do Until rs.EOF
            ' Copies are added in the order the sorted query returns, so the receipt's lines take
            ' that sequence once they are moved back.
            rs1.AddNew()
            CopiaRecord(rs, rs1)
            rs1.Fields("SottoCassaN").Value = 100
            rs1.Update()
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()
        If TipoOperazioneV_A = 1 Then
            ' The originals are deleted only after every copy is written. If this method fails
            ' before here, the receipt still holds its original lines.
            Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
            Conn.Execute("update vendite set sottocassan=" & Sottocassan & " where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaVendite()
        Else
            Conn.Execute("delete  from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn)
            Conn.Execute("update vendite set sottocassan=" & SottocassaCn & " where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaAcquisti()
        End If
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub PerGiacenzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerGiacenzaToolStripMenuItem.Click
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        ' Same staging through sottocassan 100 as the sort by description.
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=100")
        If TipoOperazioneV_A = 1 Then
            ' Items with no matching magazz row have a NULL esistenza1, which MySQL sorts first in
            ' ascending order, so they come before items with zero stock.
            rs.Open("select * from Vendite left join magazz on magazz.id=vendite.idarticolo where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by esistenza1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from Vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Else
            rs.Open("select * from vendite  left join magazz on magazz.id=vendite.idarticolo  where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " order by esistenza1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        End If
        Do Until rs.EOF
            rs1.AddNew()
            CopiaRecord(rs, rs1)
            rs1.Fields("SottoCassaN").Value = 100
            rs1.Update()
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()
        If TipoOperazioneV_A = 1 Then
            Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
            Conn.Execute("update vendite set sottocassan=" & Sottocassan & " where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaVendite()
        Else
            Conn.Execute("delete  from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn)
            Conn.Execute("update vendite set sottocassan=" & SottocassaCn & " where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaAcquisti()
        End If
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub PerMovimentazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerMovimentazioneToolStripMenuItem.Click
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        Dim stit As String = ""

        rs.Open("select * from Vendite limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        For Each k As Field In rs.Fields
            stit = stit & "," & k.Name
        Next
        stit = stit.Substring(1)
        rs.Close()

        ' Same staging through sottocassan 100 as the sort by description.
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=100")
        If TipoOperazioneV_A = 1 Then
            ' s sums only storico movements with tipomov=1 from the last 365 days. For items with
            ' no such movement s is NULL, and MySQL puts NULLs last when sorting descending. The
            ' purchase branch uses the same tipomov=1 filter.
            rs.Open("select *,(select sum(quantita) from storico where tipomov=1 and  idarticolo=vendite.idarticolo and data > DATE_SUB(NOW(), INTERVAL 365 DAY)) as s from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by s desc", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from Vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Else
            rs.Open("select *,(select sum(quantita) from storico where tipomov=1 and  idarticolo=vendite.idarticolo and data > DATE_SUB(NOW(), INTERVAL 365 DAY)) as s  from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " order by s desc", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        End If
        Do Until rs.EOF
            rs1.AddNew()
            CopiaRecord(rs, rs1)
            rs1.Fields("SottoCassaN").Value = 100
            rs1.Update()
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()
        If TipoOperazioneV_A = 1 Then
            Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
            Conn.Execute("update vendite set sottocassan=" & Sottocassan & " where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaVendite()
        Else
            Conn.Execute("delete  from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn)
            Conn.Execute("update vendite set sottocassan=" & SottocassaCn & " where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaAcquisti()
        End If
        MsgBox("Operazione completata", vbInformation)
    End Sub


End Class
