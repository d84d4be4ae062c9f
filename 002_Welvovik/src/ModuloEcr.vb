Module ModuloEcr

    'oggetti di interfacciamento con il registratore di cassa
    Private mscomm1 As New IO.Ports.SerialPort
    ''' <summary>
    ''' "" means no receipt is open, and "SCONTRINOAPERTO" means sale or note lines have started
    ''' one. ANNULLASCO, a non-fiscal TAGLIASCO and the query replies reset it to "".
    ''' </summary>
    Public gblStato_Cassa As String

    ''' <summary>
    ''' True selects the non-RT command formats. False selects the RT formats, which carry quantity
    ''' in thousandths and a VAT index.
    ''' </summary>
    Public gblModelloMF_NonRT As Boolean
    Public gblMaxCaratteri_Scontrino As Integer
    Public gblPorta_Seriale As String
    Public gblSettaggio_Seriale As String

    'funzione che apre la porta seriale con quelle impostazioni
    Public Function fApri_Seriale() As Boolean
        ' Any failure returns False, including a missing settings row for this PC, fewer than four
        ' comma-separated values or an unopenable port.
        On Error GoTo L2
        Dim tmpNomePorta As String = ""
        Dim tmpImpostazioni_Porta As String = ""
        Dim tmpInfo_Stampanti_PC As New ADODB.Recordset
        ' 3, 3 are the ADODB static cursor and optimistic lock values.
        tmpInfo_Stampanti_PC.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' The port is closed first, so the IsOpen test below always passes here and the port is
        ' reconfigured on every call.
        fChiudi_Seriale()

        fApri_Seriale = True

        If Not mscomm1.IsOpen Then

            mscomm1.PortName = tmpInfo_Stampanti_PC.Fields("CommXonXoffPorta").Value.ToString.Trim
            ' The speed column holds "baud,parity,databits,stopbits", for example "9600,N,8,1".
            Dim tmpValoriDef As String() = Split(tmpInfo_Stampanti_PC.Fields("CommXonXoffVelocità").Value.ToString.Trim, ",")
            mscomm1.BaudRate = tmpValoriDef(0)
            ' Only "N" and "E" are recognised. Any other letter leaves the parity as it was.
            Select Case tmpValoriDef(1)
                Case "N"
                    mscomm1.Parity = IO.Ports.Parity.None
                Case "E"
                    mscomm1.Parity = IO.Ports.Parity.Even
            End Select
            mscomm1.DataBits = tmpValoriDef(2)
            mscomm1.StopBits = CType(CInt(tmpValoriDef(3)), IO.Ports.StopBits)
            mscomm1.RtsEnable = True

            mscomm1.Open()

            mscomm1.DiscardOutBuffer()

        End If
        tmpInfo_Stampanti_PC.Close()
        Exit Function
L2:
        If tmpInfo_Stampanti_PC IsNot Nothing AndAlso tmpInfo_Stampanti_PC.State = ADODB.ObjectStateEnum.adStateOpen Then tmpInfo_Stampanti_PC.Close()
        fApri_Seriale = False

    End Function

    Public Function fChiudi_Seriale()
        Dim TimeOut As Long = 2

        ' Closing is skipped when the port is not open, so repeated calls are harmless.
        If mscomm1.IsOpen Then

            mscomm1.Close()

        End If
    End Function

    'funzione che controlla se un dato è numerico o meno(se lo è restituisce il valore numerico altrimenti 0)
    Public Function fNumCheck(tmpStringa As String) As Double
        ' Val reads only the leading number with a dot as decimal separator: "12abc" gives 12,
        ' "3,5" gives 3 and "" gives 0.
        fNumCheck = Val(tmpStringa)
    End Function

    Public Function fFiltra_Caratteri_Stampanti(tmpStringa As String) As String
        On Error GoTo LeggiErrore

        ' Lower-case accents are replaced first, and their capital forms below. Each accented
        ' vowel becomes the plain vowel plus an apostrophe, so "è" becomes "e'".
        tmpStringa = Replace(tmpStringa, "è", "e'")
        tmpStringa = Replace(tmpStringa, "é", "e'")
        tmpStringa = Replace(tmpStringa, "à", "a'")
        tmpStringa = Replace(tmpStringa, "ì", "i'")
        tmpStringa = Replace(tmpStringa, "ò", "o'")
        tmpStringa = Replace(tmpStringa, "ù", "u'")
        tmpStringa = Replace(tmpStringa, "ç", "")
        tmpStringa = Replace(tmpStringa, "§", "")
        tmpStringa = Replace(tmpStringa, "|", " ")
        tmpStringa = Replace(tmpStringa, "°", " ")

        tmpStringa = Replace(tmpStringa, UCase("è"), "E'")
        tmpStringa = Replace(tmpStringa, UCase("é"), "E'")
        tmpStringa = Replace(tmpStringa, UCase("à"), "A'")
        tmpStringa = Replace(tmpStringa, UCase("ì"), "I'")
        tmpStringa = Replace(tmpStringa, UCase("ò"), "O'")
        tmpStringa = Replace(tmpStringa, UCase("ù"), "U'")
        tmpStringa = Replace(tmpStringa, UCase("ç"), "")
        tmpStringa = Replace(tmpStringa, UCase("§"), "")

        tmpStringa = Replace(tmpStringa, "°", " ")
        tmpStringa = Replace(tmpStringa, ":", " ")
        tmpStringa = Replace(tmpStringa, "€", "E")
        tmpStringa = Replace(tmpStringa, ";", " ")
        tmpStringa = Replace(tmpStringa, "&", " ")
        tmpStringa = Replace(tmpStringa, "?", " ")
        tmpStringa = Replace(tmpStringa, "_", " ")
        tmpStringa = Replace(tmpStringa, "$", " ")
        tmpStringa = Replace(tmpStringa, "!", " ")
        tmpStringa = Replace(tmpStringa, "£", " ")
        tmpStringa = Replace(tmpStringa, "^", " ")
        tmpStringa = Replace(tmpStringa, "#", " ")

        ' The whole text is upper-cased here, so the filter always returns capitals.
        tmpStringa = Replace(UCase(tmpStringa), "TOTALE", "TOTAL")
        tmpStringa = Replace(UCase(tmpStringa), "SUBTOTALE", "SUBTOTAL")

        Return tmpStringa
