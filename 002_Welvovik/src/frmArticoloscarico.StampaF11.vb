' Prints a one-page slip headed "Liquidazione biglietto" for the customer in clienteattivo. It
' lists the Vendite rows with tipooperazione 1 for the current Cassan and Sottocassan, then prints
' a total taken from Totaleeuro, a 12% commission and the amount due. The layout comes from the
' stored parametribollettaf11 text, which is replaced by a default when incomplete. The PrintPage
' handler reads the form's text boxes, the shared connection and the Parametri record. Its Static
' locals keep their values between calls on the same form and are zeroed before it returns, so
' each print job starts from clean counters.
Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws everything in one pass and always sets HasMorePages to False, so content that runs
    ''' past the page is not carried onto a second page.
    ''' </summary>
    Private Sub PrintDocumentF11_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocumentF11.PrintPage
        Dim cn As New ADODB.Recordset
        Dim cn2 As New ADODB.Recordset
        Dim c As Integer
        ' Static locals survive between calls on the same form instance; every one of them is
        ' reset at the end of the handler.
        Static lastindexpos As Long = 0
        Static rif As Integer = 0
        Static iva As Boolean = False
        Static idmag As Long = 0
        Static pt As Decimal = 0
        Dim formato As String
        Dim indice As Integer
        Dim sinistra As Integer
        Dim fontname As String
        Dim dimensione As Integer
        Dim stile As Integer
        Dim fontTestaPagina As Font
        Dim fontQuadro As Font
        Dim fontTitoloBig As Font
        Dim arrCampi() As String
        Dim arrDim() As String
        Dim arrAl() As String
        Dim arrx() As Object
        Dim stringa As String
        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim rs3 As ADODB.Recordset
        Dim format1 As StringFormat

        Dim testo As String
        Dim q1 As Single
        Dim totdoc As Decimal
        Dim qtasingola As Boolean
        Dim qtacumul As Integer
        Dim riga As Integer
        Dim RigaLines3 As Boolean
        Dim tabmerce As Decimal
        Dim totscontoaumento As Decimal
        Dim totordine As Decimal
        Dim totq As Single
        Dim totq2 As Single

        'parametribollettaf11
        formato = ""
        ' The default layout has six lines: three font lines in the form "name,size,style,label",
        ' the column captions, the column widths in millimetres and the alignment of each column.
        formato = formato & "Arial,8,1,testa" & vbCrLf
        formato = formato & "Arial,6,1,corpo" & vbCrLf
        formato = formato & "Arial,8,1,piede" & vbCrLf
        formato = formato & "Codice,Descrizione,Colli,Q.tà,Prezzo,Totale" & vbCrLf
        formato = formato & "8,38,5,5,8,8" & vbCrLf
        formato = formato & "0,0,2,2,2,2" & vbCrLf
        ' The default splits into seven pieces: six lines plus the empty text after the last CRLF.
        ' A stored value that gives fewer pieces is overwritten in parametrigenerali with the
        ' default, and the default is also what this print uses.
        If Parametri!parametribollettaf11.ToString.Split(vbCrLf).Length < 7 Then
            Conn.Execute("update parametrigenerali set parametribollettaf11='" & mylibreria.Rp(formato) & "' where id=" & Parametri!id)
        Else
            formato = Parametri!parametribollettaf11
        End If
        ' From here on, lines are separated by carriage returns alone, and the indexes 0 to 5
        ' below select the six layout lines.
        formato = formato.Replace(vbLf, "")
        ' Coordinates are in points, so millimetre values are multiplied by FattorePointMillimeter
        ' before drawing.
        e.Graphics.PageUnit = GraphicsUnit.Point

        indice = 0
        sinistra = 0 * FattorePointMillimeter

        ' The size goes through CdblX into an Integer, so a fractional size is rounded. The style
        ' number is cast to FontStyle flags, and the default 1 means Bold.
        fontname = formato.Split(vbCrLf)(0).Split(",")(0)
        dimensione = mylibreria.CdblX(formato.Split(vbCrLf)(0).Split(",")(1))
        stile = formato.Split(vbCrLf)(0).Split(",")(2)
        fontTestaPagina = New Font(fontname, dimensione, CType(stile, FontStyle))
        fontname = formato.Split(vbCrLf)(1).Split(",")(0)
        dimensione = mylibreria.CdblX(formato.Split(vbCrLf)(1).Split(",")(1))
        stile = formato.Split(vbCrLf)(1).Split(",")(2)
        fontQuadro = New Font(fontname, dimensione, CType(stile, FontStyle))
        fontname = formato.Split(vbCrLf)(2).Split(",")(0)
        dimensione = mylibreria.CdblX(formato.Split(vbCrLf)(2).Split(",")(1))
        stile = formato.Split(vbCrLf)(2).Split(",")(2)
        fontTitoloBig = New Font(fontname, dimensione, CType(stile, FontStyle))

        arrCampi = formato.Split(vbCrLf)(3).Split(",")
        arrDim = Split(formato.Split(vbCrLf)(4), ",")
        ' Alignment codes map to StringAlignment: 0 is Near (left), 1 is Center and 2 is Far
        ' (right).
        arrAl = Split(formato.Split(vbCrLf)(5), ",")
        ' arrx holds each column's left edge plus the table's right edge. With the default widths
        ' 8,38,5,5,8,8 it becomes 0, 8, 46, 51, 56, 64 and 72 mm (times the factor). arrx(6) is
        ' the right edge that the totals are aligned to, and the extra last slot stays empty.
        ReDim arrx(arrDim.Length + 1)
        arrx(0) = sinistra * FattorePointMillimeter
        For c = 1 To arrDim.Length
            arrx(c) = arrx(c - 1) + (arrDim(c - 1) * FattorePointMillimeter)
        Next
        ' The separator grows one dash at a time until its measured width reaches the table's
        ' right edge (72 mm with the defaults), so it spans all columns.
        stringa = ""
        Do While True
            stringa = stringa & "-"
            If e.Graphics.MeasureString(stringa, fontQuadro).Width >= arrx(arrDim.Length - 1) + (arrDim(arrDim.Length - 1) * FattorePointMillimeter) Then Exit Do
        Loop

        Static totquantita As Long = 0
        Static pagina As Integer = 0
        rs = New ADODB.Recordset
        rs2 = New ADODB.Recordset
        rs3 = New ADODB.Recordset
        format1 = New StringFormat
        ' rs returns the sales rows in idpos order. rs2 finds the customer by the numeric value of
        ' clienteattivo's text; Val gives 0 for text that does not start with a number.
        rs.Open("select * from Vendite  where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        rs2.Open("select * from clienti where codice=" & Val(clienteattivo.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.BOF = False Then rs.MoveFirst()

        q1 = 0.0
        totdoc = 0
        qtasingola = False
        qtacumul = 0
        riga = 0
        RigaLines3 = False

        pagina += 1
        Dim Yt As Integer

        ' The header starts at the top of the page, and each drawn block advances Yt by its
        ' measured height. Yt is an Integer, so every advance is rounded to whole points.
        Yt = indice
        testo = "Spett.le" & vbCrLf
        testo = testo & rs2!ragione & " " & rs2!ragione2 & vbCrLf
        testo = testo & "Cod. cliente " & clienteattivo.Text
        e.Graphics.DrawString(testo, fontTestaPagina, Brushes.Black, New Point(arrx(0), Yt))
        Yt = Yt + e.Graphics.MeasureString(testo, fontTestaPagina).Height

        testo = "Liquidazione biglietto" & "  " & Today.ToShortDateString
        e.Graphics.DrawString(testo, fontTestaPagina, Brushes.Black, New Point(arrx(0), Yt))
        Yt = Yt + e.Graphics.MeasureString(testo, fontTestaPagina).Height
        Yt = Yt + (2 * FattorePointMillimeter)

        testo = stringa
        e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Point(arrx(0), Yt))
        Yt = Yt + e.Graphics.MeasureString(testo, fontQuadro).Height
        Dim alt As Single
        ' alt is one line of the body font. Every cell is a rectangle of that height drawn with
        ' LineLimit, so only whole lines that fit are shown: a description that wraps in its 38 mm
        ' column prints only its first line.
        alt = e.Graphics.MeasureString("A", fontQuadro).Height
        For c = 0 To arrDim.Length - 1
            testo = arrCampi(c)
            format1 = New StringFormat(StringFormatFlags.LineLimit)
            format1.Alignment = arrAl(c)
            e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)
        Next
        Yt = Yt + alt

        testo = stringa
        e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Point(arrx(0), Yt))
        Yt = Yt + e.Graphics.MeasureString(testo, fontQuadro).Height

        totordine = 0
        totscontoaumento = 0
        tabmerce = 0
        totq = 0
        totq2 = 0
        Do While rs.EOF = False
            ' Records the idpos of the row being printed; it is cleared again at the end.
            lastindexpos = rs!idpos

            rs3.Open("select * from magazz where id=" & mylibreria.Nulloto0(rs!idarticolo), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            totquantita = totquantita + rs!Quantità

            alt = e.Graphics.MeasureString("A", fontQuadro).Height
            c = 0
            testo = mylibreria.NullotoVuoto(rs!codice)
            format1 = New StringFormat(StringFormatFlags.LineLimit)
            format1.Alignment = arrAl(c)
            e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)

            c = 1
            testo = mylibreria.NullotoVuoto(rs!descrizione)
            format1 = New StringFormat(StringFormatFlags.LineLimit)
            format1.Alignment = arrAl(c)
            e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)

            q1 = mylibreria.Nulloto0(rs!Quantità)
            ' Quantità2 takes precedence over Quantità whenever it is nonzero.
            If mylibreria.Nulloto0(rs!Quantità2) <> 0 Then q1 = mylibreria.Nulloto0(rs!Quantità2)
            qtacumul += q1

            Dim prez As Decimal = rs!prezzo_unitario
            Dim tot As Decimal = q1 * prez * (1 - (rs!sconto1 / 100)) * (1 - (rs!sconto2 / 100))
            Dim q2 As Single = q1
            Dim prez2 As Decimal = rs!prezzo_unitario
            Dim prez3 As Decimal = prez2
            ' Net unit price: the four percentage discounts are applied one after another, then
            ' ScontoValore is subtracted per unit. For example, price 10 with sconto1 10, the
            ' others 0 and ScontoValore 0.5 gives 10 × 0.9 − 0.5 = 8.5.
            Dim prezs As Decimal = prez2 * (1 - (rs!sconto1 / 100)) * (1 - (rs!sconto2 / 100)) * (1 - (rs!sconto3 / 100)) * (1 - (rs!sconto4 / 100)) - mylibreria.Nulloto0(rs!ScontoValore)
            Dim impc As Decimal = 0
            Dim ivac As Decimal = 0
            Dim imp As Decimal = 0
            Dim iva3 As Decimal = 0
            imp = prezs
            iva3 = prez3

            totordine += mylibreria.Arrot(q2 * CSng(prezs) / CSng(1 + (CercaCodiceIva(rs!Aliquota) / 100)) * CSng(CercaCodiceIva(rs!Aliquota)) / 100, NDecP, 0)
            totscontoaumento = totscontoaumento + prez2 / (1 + (CercaCodiceIva(rs!Aliquota) / 100)) * (1 - (rs!sconto1 / 100)) * (1 - (rs!sconto2 / 100)) * (1 - (rs!sconto3 / 100)) * (1 - (rs!sconto4 / 100)) - mylibreria.Nulloto0(rs!ScontoValore)
            ' Line amount for the Totale column, rounded by Arrot to NDec decimals. With the 8.5
            ' example and a quantity of 3 it is 25.5.
            tabmerce = mylibreria.Arrot(q2 * imp, NDec, 0)

            If q1 <> 0 Then
                Dim ar As String
                ' Str formats with "." and no leading zero, so 0.5 comes back as ".5" after Trim.
                ' The zero is added here so the slip prints "0.5".
                ar = Trim(Str(q1))
                If Microsoft.VisualBasic.Left(ar, 1) = "." Then
                    ar = "0" & ar
                End If

                totq += mylibreria.Nulloto0(rs!quantità)
                totq2 += mylibreria.Nulloto0(rs!quantità2)
                ' With Quantità2 set, column 2 shows Quantità and column 3 shows Quantità2.
                ' Otherwise Quantità goes in column 2 and column 3 stays blank.
                If mylibreria.Nulloto0(rs!quantità2) <> 0 Then
                    c = 2
                    testo = rs!quantità
                    format1 = New StringFormat(StringFormatFlags.LineLimit)
                    format1.Alignment = arrAl(c)
                    e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)

                    c = 3
                    testo = ar
                    format1 = New StringFormat(StringFormatFlags.LineLimit)
                    format1.Alignment = arrAl(c)
                    e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)
                Else
                    c = 2
                    testo = ar
                    format1 = New StringFormat(StringFormatFlags.LineLimit)
                    format1.Alignment = arrAl(c)
                    e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)
                End If
            End If

            c = 4
            ' The price column shows the undiscounted unit price; discounts show up only in the
            ' line amount.
            testo = Format(iva3, SFormatoF)
            format1 = New StringFormat(StringFormatFlags.LineLimit)
            format1.Alignment = arrAl(c)
            e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)

            c = 5
            testo = Format(tabmerce, SFormatoF)
            format1 = New StringFormat(StringFormatFlags.LineLimit)
            format1.Alignment = arrAl(c)
            e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)

            ' Each sales row takes exactly one line height.
            Yt = Yt + alt

            ' rs3 must be closed here because the same Recordset object is opened again for the
            ' next row.
            rs3.Close()
            rs.MoveNext()
        Loop

        testo = stringa
        e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Point(arrx(0), Yt))
        Yt = Yt + e.Graphics.MeasureString(testo, fontQuadro).Height
        ' The quantity totals sit under columns 2 and 3: the sums of Quantità and Quantità2 over
        ' the listed rows.
        c = 2
        testo = totq
        format1 = New StringFormat(StringFormatFlags.LineLimit)
        format1.Alignment = arrAl(c)
        e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)

        c = 3
        testo = totq2
        format1 = New StringFormat(StringFormatFlags.LineLimit)
        format1.Alignment = arrAl(c)
        e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Rectangle(arrx(c), Yt, arrDim(c) * FattorePointMillimeter, alt), format1)

        ' Far alignment at a point makes the text end at that x. Labels end at the left edge of
        ' column 2, and amounts end at arrx(6), the right edge of a six-column table.
        format1 = New StringFormat(StringFormatFlags.LineLimit)
        format1.Alignment = StringAlignment.Far
        testo = "Totale"
        e.Graphics.DrawString(testo, fontTitoloBig, Brushes.Black, New Point(arrx(2), Yt), format1)
        ' The grand total is read from the Totaleeuro text box, not summed from the rows printed
        ' above.
        testo = Format(mylibreria.CdblX(Totaleeuro.Text), SFormato)
        e.Graphics.DrawString(testo, fontTitoloBig, Brushes.Black, New Point(arrx(6), Yt), format1)
        Yt = Yt + e.Graphics.MeasureString(testo, fontTitoloBig).Height

        testo = "Provv. 12%"
        e.Graphics.DrawString(testo, fontTitoloBig, Brushes.Black, New Point(arrx(2), Yt), format1)

        Dim importoProvvigione As Decimal
        ' The commission is 12% of that total. For example, 200.00 gives 24.00, and the amount due
        ' below is then 176.00.
        importoProvvigione = mylibreria.CdblX(Totaleeuro.Text) * 0.12
        testo = Format(importoProvvigione, SFormato)
        e.Graphics.DrawString(testo, fontTitoloBig, Brushes.Black, New Point(arrx(6), Yt), format1)
        Yt = Yt + e.Graphics.MeasureString(testo, fontTitoloBig).Height

        testo = stringa
        e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Point(arrx(0), Yt))
        Yt = Yt + e.Graphics.MeasureString(testo, fontQuadro).Height

        testo = "Totale dovuto"
        e.Graphics.DrawString(testo, fontTitoloBig, Brushes.Black, New Point(arrx(2), Yt), format1)
        testo = Format(mylibreria.CdblX(Totaleeuro.Text) - importoProvvigione, SFormato)
        e.Graphics.DrawString(testo, fontTitoloBig, Brushes.Black, New Point(arrx(6), Yt), format1)
        Yt = Yt + e.Graphics.MeasureString(testo, fontTitoloBig).Height
        format1 = New StringFormat(StringFormatFlags.LineLimit)
        format1.Alignment = StringAlignment.Near
        ' The second advance leaves a blank line after the amount due.
        Yt = Yt + e.Graphics.MeasureString(testo, fontTitoloBig).Height

        testo = stringa
        e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Point(arrx(0), Yt))
        Yt = Yt + e.Graphics.MeasureString(testo, fontQuadro).Height
        ' When the slip is shorter than 120 mm, the final "." is pushed down to 120 mm, so the
        ' output always reaches at least that far from the top.
        If Yt < 120 * FattorePointMillimeter Then Yt = 120 * FattorePointMillimeter
        testo = "."
        e.Graphics.DrawString(testo, fontQuadro, Brushes.Black, New Point(arrx(0), Yt))
        Yt = Yt + e.Graphics.MeasureString(testo, fontQuadro).Height

        pt = 0
        idmag = 0

        rs.Close()
        rs2.Close()

        ' Only one page is ever produced.
        e.HasMorePages = False

        ' The counters are zeroed so the next print job starts with no carried-over position,
        ' quantity or page number.
        lastindexpos = 0
        totquantita = 0
        pagina = 0
        rif = 0
        idmag = 0
        pt = 0

    End Sub

End Class
