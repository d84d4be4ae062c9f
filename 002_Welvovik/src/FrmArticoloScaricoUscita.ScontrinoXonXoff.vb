Imports System.IO
Imports ADODB
Imports Welvovik.ECR

Partial Public Class FrmArticoloScaricoUscita
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The receipt in the commands of XON/XOFF plus, or with cartella "xonxoff" in those of XON/XOFF
    ''' as the till sends them, written to that folder of percorsoscontrini (where Stampa ultimo
    ''' scontrino reads it) and sent to the register.
    ''' </summary>
    Public Sub StampaScontrinoXonXoffPlus(Optional cartella As String = "xonxoffplus")

        ' sp ends up as the folder for the receipt file: the percorsoscontrini column of this PC's
        ' parametriperpc row, or c:\scontrini when that folder does not exist.
        Dim sp As String
        Dim prt As New ADODB.Recordset

        Dim ecrStampa = New Welvovik.ECR.ECR

        ' The sales lines of this till and sub-till are loaded first, because the return handling
        ' below works on this list before anything is formatted.
        ecrStampa.Venditas = ecrStampa.PopolaVentitas(Cassan, Sottocassan)

        ecrStampa.Contanti = CdblX(myform.Contanti.Text)
        ecrStampa.Sconto = CdblX(myform.ScontoL.Text)
        ecrStampa.CodiceFiscale = myform.codicefiscale.Text
        ecrStampa.CodiceLotteria = myform.codicelotteria.Text
        Dim tp As Integer = CInt(myform.tipopagamento.SelectedIndex + 1)
        ' The payment code is the list position plus one, so the third entry gives 3. Only that
        ' code is replaced by CodiceEcrCartaElettronica, and only when the parameter is non-zero.
        If tp = 3 And Parametri!CodiceEcrCartaElettronica.Value <> 0 Then tp = Parametri!CodiceEcrCartaElettronica.Value
        ecrStampa.TipoPagamento = tp

        'fidelity
        ecrStampa.Fidelity = myform.fidelity.Text
        ecrStampa.PrefissoCodiceBarreFidelity = Parametri!prefissocodicebarrefidelity.Value
        ecrStampa.PuntoAssegnatoAEuroDiSpesa = Parametri!Puntiassegnati.Value
        ecrStampa.FidelitySpesaMinima = Parametri!fidelityspesaminima.Value
        ecrStampa.FidelityTotaleSpesaAccumulato = FidelityTotaleSpesaAccumulato

        ecrStampa.PuntoVendita = Parametri!puntovendita.Value
        ecrStampa.NOperazione = CdblX(noperazione.Text)

        ' seleziona elementi resi
        Dim elementireso = From x In ecrStampa.Venditas
                           Where x.Quantita < 0

        ' Each return line adds its absolute value to the receipt discount. For example, quantity
        ' -2 at a discounted price of 5.00 adds 10.00 to Sconto.
        For Each v In elementireso
            ecrStampa.Sconto += Math.Abs(v.Quantita) * v.PrezzoScontato
        Next

        ' rimuove tutte le vendite corrispondenti ai resi
        ecrStampa.Venditas.RemoveAll(Function(X)
                                         ' Returns are dropped only after their value has been
                                         ' moved into Sconto, so the register never receives a
                                         ' negative quantity line.
                                         Return X.Quantita < 0
                                     End Function)

        ' The serial-port, Ethernet and path settings all come from the parametriperpc row keyed
        ' by IdentificativoPc.
        prt.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ecrStampa.Seriale = prt!seriale.Value
        ecrStampa.CommXonXoffPorta = prt!CommXonXoffPorta.Value
        ecrStampa.CommXonXoffVelocita = prt!CommXonXoffVelocità.Value


        ecrStampa.Ethernet = prt!Ethernet.Value
        ecrStampa.IPAddressEcr = prt!IPAddressEcr.Value
        ecrStampa.PortaEcr = CdblX(prt!PortaEcr.Value)
        sp = prt!percorsoscontrini.Value.ToString
        prt.Close()

        If Not Directory.Exists(sp) Then sp = "c:\scontrini"
        If Not Directory.Exists(sp) Then Directory.CreateDirectory(sp)
        ' The subfolder is named after cartella, so the two command sets keep separate files.
        If Not Directory.Exists(sp & "\" & cartella) Then Directory.CreateDirectory(sp & "\" & cartella)
        Dim myscontrino = New List(Of String)

        myscontrino = If(cartella = "xonxoff", ecrStampa.StampaScontrinoXonXoff(), ecrStampa.StampaScontrinoXonXoffPlus())
        ' XON/XOFF gives no list when every line is VAT-exempt: no receipt.
        If myscontrino Is Nothing Then Exit Sub

        ' The lines are written to scontrino.tmp and then renamed. scontrino.txt is therefore only
        ' ever replaced by a fully written file. The old file is deleted first so that the rename
        ' has no existing target.
        IO.File.WriteAllLines(sp & "\" & cartella & "\scontrino.tmp", myscontrino.ToArray)
        If File.Exists(sp & "\" & cartella & "\scontrino.txt") Then File.Delete(sp & "\" & cartella & "\scontrino.txt")
        Rename(sp & "\" & cartella & "\scontrino.tmp", sp & "\" & cartella & "\scontrino.txt")
        ' The same list goes to the register only after the file step has completed.
        ecrStampa.SendDataToEcr(myscontrino)

    End Sub

    ''' <summary>
    ''' Writes vitamia\scontrino.txt from this till's type 1 sales rows in idpos order. Each kept
    ''' row becomes one line of fields separated by Chr(127), followed by an optional discount line
    ''' and a total line. If every row has Aliquota 0, no file is opened and any earlier file stays
    ''' as it was.
    ''' </summary>
    Public Sub StampaScontrinoSpisa()

        Dim myreord As New ADODB.Recordset
        Dim prt As New Recordset
        Dim sp As String
        prt.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        sp = prt!percorsoscontrini.Value.ToString
        prt.Close()
        If Not Directory.Exists(sp) Then sp = "c:\scontrini"
        If Not Directory.Exists(sp) Then Directory.CreateDirectory(sp)
        If Not Directory.Exists(sp & "\vitamia") Then Directory.CreateDirectory(sp & "\vitamia")
        Dim startit As Boolean
        Dim prezzopos As Decimal
        startit = False
        Dim nf As Integer
        nf = FreeFile()


        myreord.Open("select * from vendite where tipooperazione=1 and cassan=" & Cassan _
                        & " and sottocassan=" & Sottocassan _
                        & " order by idpos", Conn, 3, 3)




        While myreord.EOF = False
            If myreord!Aliquota.Value = 0 Then GoTo nextrecord
            ' The file is opened in Output mode at the first kept row only, which replaces the
            ' previous content.
            If startit = False Then FileOpen(nf, sp & "\vitamia\scontrino.txt", OpenMode.Output, OpenAccess.Write, OpenShare.Shared, -1)

            startit = True
            Dim repartoiva As String
            repartoiva = ""
            ' The department comes from tab_iva. A missing code, or one not starting with "R",
            ' falls back to R1.
            prt.Open("select * from tab_iva where codice=" & Nulloto0(myreord!Aliquota.Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not prt.BOF Then
                repartoiva = prt!Reparto.Value.ToString
                If Microsoft.VisualBasic.Left(repartoiva, 1) <> "R" Then repartoiva = "R1"
            Else
                repartoiva = "R1"
            End If
            prt.Close()
            prezzopos = 0

            If myreord!prezzo_unitario.Value <> 0 Then

                ' Rows in department R0 and rows with zero quantity give no line.
                If repartoiva <> "R0" And myreord!quantità.Value <> 0 Then
                    Dim desc As String
                    ' The description is cut to 16 characters with double quotes removed. A serial
                    ' number replaces it as "I" plus the serial, also cut to 16.
                    desc = Replace(Microsoft.VisualBasic.Left(myreord!Descrizione.Value, 16), Chr(34), "")
                    If myreord!NumeroSeriale.Value.ToString <> "" Then
                        desc = Microsoft.VisualBasic.Left("I" & myreord!NumeroSeriale.Value, 16)
                    End If


                    ' A quantity goes in thousandths (4 gives 4000, 1,5 gives 1500), not as the column's 4,0000 & "000".
                    If myreord!quantità.Value = Int(myreord!quantità.Value) Then
                        prezzopos = Math.Abs(CLng(myreord!quantità.Value)) & "000"
                    Else
                        prezzopos = CLng(Math.Abs(myreord!quantità.Value) * 1000)
                    End If

                    Dim var As Double
                    Dim sprezzo As String

                    ' The four discounts are compounded and the result is rounded to NDec decimals
                    ' with Arrot.
                    var = Arrot(myreord!prezzo_unitario.Value _
                                    * (1 - myreord!sconto1.Value / 100) _
                                    * (1 - myreord!sconto2.Value / 100) _
                                    * (1 - myreord!sconto3.Value / 100) _
                                    * (1 - myreord!sconto4.Value / 100), NDec, 0)

                    ' The price is sent as digits only, with separators removed, so a format
                    ' showing 12,50 gives 1250.
                    sprezzo = Replace(Replace(Format(Math.Abs(var), SFormato), ",", ""), ".", "")

                    ' A negative price is tested before a negative quantity, so a row with both
                    ' gives a "3" line. In the "3" and "9" lines the department digit runs
                    ' straight into the quantity: R2 with quantity 4 gives 24000.
                    If myreord!prezzo_unitario.Value < 0 Then

                        PrintLine(nf, "3" & Chr(127) & desc & Chr(127) & sprezzo & Chr(127) & Replace(repartoiva, "R", "") & "" & prezzopos & Chr(127))
                    ElseIf myreord!quantità.Value < 0 Then

                        PrintLine(nf, "9" & Chr(127) & desc & Chr(127) & sprezzo & Chr(127) & Replace(repartoiva, "R", "") & "" & prezzopos & Chr(127))
                    Else

                        ' In "1" lines the quantity comes before the price.
                        PrintLine(nf, "1" & Chr(127) & desc & Chr(127) & prezzopos & Chr(127) & sprezzo & Chr(127) & Replace(repartoiva, "R", "") & "")
                    End If
                End If
            End If

nextrecord:
            myreord.MoveNext()
        End While

        myreord.Close()
        If startit Then PrintLine(nf, "")
        If startit Then
            ' ScontoL is written only when it is non-zero, as its value followed by six empty
            ' fields.
            If CdblX(myform.ScontoL.Text) <> 0 Then ' sconto omaggio
                Dim sss As Object = CdblX(myform.ScontoL.Text)
                PrintLine(nf, "" & sss & Chr(127) & Chr(127) & Chr(127) & Chr(127) & Chr(127) & Chr(127))
            End If


            '2- TOTALI +
            '1 Sconto merce 
            '2 Sconto chiusura Prima Parte
            '3 Sconto chiusura Seconda Parte


            Dim tc As Object
            ' The total line takes the cash typed when it is positive, otherwise Totaleeuro. In
            ' both cases dots and commas are stripped, so 20,00 gives 2000.
            If CdblV(Replace(Replace(myform.Contanti.Text, ".", ""), ",", "")) > 0 Then
                tc = Replace(Replace(myform.Contanti.Text, ".", ""), ",", "")
            Else
                tc = Replace(Replace(myform.Totaleeuro.Text, ".", ""), ",", "")
            End If
            PrintLine(nf, "2" & Chr(127) & "1" & Chr(127) & tc & Chr(127) & Chr(127) & Chr(127) & Chr(127) & Chr(127) & Chr(127) & Chr(127))

            ' The file is closed only inside the startit branch, the only case in which it was
            ' opened.
            FileClose(nf)

        End If
    End Sub


End Class