' Any error discards the text and returns "".
LeggiErrore:
        Return ""
    End Function

    Public Function fGestione_Custom(tmpDescrizione As String, tmpPrezzo As String, tmpQta As String, tmpReparto_Cassa As String, tmpSconto As String, tmpAbbuono As String, tmpNumero_Tender As String, tmpFiscale As Boolean, tmpComando As String, Optional tmpIndice_Aliquota_Iva As String = "", Optional tmpNumero_ScontrinoRT As Integer = 0, Optional tmpNumero_AzzeramentoRT As Integer = 0, Optional tmpData_OperazioneRT As String = "", Optional tmpMatricola As String = "") As String
        Dim tmpNumeroRiga As Integer

        Dim tmpNome_Campo() As String = New String(10) {}
        Dim tmpRisposta_Check As Boolean = False
        Dim tmpRiprova_Scontrino As Boolean = False

        'devo capire se devo ristampare il buono
        If InStr(tmpComando, "RISTAMPA") > 0 Then
            tmpRisposta_Check = True
            tmpComando = Mid(tmpComando, InStr(tmpComando, "RISTAMPA") + Len("RISTAMPA"))
        End If
        Dim tmpRispostatmp As String
        fGestione_Custom = ""
        Dim tmpStringa_Custom As String = ""
        Dim tmpCassa_ok As Boolean = False
        Dim tmpContatore_errori As Integer = 0
        If Trim(tmpQta) = "*" Then tmpCassa_ok = True

        ' An empty or zero quantity, including "*", is treated as 1. The comma is swapped for a
        ' dot here only because Val stops at a comma.
        If Val(Replace(tmpQta, ",", ".")) = 0 Then tmpQta = "1"

        'se la quantità è in kg allora la moltiplico per mille e aggiungo 0 all'inizio i zeri
        If gblModelloMF_NonRT = False And tmpComando = "VENDITA" And tmpFiscale = True Then
            ' RT models take the quantity in thousandths, so "2.5" becomes 2500. The VAT index is
            ' padded to two digits, so "3" becomes "03".
            tmpQta = Int(fNumCheck(Replace(tmpQta, ",", ".")) * 1000)
            tmpIndice_Aliquota_Iva = Right("00" & Val(tmpIndice_Aliquota_Iva), 2)
        End If

        Dim tmpCambio As Integer
        tmpCambio = 0

        'devo inserire la quantità come il 3.003 e non il 3.001 quindi se la quantità è un valore intero non c'è la parte decimale
        tmpPrezzo = Replace(Format(fNumCheck(tmpPrezzo), "#0.#0"), ",", ".")
        tmpAbbuono = Replace(Format(fNumCheck(tmpAbbuono), "#0.#0"), ",", ".")

        Select Case UCase(tmpComando)
            Case "AZZERANUMEROFATTURA"
                tmpStringa_Custom = "71043C"
                tmpNome_Campo(1) = tmpStringa_Custom
            Case "NUMEROFATTURA"
                tmpStringa_Custom = "71023" & Right("00000" & Trim(Str(Val(tmpQta))), 5)
                tmpNome_Campo(1) = tmpStringa_Custom
            Case "STAMPAINTESTAZIONE"
                tmpStringa_Custom = "4002"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "RISTAMPAFATTURA"
                tmpStringa_Custom = "4006"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "NOTAFATTURA"
                tmpStringa_Custom = "4003"
                tmpStringa_Custom = tmpStringa_Custom & "1"
                tmpStringa_Custom = tmpStringa_Custom & Right("00" & Len(tmpDescrizione), 2) & tmpDescrizione
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "NOTAFATTURAIMPORTO"
                tmpStringa_Custom = "4003"
                tmpStringa_Custom = tmpStringa_Custom & "F"
                tmpStringa_Custom = tmpStringa_Custom & Right("00" & Len(tmpDescrizione), 2) & tmpDescrizione
                tmpStringa_Custom = tmpStringa_Custom & Right("000000000" & Replace(Replace(fNumCheck(CDbl(tmpPrezzo) * 100), ",", ""), ".", ""), 9)
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "APRIFATTURA"
                tmpStringa_Custom = "400121" & Right("000000000" & Trim(Str(Val(CDbl(tmpPrezzo) * 100))), 9)
                tmpNome_Campo(1) = tmpStringa_Custom
            Case "CHIUDIFATTURA"
                tmpStringa_Custom = "4006"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "VENDITA"
                tmpDescrizione = fFiltra_Caratteri_Stampanti(tmpDescrizione)

                'qui se siamo in uno scontrino normale controllo se ho già aperto lo scontrino
                'se non l'ho aperto allora lo apro
                'sub totale forse non serve altrimenti non si spiegherebbe il perchè.
                If Trim(gblStato_Cassa) = "" And tmpFiscale = False Then
                    tmpStringa_Custom = "40011"
                    tmpNome_Campo(1) = tmpStringa_Custom
                End If

                If tmpFiscale = True Then
                    If gblModelloMF_NonRT = True Then
                        ' Non-RT model sale: 2-digit department, then description length and text,
                        ' then a 9-digit line total in cents. Quantity 2 at 3.50 gives 7,
                        ' formatted "7,00" and sent as "000000700" when the decimal separator is a
                        ' comma.
                        tmpStringa_Custom = "31011" & Right("00" & Trim(Str(Val(tmpReparto_Cassa))), 2) & Right("00" & Len(Trim(tmpDescrizione)), 2) & Trim(tmpDescrizione) & Right(StrDup(9, "0") & Trim(Str(Replace(Format(fNumCheck(tmpQta) * fNumCheck(tmpPrezzo), "#0.#0"), ",", ""))), 9)
                    Else
                        ' RT model sale: the quantity has 9 digits in thousandths, the department
                        ' 3 digits, then a 2-digit description length and text cut to 44
                        ' characters. Next come a 9-digit unit price in cents and the 2-digit VAT
                        ' index. With a comma decimal separator, a price of 12.5 formats as
                        ' "12,50", loses the comma and is sent as "000001250".
                        tmpStringa_Custom = "33011" & Right(StrDup(9, "0") & tmpQta, 9) & Right("000" & Trim(Str(Val(tmpReparto_Cassa))), 3) & Right("00" & Len(Trim(tmpDescrizione)), 2) & Trim(Left(tmpDescrizione, 44)) & Right(StrDup(9, "0") & Trim(Str(Replace(Format(fNumCheck(tmpPrezzo), "#0.#0"), ",", ""))), 9) & tmpIndice_Aliquota_Iva
                    End If

                    tmpNome_Campo(1) = tmpStringa_Custom

                    ' On non-RT models, a quantity above 1 makes a "qty X price" text line the
                    ' string that is sent. The sale string is kept in field 2 and sent after it.
                    If Math.Abs(fNumCheck(tmpQta)) > 1 Then
                        'inserisco la parte aggiuntiva sono per la vendita fiscale perchè l'ordine delle righe è diverso da quello
                        'del cassetto fatture(quindi 2 righe dopo quella di cassa)
                        'solo se qta>1
                        If gblModelloMF_NonRT = True Then

                            Dim tmpStringa As String = "             " & Format(fNumCheck(tmpQta), "#0.#0") & " X " & Format(fNumCheck(tmpPrezzo), "#0.#0")
                            tmpNome_Campo(1) = "30021" & Right("00" & Len(tmpStringa), 2) & tmpStringa
                            tmpNome_Campo(2) = tmpStringa_Custom

                            tmpStringa_Custom = tmpNome_Campo(1)
                        End If

                    End If
                Else
                    tmpStringa_Custom = tmpNome_Campo(1)
                End If

                ' A sale with a blank description sends nothing. Otherwise the receipt is marked
                ' open for later sale and note lines.
                If Trim(tmpDescrizione) = "" Then
                    tmpStringa_Custom = ""
                Else
                    gblStato_Cassa = "SCONTRINOAPERTO"
                End If

            ' RESO builds no string and sends nothing, because Visual Basic cases do not fall
            ' through to STORNO.
            Case "RESO"
            Case "STORNO"
                If tmpFiscale = True Then
                    If gblModelloMF_NonRT = True Then
                        tmpStringa_Custom = "31014" & Right("00" & Trim(Str(Val(tmpReparto_Cassa))), 2) & Right("00" & Len(Trim(tmpDescrizione)), 2) & Trim(tmpDescrizione) & Right(StrDup(9, "0") & Trim(Str(tmpQta * tmpPrezzo * 100)), 9)
                    Else
                        tmpStringa_Custom = "33014" & Right(StrDup(9, "0") & Int(fNumCheck(Replace(tmpQta, ",", ".")) * 1000), 9) & Right("000" & Trim(Str(Val(tmpReparto_Cassa))), 3) & Right("00" & Len(Trim(tmpDescrizione)), 2) & Trim(Left(tmpDescrizione, 44)) & Right(StrDup(9, "0") & Trim(Str(Replace(Format(fNumCheck(tmpPrezzo), "#0.#0"), ",", ""))), 9) & tmpIndice_Aliquota_Iva
                    End If
                    tmpNome_Campo(1) = tmpStringa_Custom
                Else

                    tmpStringa_Custom = "NONFISCALE"
                End If

            Case "ANNULLASCO"
                gblStato_Cassa = ""
                ' The "18" is the length of the text that follows it. The trailing nine zeros are
                ' an empty amount field.
                tmpStringa_Custom = "3001818ANNULL.TRANSAZIONE" + "000000000"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "ABBUONOSUBTOTALE", "SCONTOART", "ABBUONOARTICOLO"
                If tmpComando = "ABBUONOSUBTOTALE" Or tmpComando = "ABBUONOARTICOLO" Then
                    If gblModelloMF_NonRT = True Then
                        tmpStringa_Custom = "30013" & Right("00" & Len(Trim(tmpDescrizione)), 2) & Trim(tmpDescrizione) & Right(StrDup(9, "0") & Trim(Str(fNumCheck(tmpAbbuono) * 100)), 9)
                    Else
                        tmpStringa_Custom = "33013" & Right(StrDup(9, "0") & 1, 9) & Right("000" & Trim(Str(Val(tmpReparto_Cassa))), 3) & Right("00" & Len(Trim(tmpDescrizione)), 2) & Trim(Left(tmpDescrizione, 44)) & Right(StrDup(9, "0") & Trim(Str(Replace(Format(fNumCheck(tmpAbbuono), "#0.#0"), ",", ""))), 9) & tmpIndice_Aliquota_Iva
                    End If
                    tmpNome_Campo(1) = tmpStringa_Custom

                ElseIf tmpComando = "SCONTOART" Then

                    If Trim(tmpDescrizione) = "" Then tmpDescrizione = "SCONTO ART. "

                    If gblModelloMF_NonRT = True Then
                        ' tmpSconto must contain a comma, and the part before it becomes the
                        ' percentage: "10,00" shows as "10%". Without a comma, Mid receives a
                        ' negative length and throws out of this function.
                        tmpStringa_Custom = "30013" & Right("00" & Len(Trim(tmpDescrizione) & " " & Mid(tmpSconto, 1, InStr(tmpSconto, ",") - 1) & "%"), 2) & Trim(tmpDescrizione) & " " & Mid(tmpSconto, 1, InStr(tmpSconto, ",") - 1) & "%" & Right(StrDup(9, "0") & Trim(Str(Math.Abs(fNumCheck(tmpPrezzo)) * 100)), 9)
                    Else
                        tmpStringa_Custom = "33013" & Right(StrDup(9, "0") & 1, 9) & Right("000" & Trim(Str(Val(tmpReparto_Cassa))), 3) & Right("00" & Len(Trim(tmpDescrizione) & " " & Mid(tmpSconto, 1, InStr(tmpSconto, ",") - 1) & "%"), 2) & Left(Trim(tmpDescrizione) & " " & Mid(tmpSconto, 1, InStr(tmpSconto, ",") - 1) & "%", 44) & Right(StrDup(9, "0") & Trim(Str(Replace(Format(fNumCheck(tmpPrezzo), "#0.#0"), ",", ""))), 9) & tmpIndice_Aliquota_Iva
                    End If
                    tmpNome_Campo(1) = tmpStringa_Custom
                End If

            Case "AC"
                tmpStringa_Custom = "70081"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "CONTROLLASTATO"
                Exit Function

            Case "CLEAR"
                tmpStringa_Custom = ""

            Case "SUBTOTALE"
                tmpStringa_Custom = "3003"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "TENDER"
                If tmpFiscale = True Then
                    tmpDescrizione = ""
                    ' The tender description is forced empty, so its length is sent as "00". The
                    ' amount is quantity × price in cents, 9 digits, with a 2-digit tender number.
                    tmpStringa_Custom = "3007" & Right(StrDup(2, "0") & Trim(Str(Val(tmpNumero_Tender))), 2) & "01" & Right("00" & Trim(Str(Len(Trim(tmpDescrizione)))), 2) & Trim(tmpDescrizione) & Right(StrDup(9, "0") & Trim(Str(CDbl(tmpQta) * fNumCheck(tmpPrezzo) * 100)), 9)
                    tmpNome_Campo(1) = tmpStringa_Custom
                End If
            Case "CHIUDISCONTRINO"
                If tmpFiscale = True Then
                    tmpStringa_Custom = "3011"
                    tmpNome_Campo(1) = tmpStringa_Custom
                End If
            Case "TAGLIASCO"
                If tmpFiscale = True Then
                    tmpStringa_Custom = "3013"
                    tmpNome_Campo(1) = tmpStringa_Custom
                Else
                    gblStato_Cassa = ""
                    tmpStringa_Custom = "4004"
                    tmpNome_Campo(1) = tmpStringa_Custom
                End If

            Case "DISPLAYCLI"
                tmpStringa_Custom = "7007" & Left(tmpDescrizione, 40)
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "NOTE", "NOTE1"
                tmpDescrizione = Replace(tmpDescrizione, "/", "-")
                tmpDescrizione = fFiltra_Caratteri_Stampanti(tmpDescrizione)

                'riga 40
                'stringa custom della vendita(40011)
                'stringa custom della descrizione aggiuntiva(4003)
                'qui verifico se è la prima riga dello scontrino
                If Trim(gblStato_Cassa) = "" And tmpFiscale = False Then

                    tmpStringa_Custom = "40011"
                    tmpNome_Campo(1) = tmpStringa_Custom

                    ' The note length is its character count padded to two digits.
                    tmpNome_Campo(2) = "40031" & Right("00" & Len(tmpDescrizione), 2) & tmpDescrizione
                    gblStato_Cassa = "SCONTRINOAPERTO"
                ElseIf tmpFiscale = False Then
                    tmpStringa_Custom = "40031" & Right("00" & Len(tmpDescrizione), 2) & tmpDescrizione
                    tmpNome_Campo(1) = tmpStringa_Custom

                ElseIf tmpFiscale = True Then
                    '(3002)lunghezza(30)testo(modello mf senza rt)
                    tmpStringa_Custom = "30021" & Right("00" & Len(tmpDescrizione), 2) & tmpDescrizione
                    tmpNome_Campo(1) = tmpStringa_Custom

                End If

            Case "NUMEROSCO"
                tmpStringa_Custom = "1004"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "NUMEROCHIUSURAFISCALE"
                tmpStringa_Custom = "1104"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "RISTAMPA"
                'bisogna fare il controllo del formato del testo grande/piccolo
                'inizialmente tutto piccolo dopo il comando "Piccolo" 
                'dopo il comando grande fino al comando piccolo
                tmpStringa_Custom = tmpDescrizione
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "BARCODE"
                'qui dovrò inserire la visualizzazione del barcode.
                'il numero a barcode max è max 13 numeri.
                'qui mi calcolo i 13 numeri.
                tmpStringa_Custom = "3021120013" & tmpDescrizione
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "COPIASCONTRINO"

            Case "LETTURAIVA"
                tmpStringa_Custom = "220307"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "AZZERAMENTOIVA"
                tmpStringa_Custom = "220207"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "LETTURAREPARTI"
                tmpStringa_Custom = "220306"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "AZZERAMENTOREPARTI"
                tmpStringa_Custom = "220206"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "LETTURAFINANZIARIO"
                tmpStringa_Custom = "220302"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "LETTURAFASCEORARIE"

            Case "AZZERAMENTOFISCALE"
                tmpStringa_Custom = "2002"
                tmpNome_Campo(1) = "2002"
                tmpNome_Campo(2) = "2102"

            Case "TOTALECASSETTO"
                tmpStringa_Custom = "7106R"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "VERSAMENTO"
                tmpStringa_Custom = "7106D" & Right(StrDup(9, "0") & Trim(Str(fNumCheck(tmpPrezzo) * 100)), 9)
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "PRELIEVO"
                tmpStringa_Custom = "7106P" & Right(StrDup(9, "0") & Trim(Str(fNumCheck(tmpPrezzo) * 100)), 9)
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "CAMBIOORA"

            Case "ANNULLAOPERAZIONERT"
                tmpStringa_Custom = "71010"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "ANNULLOSCONTRINORTCHECK"
                ' The date argument contributes its characters 1-2, 3-4 and 7-8. For an
                ' eight-character day-month-year value this yields a two-digit year. Zeroing and
                ' receipt numbers are padded to 4 digits. The CHECK variants differ only in
                ' sending "011" instead of "111" before the serial number.
                tmpStringa_Custom = "7101A" & Right("0000" & tmpNumero_AzzeramentoRT, 4) & Right("0000" & tmpNumero_ScontrinoRT, 4) & Left(tmpData_OperazioneRT, 2) & Mid(tmpData_OperazioneRT, 3, 2) & Mid(tmpData_OperazioneRT, 7, 2) & "011" & tmpMatricola
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "ANNULLOSCONTRINORT"
                tmpStringa_Custom = "7101A" & Right("0000" & tmpNumero_AzzeramentoRT, 4) & Right("0000" & tmpNumero_ScontrinoRT, 4) & Left(tmpData_OperazioneRT, 2) & Mid(tmpData_OperazioneRT, 3, 2) & Mid(tmpData_OperazioneRT, 7, 2) & "111" & tmpMatricola
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "RESOSCONTRINORTCHECK"
                tmpStringa_Custom = "7101R" & Right("0000" & tmpNumero_AzzeramentoRT, 4) & Right("0000" & tmpNumero_ScontrinoRT, 4) & Left(tmpData_OperazioneRT, 2) & Mid(tmpData_OperazioneRT, 3, 2) & Mid(tmpData_OperazioneRT, 7, 2) & "011" & tmpMatricola
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "RESOSCONTRINORT"
                tmpStringa_Custom = "7101R" & Right("0000" & tmpNumero_AzzeramentoRT, 4) & Right("0000" & tmpNumero_ScontrinoRT, 4) & Left(tmpData_OperazioneRT, 2) & Mid(tmpData_OperazioneRT, 3, 2) & Mid(tmpData_OperazioneRT, 7, 2) & "111" & tmpMatricola
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "MATRICOLART"
                tmpStringa_Custom = "1511"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "INSERVIZIORT"
                tmpStringa_Custom = "1511"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "ATTESATRASMISSIONERT"
                tmpStringa_Custom = "1513"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "STATOCONNESSIONERT"
                tmpStringa_Custom = "1510"
                tmpNome_Campo(1) = tmpStringa_Custom

            Case "LETTURAGF"
                tmpStringa_Custom = "8006010300009999"
                tmpNome_Campo(1) = tmpStringa_Custom
        End Select

        ' Commands that built no string, such as CLEAR or the empty cases, return "" without
        ' contacting the register.
        If Trim(tmpStringa_Custom) = "" Then

            fGestione_Custom = ""
        Else
            tmpRiprova_Scontrino = False

            If tmpFiscale = False And tmpComando = "TENDER" Then
                'come lo identifico in uno scontrino non fiscale il tender
                'è il 3007 che è identico in uno non fiscale ma in quello standard non fiscale
                'il 4004 è il comando adatto per chiudere lo scontrino non fiscale
                'con il 3011 obbligo la chiusura della cassa sotto la scritta E RESTO ECC.
                'quindi è necessario chiudere lo scontrino non fiscale con il 4004
                tmpStringa_Custom = "4004"
            End If

            Dim tmpStringa_Seguente As String = tmpNome_Campo(2)
            'invio la stringa
Invia_Stringa:
            tmpContatore_errori += 1
            fInvia_Cassa(tmpStringa_Custom, tmpCambio)
            sFile_Log_Stampanti("INVIATO: " + tmpStringa_Custom)

            'ricevo la risposta dalla cassa
            tmpRispostatmp = fRicevi_Cassa(tmpRispostatmp, 120)
            sFile_Log_Stampanti("RICEVUTO: " + tmpRispostatmp)

            'se è il comando totale cassetto lo devo segnalare al mittente
            If tmpComando = "TOTALECASSETTO" Then
                fGestione_Custom = tmpRispostatmp
            End If

            'verifico se ci sono errori sulla carta
            If tmpRispostatmp = "FINECARTA" Then
                ' Status is polled with "1009" until characters 10-11 of the reply read "00". The
                ' loop also ends on any reply that is not a paper status, and the paper message
                ' repeats for "10", "11" and "01".
                Do
                    tmpStringa_Custom = "1009"

                    fInvia_Cassa(tmpStringa_Custom, tmpCambio)
                    tmpRispostatmp = fRicevi_Cassa(tmpRispostatmp, 120)

                    If Mid(tmpRispostatmp, 10, 2) = "10" Or Mid(tmpRispostatmp, 10, 2) = "11" Or Mid(tmpRispostatmp, 10, 2) = "01" Then
                        MsgBox("Controllare la carta nella cassa o chiudere il coperchio!", vbExclamation)
                    End If
                    If Mid(tmpRispostatmp, 10, 2) = "00" Or (tmpRispostatmp <> "FINECARTA" And Mid(tmpRispostatmp, 10, 2) <> "10" And Mid(tmpRispostatmp, 10, 2) <> "11" And Mid(tmpRispostatmp, 10, 2) <> "01") Then Exit Do

                Loop
            End If

            'se non ricevo una risposta dalla cassa è perchè forse non è correttamente collegata o è spenta
            If tmpRispostatmp = "NESSUNARISPOSTA" Then
                'aspetto qualche secondo e chiudo e apro la porta seriale in attesa che la cassa risponda(se mai la collego dopo)
                fChiudi_Seriale()
                If fApri_Seriale() = False Then
                    MsgBox("Attenzione!" + vbCr + _
                    "Controllare se la cassa è spenta." + vbCr + _
                    "Controllare i cavi di collegamento tra la cassa e il computer." + vbCr + "Riprovare?", vbCritical + vbYesNo)
                End If
            End If

            'INVIREANCORA cioè input non valido(comando invio non accettato dalla cassa)
            'verifico se ho avuto un errore input non valido ERR05
            'sopra ho usao la stringa risposta perchè qui è una stringa di tiket di rieppilogo vendite in genere non tiket
            'almeno provo a inviare una altra volta!
            If (tmpRispostatmp = "INVIAREANCORA" Or InStr(tmpRispostatmp, "ERR05") > 0) And tmpContatore_errori = 1 Then

                fChiudi_Seriale()
                If fApri_Seriale() = False Then
                    MsgBox("Attenzione!" + vbCr + _
                    "Controllare se la cassa è spenta." + vbCr + _
                    "Controllare i cavi di collegamento tra la cassa e il computer." + vbCr + "Riprovare?", vbCritical + vbYesNo)

                Else
                    'sposto le stringhe custom di n posti avanti e inserisco la stringa aggiuntiva nel posto precedente a quello in cui è statao rilevato l'errore
                    'questo modo fa' si che le stringhe custom siano identiche a quelle inviatte a cassa
                    'quindi per la ricezione della risposta è più facile ricostruire le tabella originale
                    For tmpNumeroRiga = 10 To 2 Step -1
                        tmpNome_Campo(tmpNumeroRiga) = tmpNome_Campo(tmpNumeroRiga - 1)
                    Next
                    tmpNome_Campo(2) = tmpNome_Campo(1)
                    GoTo Invia_Stringa

                End If
            ElseIf (tmpRispostatmp = "INVIAREANCORA" Or InStr(tmpRispostatmp, "ERR05") > 0) And tmpContatore_errori > 1 Then
                MsgBox("Attenzione!" + vbCr + _
                                     "Errore invio comando alla cassa!" + vbCr + _
                                     "Provare ad eseguire di nuovo l'ultima l'operazione!", vbExclamation)
                fGestione_Custom = "EXIT"
                Exit Function
            End If

            If Trim(tmpStringa_Seguente) <> "" Then
                tmpStringa_Custom = tmpStringa_Seguente
                tmpStringa_Seguente = ""
                tmpContatore_errori = 0
                GoTo Invia_Stringa
            End If

            ' Replies to the query commands are decoded by fixed position. The receipt and closure
            ' numbers are characters 10-13, the RT void and return results character 10,
            ' in-service character 35, and the serial number characters 11-21. Each query also
            ' clears the receipt state.
            If Len(tmpRispostatmp) > 10 And UCase(tmpComando) = "NUMEROSCO" Then
                Dim tmpNumero_Scontrino_provvisorio As String
                tmpNumero_Scontrino_provvisorio = Mid(tmpRispostatmp, 10, 4)

                fGestione_Custom = tmpNumero_Scontrino_provvisorio

                gblStato_Cassa = ""

            End If

            If Len(tmpRispostatmp) > 10 And UCase(tmpComando) = "NUMEROCHIUSURAFISCALE" Then
                fGestione_Custom = Mid(tmpRispostatmp, 10, 4)

                gblStato_Cassa = ""

            End If


            If Len(tmpRispostatmp) > 10 And (UCase(tmpComando) = "ANNULLOSCONTRINORTCHECK" Or UCase(tmpComando) = "ANNULLOSCONTRINORT") Then
                fGestione_Custom = Mid(tmpRispostatmp, 10, 1)

                gblStato_Cassa = ""

            End If

            If Len(tmpRispostatmp) > 10 And (UCase(tmpComando) = "RESOSCONTRINORTCHECK" Or UCase(tmpComando) = "RESOSCONTRINORT") Then
                fGestione_Custom = Mid(tmpRispostatmp, 10, 1)

                gblStato_Cassa = ""

            End If

            If Len(tmpRispostatmp) > 10 And UCase(tmpComando) = "INSERVIZIORT" Then
                fGestione_Custom = Mid(tmpRispostatmp, 35, 1)

                gblStato_Cassa = ""
            End If

            If Len(tmpRispostatmp) > 10 And UCase(tmpComando) = "MATRICOLART" Then
                fGestione_Custom = Mid(tmpRispostatmp, 11, 11)

                gblStato_Cassa = ""

            End If

            If Len(tmpRispostatmp) > 10 And UCase(tmpComando) = "STATOCONNESSIONERT" Then
                fGestione_Custom = tmpRispostatmp
                gblStato_Cassa = ""

            End If

            If UCase(tmpComando) = "LETTURAGF" Then

                fGestione_Custom = tmpRispostatmp
                gblStato_Cassa = ""
            End If

        End If

    End Function

    'funzione che invia una stringa già preimpostata alla cassa
    Public Function fInvia_Cassa(tmpComando_Inviare As String, tmpContatore_Frame As Integer) As Boolean
        On Error GoTo LeggiErrore
        Dim tmpTotale As Integer = 0
        Dim tmpLettera As Long
        Dim tmpStringa As String

        mscomm1.DiscardInBuffer()
        ' The frame counter is cut to its last two digits. Str puts a leading space before
        ' positive numbers, and LTrim removes it. Every caller in this module passes 0, so every
        ' frame starts "00".
        tmpStringa = Right(String.Concat("00", LTrim(Str(tmpContatore_Frame))), 2)

        'Se invio lo stato della cassa allora non devo l'ultima cifra che di solito è lo stato della cassa corrente
        'la funzione di controllo dello stato la inserirò quando visualizzerò lo scontrino ritornatomi dalla cassa
        'perchè devo aggiornare lo stato
        tmpStringa = tmpStringa + "0"


        tmpStringa = tmpStringa & Trim(tmpComando_Inviare)

        ' The checksum is the sum of the character codes of counter, status digit and command,
        ' kept to its last two digits. For counter 0 and command "3003" the body is "0003003":
        ' five "0" (48) and two "3" (51) sum to 342, giving checksum 42 and the frame STX
        ' "000300342" ETX.
        For tmpLettera = 1 To Len(tmpStringa)
            tmpTotale = tmpTotale + Asc(Mid(tmpStringa, CInt(tmpLettera), 1))
        Next tmpLettera
        tmpTotale = tmpTotale Mod 100
        ' The checksum always takes two characters, so a total of 7 is sent as "07".
        If tmpTotale < 10 Then tmpStringa = tmpStringa + "0"

        tmpStringa = tmpStringa & tmpTotale
        ' STX opens and ETX closes the frame. The receiver reads until one of its end bytes
        ' arrives.
        tmpStringa = String.Concat(Chr(2), tmpStringa, Chr(3))
        mscomm1.Write(tmpStringa)
        Return True
LeggiErrore:
        Return False
    End Function

    'funzione che riceve una stringa dalla cassa
    Public Function fRicevi_Cassa(ByRef tmpRicevuto_Cassa As String, tmpAttesa_Risposta_Cassa As String) As String
        tmpRicevuto_Cassa = ""
        Dim tmpInizioAttesa As Date = Now
        Dim tmpParzialeRicezione As String
        Dim tmpTotaleRicezione As String

        'controllo il timer è serve per non creare loop infiniti e dare modo di uscire dalla stringa in attesa per errore con la
        'cassa(non risposta esempio)

        'ricevo ciò che ha mandato la cassa
        Do

            ' The wait is measured in whole seconds from the first read. On timeout no ACK is sent
            ' and the caller gets "NESSUNARISPOSTA".
            If DateAndTime.DateDiff(DateInterval.Second, tmpInizioAttesa, Now) >= tmpAttesa_Risposta_Cassa Then
                Return "NESSUNARISPOSTA"
            End If
            ' The buffer is sized to what is waiting right now. When nothing has arrived it is
            ' empty and the loop goes round again without pausing.
            Dim tmpRead_Buffer As Byte() = New Byte(mscomm1.BytesToRead - 1) {}
            Dim tmpByte_Letti As Integer = mscomm1.Read(tmpRead_Buffer, 0, tmpRead_Buffer.Length)

            tmpParzialeRicezione = System.Text.Encoding.UTF8.GetString(tmpRead_Buffer, 0, tmpByte_Letti)

            tmpRicevuto_Cassa = tmpRicevuto_Cassa & tmpParzialeRicezione

            tmpTotaleRicezione = tmpTotaleRicezione + tmpParzialeRicezione

        Loop Until Right(tmpRicevuto_Cassa, 1) = Chr(3) Or Right(tmpRicevuto_Cassa, 1) = Chr(7) Or Right(tmpRicevuto_Cassa, 1) = Chr(21) Or Right(tmpRicevuto_Cassa, 1) = Chr(24)

        'dopo le varie iterazioni e che ho finito di ricevere invio l'ack di risposta
        mscomm1.Write(Chr(6))

        'se c'è un errore nella risposta!
        If InStr(tmpRicevuto_Cassa, "ERR") > 0 Then
            'qui verifico che errore ho EFC-
            If Val(Mid(tmpRicevuto_Cassa, InStr(tmpRicevuto_Cassa, "ERR") + 3, 2)) = 16 Or Val(Mid(tmpRicevuto_Cassa, InStr(tmpRicevuto_Cassa, "ERR") + 3, 2)) = 64 Then

                If MsgBox("Controllare la carta nella cassa o chiudere il coperchio!", vbExclamation) = vbOK Then


                    Return "FINECARTA"
                End If
            Else
                ' Any other ERR code leaves the function with the reply text as its result.
                fRicevi_Cassa = tmpRicevuto_Cassa
                GoTo fine_ricezione
            End If
        End If

        'INVIAREANCORA cioè input non valido(comando invio non accettato dalla cassa)
        If Right(tmpRicevuto_Cassa, 1) = Chr(21) Then
            fRicevi_Cassa = "INVIAREANCORA"
        Else
            fRicevi_Cassa = tmpRicevuto_Cassa

        End If
fine_ricezione:


    End Function

    Public Sub sFile_Log_Stampanti(tmpStringa As String)
        tmpStringa = Trim(tmpStringa)
        Dim tmpStringa_Log As String
        Dim tmpLettera As Integer

        For tmpLettera = 1 To Len(tmpStringa)
            ' Control characters and anything outside printable ASCII are written as their code in
            ' brackets, so STX appears as "[2]".
            If Asc(Mid(tmpStringa, tmpLettera, 1)) < 32 Or Asc(Mid(tmpStringa, tmpLettera, 1)) > 126 Then
                tmpStringa_Log = tmpStringa_Log + "[" & Asc(Mid(tmpStringa, tmpLettera, 1)) & "]"
            Else
                tmpStringa_Log = tmpStringa_Log + Mid(tmpStringa, tmpLettera, 1)
            End If
        Next tmpLettera

    End Sub


End Module
