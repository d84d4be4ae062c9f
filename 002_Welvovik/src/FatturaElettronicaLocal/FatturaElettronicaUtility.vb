' Turns a stored sales invoice into electronic-invoice objects, either a
' FatturaElettronicaXML.Fattura built from ADODB recordsets on Conn (CreaFatturaObj) or a
' FatturaOrdinaria of the FatturaElettronica library built from a Welvovik0.Fattura entity
' (RiempiFatturaOrdinariaGit). CreaFatturaObj reads the header row and works outward from it. It
' reads the customer, then the lines through the recordset overload of ConvertiInFatturaDett
' (which loads them and hands them to the list overload), then appends accessory-cost lines, scans
' the line descriptions for delivery-note references with RiempiFatturaDDT, and reads the payment
' terms and the schedule. Both builders read the sender's data from the XML in
' ParametriObj.traccia_fe and flip amounts negative when any line has a negative quantity.
' CreaFatturaObj also advances a shared send counter in the progressivi1 table on every call.
' VisualizzaErrori lists validation errors in a modal grid.
Imports FatturaElettronicaXML
Imports ADODB
Imports Newtonsoft.Json


Namespace FatturaElettronicaLocal
''' <summary>
''' Holds no fields of its own, so any instance behaves the same; CreaFatturaObj creates a second
''' instance only to reach ConvertiInFatturaDett and RiempiFatturaDDT.
''' </summary>
Public Class FatturaElettronicaUtility

    ''' <summary>
    ''' Shows the given errors in a modal FrmElenco grid, one row per error in list order, and
    ''' disposes the form once the user closes it; an empty list still opens the form with headers
    ''' only.
    ''' </summary>
    Public Sub VisualizzaErrori(listaErrori As List(Of Errore))
        Dim frmNew As New FrmElenco
        frmNew.Text = "Errori formali"
        frmNew.Flag = "155"
        ' Rows and columns are cleared first so the five columns added below are the only ones and
        ' the row indexes used in the loop start at 0.
        frmNew.griglia.RowCount = 0
        frmNew.griglia.ColumnCount = 0
        frmNew.griglia.Columns.Add("id", "id")
        frmNew.griglia.Columns.Add("DataDoc", "Data doc")
        frmNew.griglia.Columns.Add("NumDoc", "Numero")
        frmNew.griglia.Columns.Add("anagrafica", "Anagrafica")
        frmNew.griglia.Columns.Add("descrizione", "Descrizione")
        ' The invoice id is still stored in each row even though the column is hidden, so it
        ' travels with the row without being shown.
        frmNew.griglia.Columns("id").Visible = False
        ' Called only after all five columns exist, so it works on the final column set.
        LeggilarghezzaColonne(frmNew.griglia)
        Dim I As Integer = -1
        For Each err As Errore In listaErrori
            frmNew.griglia.Rows.Add()
            I = I + 1
            frmNew.griglia.Item("id", I).Value = err.IDFattura
            ' The "d" format turns the date into the short date text of the current culture.
            frmNew.griglia.Item("DataDoc", I).Value = Format(err.DataDoc, "d")
            frmNew.griglia.Item("NumDoc", I).Value = err.NumDoc
            frmNew.griglia.Item("anagrafica", I).Value = err.Anagrafica
            frmNew.griglia.Item("descrizione", I).Value = err.Descrizione
        Next


        ' ShowDialog blocks until the form closes; Dispose then releases it, so the form cannot be
        ' reused after this call.
        frmNew.ShowDialog()
        frmNew.Dispose()
    End Sub

    ''' <summary>
    ''' Maps sale lines to FatturaDett items in input order, skipping lines with an empty
    ''' description. Each item starts as a deep copy of the sale line. Quantity, VAT rate, unit
    ''' price, value discount, Natura and period dates are then set explicitly. When
    ''' dettaglioaprezziivaesclusa is False, price and value discount are treated as VAT-inclusive
    ''' and divided by (1 + rate/100). Period dates are applied only when they are real dates.
    ''' </summary>
    Public Function ConvertiInFatturaDett(venditaDaGestires As List(Of Welvovik.Welvovik0.Vendita), dettaglioaprezziivaesclusa As Boolean, Optional DataInizioPeriodo As Object = Nothing, Optional DataFinePeriodo As Object = Nothing) As List(Of FatturaElettronicaXML.FatturaDett)
        Dim i = 0
        Dim listaFatturadettdaTornare As New List(Of FatturaElettronicaXML.FatturaDett)

        For Each v In venditaDaGestires
            ' In VB a Nothing string also compares equal to "", so lines with no description are
            ' dropped too; a description of spaces is kept here, unlike in RiempiFatturaDDT.
            If v.Descrizione = "" Then Continue For
            Dim ii As New FatturaElettronicaXML.FatturaDett
            ' The FatturaDett created on the previous line is replaced by the copy made from the
            ' sale line v, so fields not overridden below come from that copy.
            ii = Funzioni.CreateDeepCopy(Of FatturaElettronicaXML.FatturaDett)(v)
            i = i + 1
            ' Quantità is passed to Arrot with a 0.0001 step and a final 0 argument before being
            ' stored.
            ii.Quantita = Arrot(v.Quantità, 0.0001D, 0)
            ' A null Aliquota goes to CercaCodiceIva as 0; the returned value is used below as a
            ' percentage, since it is divided by 100.
            Dim AliquotaIva As Single = CercaCodiceIva(Nulloto0(v.Aliquota))
            ii.AliquotaIva = AliquotaIva
            ii.Prezzo = v.Prezzo_Unitario
            ii.ScontoValore = v.ScontoValore
            ' Strips VAT out of prices stored gross. With rate 22, a unit price of 122 becomes 122
            ' / 1.22 = 100 and a value discount of 12.2 becomes 10. With rate 0 the divisor is 1,
            ' so values stay unchanged.
            If dettaglioaprezziivaesclusa = False Then
                ii.Prezzo = v.Prezzo_Unitario / (1 + (AliquotaIva / 100))
                ii.ScontoValore = v.ScontoValore / (1 + (AliquotaIva / 100))
            End If
            ' Looks up natura in tab_iva by the same VAT code; an empty result leaves Natura as it
            ' came from the copy.
            Dim x As String = PrimoCampoPrimoRecord("select natura from tab_iva where codice=" & Nulloto0(v.Aliquota))
            If x <> "" Then ii.Natura = x
            ' IsDate is False for Nothing and for DBNull, so missing period dates in the header
            ' row leave the line's period fields untouched.
            If IsDate(DataInizioPeriodo) Then ii.DataInizioPeriodo = DataInizioPeriodo
            If IsDate(DataFinePeriodo) Then ii.DataFinePeriodo = DataFinePeriodo

            listaFatturadettdaTornare.Add(ii)
        Next

        Return listaFatturadettdaTornare
    End Function


    ''' <summary>
    ''' Takes the invoice of the open recordset of invoice lines, reads its lines as sale lines in
    ''' Idpos order and converts them as above. The recordset is closed at the end.
    ''' </summary>
    Public Function ConvertiInFatturaDett(rs As ADODB.Recordset, dettaglioaprezziivaesclusa As Boolean, Optional DataInizioPeriodo As Object = Nothing, Optional DataFinePeriodo As Object = Nothing) As List(Of FatturaElettronicaXML.FatturaDett)
        ' Stays empty when the recordset has no rows, so the list overload then returns an empty
        ' list.
        Dim venditaDaGestires As New List(Of Welvovik.Welvovik0.Vendita)
        If Not rs.EOF Then
            ' Only the current row's numrecdati is read; the lines themselves come from
            ' DBWelvovik, not from the recordset rows. CreaFatturaObj passes a recordset already
            ' filtered by that numrecdati.
            Dim idnumber As Integer = rs.Fields("numrecdati").Value
            Using db As New Welvovik0.DBWelvovik
                ' ToList runs the query inside the Using, before the context is disposed, and the
                ' lines are ordered by Idpos so their positions match the ORDER BY idpos used on
                ' the recordset.
                venditaDaGestires = Funzioni.CreateDeepCopy(Of List(Of Welvovik.Welvovik0.Vendita))(db.FatturaDetts.Where(Function(x) x.NumRecdati = idnumber).OrderBy(Function(x) x.Idpos).ToList)
            End Using
        End If
        ' The recordset is closed here whether or not it had rows, so the caller must reopen it to
        ' read it again.
        rs.Close()
        Return ConvertiInFatturaDett(venditaDaGestires, dettaglioaprezziivaesclusa, DataInizioPeriodo, DataFinePeriodo)
    End Function

    ''' <summary>
    ''' Builds one FatturaDDT for each line whose description starts with "RIF. DDT " (any case) and
    ''' contains " DEL ". The number is the text between the two markers and the date is the text
    ''' after " DEL ". Each entry carries the 1-based position of its line among the non-blank
    ''' lines.
    ''' </summary>
    Public Function RiempiFatturaDDT(fatturaDetts As List(Of FatturaElettronicaXML.FatturaDett)) As List(Of FatturaElettronicaXML.FatturaDDT)
        Dim listaFatturaDDTdaTornare As New List(Of FatturaElettronicaXML.FatturaDDT)


        Dim contatore = 0


        Dim cercoSuStringaQuesto As String = "RIF. DDT "
        Dim cercoSuStringaQuesto2 As String = " DEL "


        'Stringa esempio:'RIF. DDT 1328 DEL 15.01.2021
        For Each f In fatturaDetts

            Dim ii As New FatturaElettronicaXML.FatturaDDT
            ' Blank or whitespace-only descriptions are skipped before the counter moves, so they
            ' take no line number.
            If f.Descrizione.Trim = "" Then Continue For

            contatore = contatore + 1

            ' The Like pattern requires the prefix at the very start; "." has no special meaning
            ' in Like, so it matches literally.
            If f.Descrizione.ToUpper Like (cercoSuStringaQuesto & "*") Then
                Dim posicito = InStr(f.Descrizione.ToUpper, cercoSuStringaQuesto)
                Dim posicito2 = InStr(f.Descrizione.ToUpper, cercoSuStringaQuesto2)
                ' A line that has the prefix but lacks " DEL " yields no entry, though it has
                ' already been counted.
                If posicito > 0 And posicito2 > 0 Then
                    ' InStr is 1-based while Substring is 0-based, hence the -1. For "RIF. DDT
                    ' 1328 DEL …", posicito is 1 and posicito2 is 14, so the start is 1 + 9 - 1 =
                    ' 9 and the length is 14 - (1 + 9) = 4, which gives "1328".
                    Dim numDDT = f.Descrizione.Substring(posicito + cercoSuStringaQuesto.Length - 1, posicito2 - (posicito + cercoSuStringaQuesto.Length))
                    ' Continuing that trace, the start is 14 + 5 - 1 = 18, so everything after "
                    ' DEL " becomes the date text handed to DataXMLW.
                    Dim DataDDT = f.Descrizione.Substring(posicito2 + cercoSuStringaQuesto2.Length - 1)
                    ii.Numero = numDDT
                    ii.Data = DataDDT.DataXMLW
                    ' Each matching line gets its own entry, so two lines citing the same note
                    ' number produce two FatturaDDT items.
                    ii.RiferimentoNumeroLinea = contatore

                    listaFatturaDDTdaTornare.Add(ii)
                End If
            End If
        Next

        Return listaFatturaDDTdaTornare
    End Function
    ''' <summary>
    ''' Builds the invoice object for the fattureDati row whose idnumber is idFattura. It fills the
    ''' sender from the traccia parameters, the customer from clienti, and the lines, accessory
    ''' costs, delivery notes, payment data, schedule and optional attachment from their tables.
    ''' Each call also advances the FATTURAELETTRONICA counter in progressivi1, whether or not the
    ''' result is ever sent.
    ''' </summary>
    Public Function CreaFatturaObj(idFattura As Integer) As FatturaElettronicaXML.Fattura

        Dim Fe As New FatturaElettronicaMia
        ' A separate utility instance supplies the line conversion and the delivery-note scan used
        ' further down.
        Dim feu As New FatturaElettronicaUtility

        Dim IvaaddebitoConvert As Boolean = Parametri.Fields("Trattamentoivaadebito").Value = 0 'True quando devo convertire la LORDO in NETTO, false se invece è giusto così
        ' The custom format has six digit places after the point, so amounts passed through it
        ' below are rounded to six decimals.
        Dim strformat0Decimali As String = "0.#00000" 'tot decimali
        Dim tabFatturaDati = "fatturedati"
        Dim tabFatturaArticoli = "fatturearticoli"
        Dim tabPagamento = "pagamento"
        Dim sql = ""

        Dim rsprogr1 As New ADODB.Recordset
        Dim rsdatiFatt As New ADODB.Recordset
        Dim rstabCondPag As New ADODB.Recordset
        Dim rsdatiClienti As New ADODB.Recordset
        Dim rsArticoliFatt As New ADODB.Recordset

        Using dbe As New Welvovik0.DBWelvovik

            Dim trC As New TracciaFE
            ' The sender record supplies IdTrasmittente, RegimeFiscale, the CedentePrestatore data
            ' and the country and code used to build its VAT number.
            trC = Funzioni.DeserializeXMLtoObject(Of TracciaFE)(ParametriObj.traccia_fe)

            'metodo standardera
            rsdatiFatt.Open("Select * from fattureDati where idnumber=" & idFattura, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' The child lists are created before the recordset mapping so they are never Nothing,
            ' even if the mapping does not set them.
            Dim fatturadaEmetterez As New FatturaElettronicaXML.Fattura
            fatturadaEmetterez.CedentePrestatore = New FatturaElettronicaXML.Anagrafica
            fatturadaEmetterez.CessionarioCommittente = New FatturaElettronicaXML.Anagrafica
            fatturadaEmetterez.FatturaDDTs = New List(Of FatturaElettronicaXML.FatturaDDT)
            fatturadaEmetterez.FatturaDetts = New List(Of FatturaElettronicaXML.FatturaDett)
            fatturadaEmetterez.FatturaDettIvas = New List(Of FatturaElettronicaXML.FatturaDettIva)
            fatturadaEmetterez.Partitarios = New List(Of FatturaElettronicaXML.Partitario)
            DaRstToObject(fatturadaEmetterez, rsdatiFatt)

            fatturadaEmetterez.IdTrasmittente = trC.IdTrasmittente
            fatturadaEmetterez.RegimeFiscale = trC.RegimeFiscale


            ' ID, Numero and Data are assigned explicitly from idnumber, numdoc and DataDoc, so
            ' they hold these columns whatever the mapping above did.
            fatturadaEmetterez.ID = rsdatiFatt.Fields("idnumber").Value
            fatturadaEmetterez.Numero = rsdatiFatt.Fields("numdoc").Value
            fatturadaEmetterez.Data = rsdatiFatt.Fields("DataDoc").Value


            ' The counter works as follows. With a static cursor, BOF right after Open means the
            ' query returned no rows; in that case the row is created at 0. The stored value is
            ' then raised by one and written back. For example, a stored 41 gives ProgressivoInvio
            ' 42 and leaves 42 in the table; a missing row ends up holding 1.
            Dim lastnumfe_progressivo = 0
            rsprogr1.Open("select * from progressivi1 where tipo='" & "FATTURAELETTRONICA" & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rsprogr1.BOF Then
                lastnumfe_progressivo = rsprogr1.Fields("numero").Value
            Else 'non trovato, lo creo ed incremento
                Conn.Execute("insert into progressivi1 (tipo,numero) values ('" & "FATTURAELETTRONICA" & "',0)")
            End If
            rsprogr1.Close()
            lastnumfe_progressivo = lastnumfe_progressivo + 1
            Conn.Execute("update progressivi1 set numero=" & lastnumfe_progressivo & " where tipo='" & "FATTURAELETTRONICA" & "'")


            ' The "speaking" number replaces the counter value, although the counter was still
            ' advanced above. It is numdoc × 100 plus the year modulo 2000, so document 57 of 2021
            ' gives 5700 + 21 = 5721.
            If ParametriObjB.progressivoparlanteFatturaelettronica Then lastnumfe_progressivo = (rsdatiFatt.Fields("numdoc").Value * 100) + (Year(rsdatiFatt.Fields("datadoc").Value) Mod 2000)
            fatturadaEmetterez.ProgressivoInvio = lastnumfe_progressivo


            ' The JSON round trip copies every property of the traccia object whose name matches
            ' one in Anagrafica. The VAT number and the city are then set by hand because their
            ' source names differ.
            fatturadaEmetterez.CedentePrestatore = JsonConvert.DeserializeObject(Of FatturaElettronicaXML.Anagrafica)(JsonConvert.SerializeObject(trC))
            fatturadaEmetterez.CedentePrestatore.PartitaIva = trC.IdPaese & trC.IdCodice
            fatturadaEmetterez.CedentePrestatore.Citta = trC.Comune
            rsdatiClienti.Open("select * from clienti where codice=" & rsdatiFatt.Fields("codcliente").Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            DaRstToObject(Of FatturaElettronicaXML.Anagrafica)(fatturadaEmetterez.CessionarioCommittente, rsdatiClienti)
            ' ragione is stored as Cognome and ragione2 as Nome, so the name check below can
            ' decide between a person and a company.
            fatturadaEmetterez.CessionarioCommittente.CodiceDestinatario = rsdatiClienti.Fields("CodiceDestinatarioPA").Value
            fatturadaEmetterez.CessionarioCommittente.Cognome = rsdatiClienti.Fields("ragione").Value
            fatturadaEmetterez.CessionarioCommittente.Nome = rsdatiClienti.Fields("ragione2").Value
            ' When the tax code is not 16 characters long or Nome is blank, the customer is
            ' treated as a company: Denominazione becomes "Cognome Nome" trimmed and the two name
            ' fields are cleared. Thus "ALFA SRL" with an empty ragione2 becomes Denominazione
            ' "ALFA SRL".
            If fatturadaEmetterez.CessionarioCommittente.CodiceFiscale.Length <> 16 Or String.IsNullOrEmpty(fatturadaEmetterez.CessionarioCommittente.Nome.Trim) Then
                fatturadaEmetterez.CessionarioCommittente.Denominazione = (fatturadaEmetterez.CessionarioCommittente.Cognome.Trim & " " & fatturadaEmetterez.CessionarioCommittente.Nome.Trim).Trim
                fatturadaEmetterez.CessionarioCommittente.Cognome = ""
                fatturadaEmetterez.CessionarioCommittente.Nome = ""
            End If

            ' This first pass only checks for negative quantities. Any negative line sets
            ' tipodocumento to -1, which later flips the sign of every schedule amount. The
            ' recordset is closed and reopened afterwards because ConvertiInFatturaDett consumes
            ' and closes it.
            rsArticoliFatt.Open("select * from " & tabFatturaArticoli & " where numrecdati=" & rsdatiFatt.Fields("idnumber").Value & " ORDER BY idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Dim trovatoNegativo = 0
            Dim tipodocumento = 1
            While Not rsArticoliFatt.EOF
                If rsArticoliFatt.Fields("quantità").Value < 0 Then trovatoNegativo = -1
                rsArticoliFatt.MoveNext()
            End While
            rsArticoliFatt.Close()
            If trovatoNegativo = -1 Then tipodocumento = -1
            'prendo la descrizione di causale_d , altrimenti prendo la causale movimento associata a causaletrasporto
            Dim dd As String = rsdatiFatt.Fields("causale_d").Value
            ' Only an empty causale_d triggers the lookup in causalimovimenti by Causaletrasporto;
            ' otherwise Causale_d is not touched here. rstabCondPag is closed afterwards so it can
            ' be reused for the payment query.
            If dd = "" Then
                rstabCondPag.Open("select * from causalimovimenti where id=" & CDblX(rsdatiFatt.Fields("Causaletrasporto").Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not rstabCondPag.BOF Then
                    fatturadaEmetterez.Causale_d = rstabCondPag.Fields("descrizione").Value
                End If
                rstabCondPag.Close()
            End If
            Dim ProssimoProgressivoRiga As Integer = 0
            Dim adm As Single = 0
            Dim alCRESCERE As Single = 0


            ' The recordset is reopened on the same query because the negative-quantity scan
            ' closed it.
            rsArticoliFatt.Open("select * from " & tabFatturaArticoli & " where numrecdati=" & rsdatiFatt.Fields("idnumber").Value & " ORDER BY idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' The header's gross/net flag and period dates go to every converted line; the
            ' recordset is closed on return.
            fatturadaEmetterez.FatturaDetts = feu.ConvertiInFatturaDett(rsArticoliFatt, rsdatiFatt.Fields("dettaglioaprezziivaesclusa").Value, rsdatiFatt.Fields("DataInizioPeriodo").Value, rsdatiFatt.Fields("DataFinePeriodo").Value)


            ' adm is the highest VAT rate among the converted lines; it is the rate used below to
            ' strip VAT from accessory costs.
            adm = fatturadaEmetterez.FatturaDetts.Max(Function(x) x.AliquotaIva)
            alCRESCERE = fatturadaEmetterez.FatturaDetts.Where(Function(x) x.AliquotaIva = adm).Select(Function(x) x.AliquotaIva).FirstOrDefault()
            Dim ttot = 0.0
            ttot = ttot + rsdatiFatt.Fields("trasporto").Value
            ttot = ttot + rsdatiFatt.Fields("imballo").Value
            ttot = ttot + rsdatiFatt.Fields("spese").Value

            ' The two arrays are parallel: field i is paired with description i. Each non-zero
            ' amount becomes an extra line marked "AC", appended after the product lines in the
            ' order trasporto, imballo, spese.
            Dim campospeseaccess As String() = {"trasporto", "imballo", "spese"}
            Dim descrizio As String() = {"Spese di trasporto", "Spese d'imballo", "Spese accessorie"}
            For i = 0 To campospeseaccess.Length - 1
                If rsdatiFatt.Fields(campospeseaccess(i)).Value <> 0 Then
                    Dim rigaSpesa As New FatturaElettronicaXML.FatturaDett
                    ProssimoProgressivoRiga = ProssimoProgressivoRiga + 1
                    Dim qta As Decimal = 1
                    Dim tot As Double = rsdatiFatt.Fields(campospeseaccess(i)).Value

                    ' When the parameter marks costs as VAT-inclusive, the amount is net of adm;
                    ' with adm 22, a cost of 12.2 becomes 10. The line then gets aliquotaivamax as
                    ' its rate, which comes from the header rather than from adm.
                    If IvaaddebitoConvert Then
                        tot = tot / (1 + (adm / 100))
                    End If
                    ' Formatting rounds the amount to the format's decimals, and replacing ","
                    ' with "." makes the decimal separator uniform before CDblX reads the text
                    ' back as a number.
                    tot = CDblX(Format(tot, strformat0Decimali).Replace(",", "."))
                    rigaSpesa.TipoCessionePrestazione = "AC"
                    rigaSpesa.Descrizione = descrizio(i)
                    rigaSpesa.Prezzo = tot
                    Dim aliquotaSpesa As Single = rsdatiFatt.Fields("aliquotaivamax").Value
                    rigaSpesa.AliquotaIva = aliquotaSpesa
                    fatturadaEmetterez.FatturaDetts.Add(rigaSpesa)

                End If
            Next

            ' The scan runs after the cost lines are appended, so they count in the line numbering
            ' even though their descriptions never match the prefix.
            fatturadaEmetterez.FatturaDDTs = feu.RiempiFatturaDDT(fatturadaEmetterez.FatturaDetts)


            fatturadaEmetterez.RiferimentoNormativo = ParametriObjB.diciturasplitpayment

            'prendo i dati del pagamento
            Dim ibanx As String = ""
            Dim codicidic As String = ""
            Dim Tipologiadic As String = "TP02"  ' "TP02" Pagamento completo, "TP01" pagamento a rate


            ' An unknown or null idpagamento (taken as 0) finds no row, leaving the payment code,
            ' description, IBAN and institution as empty strings.
            rstabCondPag.Open("select * from pagamento where codice=" & Nulloto0(rsdatiFatt.Fields("idpagamento").Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Dim codice_fe_pagamento = ""
            Dim descrizione_fe_pagamento = ""

            If Not rstabCondPag.BOF Then
                codice_fe_pagamento = rstabCondPag.Fields("codice_fe").Value
                descrizione_fe_pagamento = rstabCondPag.Fields("descrizione").Value

                ibanx = rstabCondPag.Fields("ibanfe").Value
                codicidic = rstabCondPag.Fields("istitutofinanziariofe").Value
                If rstabCondPag.Fields("nrate").Value > 1 Then Tipologiadic = "TP01"
            End If
            rstabCondPag.Close()
            fatturadaEmetterez.CodiceFE = codice_fe_pagamento
            fatturadaEmetterez.IbanFE = ibanx
            fatturadaEmetterez.IstitutoFinanziarioFE = codicidic
            fatturadaEmetterez.DescrizioneFE = descrizione_fe_pagamento

            Dim rsscadenze As New ADODB.Recordset
            sql = ""

            ' Starting with "where true" lets every filter be appended with " and". The filters
            ' pick the schedule rows of this document by full number, year, type, customer and
            ' document id, ordered by idnum.
            sql = sql & "select * from partitarioclienti where true"
            sql = sql & " and  numdoc='" & Rp(rsdatiFatt.Fields("nfattura_completo").Value) & "'"
            sql = sql & " and year(data)=" & CDate(rsdatiFatt.Fields("datadoc").Value).Year
            sql = sql & " and Tipodocumento = '" & Rp(rsdatiFatt.Fields("dizione").Value) & "'"
            sql = sql & " and codcliente= " & rsdatiFatt.Fields("codcliente").Value
            sql = sql & " and iddocumento=" & rsdatiFatt.Fields("idnumber").Value
            sql = sql & "  order by idnum"

            rsscadenze.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' First pass: sums the totale of all schedule rows so the sum can be compared with the
            ' amount due.
            Dim accumulato As Decimal = 0
            While Not rsscadenze.EOF
                accumulato = accumulato + rsscadenze.Fields("totale").Value
                rsscadenze.MoveNext()
            End While
            ' After the loop, BOF is False only if rows exist, and MoveFirst is called only then,
            ' because moving on an empty recordset fails.
            If rsscadenze.BOF = False Then rsscadenze.MoveFirst()
            ' Without schedule rows, or when they do not add up to nettodapagare, a single
            ' installment dated on the document date carries the whole amount. For example, with
            ' 300 due, rows of 100 and 200 are kept as two installments, while rows of 100 and 150
            ' collapse to one installment of 300.
            If rsscadenze.BOF OrElse (rsdatiFatt.Fields("nettodapagare").Value <> accumulato) Then
                Dim xx As FatturaElettronicaXML.Partitario
                xx = New FatturaElettronicaXML.Partitario
                xx.Scadenza = rsdatiFatt.Fields("datadoc").Value
                xx.Totale = rsdatiFatt.Fields("nettodapagare").Value * tipodocumento
                fatturadaEmetterez.Partitarios.Add(xx)
            Else
                While Not rsscadenze.EOF
                    ' Formatting the due date as short date text and parsing it back drops any
                    ' time part, using the current culture both ways.
                    Dim scad As String = Format(rsscadenze.Fields("Scadenza").Value, "d")
                    Dim x As New FatturaElettronicaXML.Partitario
                    x.Scadenza = CDate(scad)
                    x.Totale = rsscadenze.Fields("Totale").Value * tipodocumento
                    fatturadaEmetterez.Partitarios.Add(x)
                    rsscadenze.MoveNext()
                End While
                rsscadenze.Close()
            End If


            ' The attachment is included only when the field is filled and the file exists;
            ' otherwise nothing is attached and no error is raised. The content is Base64 text
            ' broken into 76-character lines.
            If ((rsdatiFatt.Fields("filedaallegarealXml").Value).ToString.Trim <> "") Then
                If System.IO.File.Exists(rsdatiFatt.Fields("filedaallegarealXml").Value) Then
                    fatturadaEmetterez.FileDaAllegareAlXML = System.IO.Path.GetFileName(rsdatiFatt.Fields("filedaallegarealXml").Value)
                    fatturadaEmetterez.Attachment = Convert.ToBase64String(System.IO.File.ReadAllBytes(rsdatiFatt.Fields("filedaallegarealXml").Value), Base64FormattingOptions.InsertLineBreaks)
                End If
            End If
            rsdatiClienti.Close()


            Return fatturadaEmetterez

        End Using
    End Function

    ''' <summary>
    ''' Builds a FatturaOrdinaria from a loaded invoice entity and its related customer, lines,
    ''' payment, schedule and delivery-note data; ProgressivoInvio comes from the caller. The entity
    ''' itself is changed: accessory-cost lines are appended to FatturaDetts and line feeds are
    ''' removed from causaleaggiuntivafe. Each call on the same entity therefore appends the cost
    ''' lines again.
    ''' </summary>
    Public Function RiempiFatturaOrdinariaGit(fattura As Welvovik0.Fattura, ProgressivoInvio As String) As Global.FatturaElettronica.Ordinaria.FatturaOrdinaria
        Using dbe As New Welvovik0.DBWelvovik
            Dim resultFatturaOrdinaria As New Global.FatturaElettronica.Ordinaria.FatturaOrdinaria
            Dim trC As New TracciaFE
            trC = Funzioni.DeserializeXMLtoObject(Of TracciaFE)(ParametriObj.traccia_fe)
            Dim tipodocumento = 1
            ' The sign check runs before the cost lines are added, so only the invoice's own lines
            ' decide whether tipodocumento is -1.
            For Each i In fattura.FatturaDetts.OrderBy(Function(x) x.Idpos)

                If i.Quantità < 0 Then tipodocumento = -1
            Next

            ' The library's defaults for public-administration or private recipients set up the
            ' document according to the customer flag.
            If fattura.Cliente.anagraficapubblicaamministrazione Then
                resultFatturaOrdinaria = Global.FatturaElettronica.Ordinaria.FatturaOrdinaria.CreateInstance(Global.FatturaElettronica.Defaults.Instance.PubblicaAmministrazione)
            Else
                resultFatturaOrdinaria = Global.FatturaElettronica.Ordinaria.FatturaOrdinaria.CreateInstance(Global.FatturaElettronica.Defaults.Instance.Privati)
            End If


            ' Each non-zero cost becomes a line with quantity tipodocumento, price equal to the
            ' amount and the aliquotaivamax code with its CodiceIva record. On a credit note the
            ' quantity is -1, which becomes +1 once multiplied by tipodocumento in the line loop.
            If fattura.Trasporto <> 0 Then
                fattura.FatturaDetts.Add(New Welvovik0.FatturaDett With {.Codice = "", .Descrizione = "Spese di trasporto",
                                                     .UM = "", .Quantità = tipodocumento,
                                                     .Prezzo_Unitario = fattura.Trasporto, .Aliquota = fattura.aliquotaivamax,
                                                     .CodiceIva = dbe.CodiceIvas.FirstOrDefault(Function(x) x.Codice = fattura.aliquotaivamax)})

            End If

            If fattura.Imballo <> 0 Then
                fattura.FatturaDetts.Add(New Welvovik0.FatturaDett With {.Codice = "", .Descrizione = "Spese d'imballo",
                                                     .UM = "", .Quantità = tipodocumento,
                                                     .Prezzo_Unitario = fattura.Imballo, .Aliquota = fattura.aliquotaivamax,
                                                     .CodiceIva = dbe.CodiceIvas.FirstOrDefault(Function(x) x.Codice = fattura.aliquotaivamax)})

            End If

            If fattura.Spese <> 0 Then
                fattura.FatturaDetts.Add(New Welvovik0.FatturaDett With {.Codice = "", .Descrizione = "Spese accessorie",
                                                    .UM = "", .Quantità = tipodocumento,
                                                    .Prezzo_Unitario = fattura.Spese, .Aliquota = fattura.aliquotaivamax,
                                                    .CodiceIva = dbe.CodiceIvas.FirstOrDefault(Function(x) x.Codice = fattura.aliquotaivamax)})

            End If

            'Parte I - Dati trasmissione
            With resultFatturaOrdinaria.FatturaElettronicaHeader
                ' The transmitter country is fixed to "IT"; the code comes from the traccia
                ' parameters, not from the sender's VAT number.
                .DatiTrasmissione.IdTrasmittente.IdPaese = "IT"
                .DatiTrasmissione.IdTrasmittente.IdCodice = trC.IdTrasmittente
                .DatiTrasmissione.ProgressivoInvio = ProgressivoInvio 'identificativo univoco del file

                'Parte II - Dati cedente prestatore
                Dim cedent = JsonConvert.DeserializeObject(Of Anagrafica)(JsonConvert.SerializeObject(trC))
                ' cedent is the sender copied from the traccia object, with its VAT number built
                ' as country plus code, e.g. "IT" + "01234567890".
                cedent.PartitaIva = trC.IdPaese & trC.IdCodice
                cedent.Citta = trC.Comune

                ' destinat receives every Cliente property whose name matches an Anagrafica
                ' property; the recipient code and the names are then set explicitly.
                Dim destinat = JsonConvert.DeserializeObject(Of Anagrafica)(JsonConvert.SerializeObject(fattura.Cliente))

                destinat.CodiceDestinatario = fattura.Cliente.codicedestinatarioPA 'viene importato dal clienti
                destinat.Cognome = PulisciDaCaratteriSpecialiFE(fattura.Cliente.ragione)
                destinat.Nome = PulisciDaCaratteriSpecialiFE(fattura.Cliente.ragione2)

                ' Same company rule as in CreaFatturaObj: a tax code that is not 16 characters
                ' long, or an empty Nome, moves the names into Denominazione.
                If destinat.CodiceFiscale.Length <> 16 Or String.IsNullOrEmpty(destinat.Nome.Trim) Then
                    destinat.Denominazione = (destinat.Cognome.Trim & " " & destinat.Nome.Trim).Trim
                    destinat.Cognome = ""
                    destinat.Nome = ""
                End If

                ' These are references to the same objects, not copies. With SoggettoEmittente the
                ' roles swap: the customer becomes the seller and the own company becomes the
                ' buyer, and the own company also appears later as the issuing party.
                Dim cedentevero = cedent
                Dim destinatarioveroperDate = destinat

                If fattura.SoggettoEmittente Then
                    cedentevero = destinat
                    destinatarioveroperDate = cedent
                End If

                ' SE non esiste CodiceDestinarioPA e esiste PEC allora CodiceDestinatario = 0000000
                If String.IsNullOrEmpty(destinat.CodiceDestinatario) And Not String.IsNullOrEmpty(destinat.PEC) Then destinat.CodiceDestinatario = "0000000"
                'Ridirezionamento della fattura allo studio 
                .DatiTrasmissione.CodiceDestinatario = destinat.CodiceDestinatario
                ' Under SoggettoEmittente the recipient code comes from the traccia parameters,
                ' replacing the customer's code set on the line above.
                If fattura.SoggettoEmittente Then .DatiTrasmissione.CodiceDestinatario = trC.CodiceDestinatario

                ' The PEC address comes from whichever party is the buyer after the swap, trimmed
                ' and lower-cased.
                If Not String.IsNullOrEmpty(destinatarioveroperDate.PEC) Then .DatiTrasmissione.PECDestinatario = destinatarioveroperDate.PEC.Trim.ToLower

                Dim Paese As String = ""
                Dim Partiva As String = ""

                Paese = "IT"
                Partiva = cedentevero.PartitaIva
                ' In a single-line If, every colon-separated statement belongs to the condition. A
                ' VAT number longer than 3 characters whose first two characters are not numeric
                ' is split: "DE123456789" gives country "DE" and code "123456789". A bare
                ' "01234567890" keeps country "IT" and the whole string as code.
                If Not String.IsNullOrEmpty(cedentevero.PartitaIva) AndAlso cedentevero.PartitaIva.Length > 3 AndAlso Not cedentevero.PartitaIva.Substring(0, 2).Trim.IsNumeric Then _
                  Paese = cedentevero.PartitaIva.ToUpper.Substring(0, 2).Trim : Partiva = cedentevero.PartitaIva.Trim.Substring(2)

                ' The fiscal VAT id block is filled only when the seller has a VAT number;
                ' otherwise only the tax code, if any, identifies it.
                If Not String.IsNullOrEmpty(cedentevero.PartitaIva) Then
                    .CedentePrestatore.DatiAnagrafici.IdFiscaleIVA.IdPaese = Paese
                    .CedentePrestatore.DatiAnagrafici.IdFiscaleIVA.IdCodice = Partiva
                End If

                If Not String.IsNullOrEmpty(cedentevero.CodiceFiscale) Then .CedentePrestatore.DatiAnagrafici.CodiceFiscale = cedentevero.CodiceFiscale
                'Denominazione o Nome e Cognome
                If Not String.IsNullOrEmpty(cedentevero.Denominazione) Then
                    ' Denominazione and Nome/Cognome exclude each other, which follows the company
                    ' rule applied above.
                    .CedentePrestatore.DatiAnagrafici.Anagrafica.Denominazione = cedentevero.Denominazione
                Else
                    .CedentePrestatore.DatiAnagrafici.Anagrafica.Nome = cedentevero.Nome
                    .CedentePrestatore.DatiAnagrafici.Anagrafica.Cognome = cedentevero.Cognome
                End If

                If Not String.IsNullOrEmpty(cedentevero.AlboProfessionale) Then .CedentePrestatore.DatiAnagrafici.AlboProfessionale = cedentevero.AlboProfessionale
                If Not String.IsNullOrEmpty(cedentevero.ProvinciaAlbo) Then .CedentePrestatore.DatiAnagrafici.ProvinciaAlbo = cedentevero.ProvinciaAlbo
                If Not String.IsNullOrEmpty(cedentevero.NumeroIscrizioneAlbo) Then .CedentePrestatore.DatiAnagrafici.NumeroIscrizioneAlbo = cedentevero.NumeroIscrizioneAlbo
                ' DataIscrizioneAlbo is held as text and converted with Convert.ToDateTime using
                ' the current culture.
                If Not String.IsNullOrEmpty(cedentevero.DataIscrizioneAlbo) Then .CedentePrestatore.DatiAnagrafici.DataIscrizioneAlbo = Convert.ToDateTime(cedentevero.DataIscrizioneAlbo)
                .CedentePrestatore.DatiAnagrafici.RegimeFiscale = trC.RegimeFiscale
                If Not String.IsNullOrEmpty(cedentevero.Indirizzo) Then .CedentePrestatore.Sede.Indirizzo = PulisciDaCaratteriSpecialiFE(cedentevero.Indirizzo)
                If Not String.IsNullOrEmpty(cedentevero.NumeroCivico) Then .CedentePrestatore.Sede.NumeroCivico = cedentevero.NumeroCivico
                If Not String.IsNullOrEmpty(cedentevero.CAP) Then .CedentePrestatore.Sede.CAP = cedentevero.CAP
                If Not String.IsNullOrEmpty(cedentevero.Citta) Then .CedentePrestatore.Sede.Comune = PulisciDaCaratteriSpecialiFE(cedentevero.Citta)
                If Not String.IsNullOrEmpty(cedentevero.Provincia) Then .CedentePrestatore.Sede.Provincia = cedentevero.Provincia
                If Not String.IsNullOrEmpty(cedentevero.Nazione) Then .CedentePrestatore.Sede.Nazione = cedentevero.Nazione

                ' The REA block is written only when an office is given; the other REA fields are
                ' then copied one by one when present.
                If Not String.IsNullOrEmpty(cedentevero.Ufficio) Then
                    If Not String.IsNullOrEmpty(cedentevero.Ufficio) Then .CedentePrestatore.IscrizioneREA.Ufficio = cedentevero.Ufficio
                    If Not String.IsNullOrEmpty(cedentevero.NumeroREA) Then .CedentePrestatore.IscrizioneREA.NumeroREA = cedentevero.NumeroREA
                    ' CapitaleSociale is text converted to Decimal with the current culture's
                    ' separators.
                    If Not String.IsNullOrEmpty(cedentevero.CapitaleSociale) Then .CedentePrestatore.IscrizioneREA.CapitaleSociale = Convert.ToDecimal(cedentevero.CapitaleSociale)
                    If Not String.IsNullOrEmpty(cedentevero.SocioUnico) Then .CedentePrestatore.IscrizioneREA.SocioUnico = cedentevero.SocioUnico
                    If Not String.IsNullOrEmpty(cedentevero.StatoLiquidazione) Then .CedentePrestatore.IscrizioneREA.StatoLiquidazione = cedentevero.StatoLiquidazione
                End If

                If Not String.IsNullOrEmpty(cedentevero.Telefono) Then .CedentePrestatore.Contatti.Telefono = cedentevero.Telefono
                If Not String.IsNullOrEmpty(cedentevero.IndirizzoEMail) Then .CedentePrestatore.Contatti.Email = cedentevero.IndirizzoEMail
                If Not String.IsNullOrEmpty(destinatarioveroperDate.RiferimentoAmministrazione) Then .CedentePrestatore.RiferimentoAmministrazione = destinat.RiferimentoAmministrazione


                'Parte III - Dati cessionario committente
                Paese = "IT"
                ' The buyer's VAT number is split with the same two-letter prefix rule; Paese is
                ' reset to "IT" first so the seller's country does not carry over.
                Partiva = destinatarioveroperDate.PartitaIva
                If Not String.IsNullOrEmpty(destinatarioveroperDate.PartitaIva) AndAlso destinatarioveroperDate.PartitaIva.Length > 3 AndAlso Not destinatarioveroperDate.PartitaIva.Substring(0, 2).Trim.IsNumeric Then _
                    Paese = destinatarioveroperDate.PartitaIva.ToUpper.Substring(0, 2).Trim : Partiva = (destinatarioveroperDate.PartitaIva.Trim.Substring(2))

                If Not String.IsNullOrEmpty(destinatarioveroperDate.PartitaIva) Then
                    .CessionarioCommittente.DatiAnagrafici.IdFiscaleIVA.IdPaese = Paese
                    .CessionarioCommittente.DatiAnagrafici.IdFiscaleIVA.IdCodice = Partiva
                End If
                If Not String.IsNullOrEmpty(destinatarioveroperDate.CodiceFiscale) Then .CessionarioCommittente.DatiAnagrafici.CodiceFiscale = destinatarioveroperDate.CodiceFiscale
                'Denominazione o Nome e Cognome
                If Not String.IsNullOrEmpty(destinatarioveroperDate.Denominazione) Then
                    .CessionarioCommittente.DatiAnagrafici.Anagrafica.Denominazione = destinatarioveroperDate.Denominazione
                Else
                    .CessionarioCommittente.DatiAnagrafici.Anagrafica.Nome = destinatarioveroperDate.Nome
                    .CessionarioCommittente.DatiAnagrafici.Anagrafica.Cognome = destinatarioveroperDate.Cognome
                End If

                .CessionarioCommittente.Sede.Indirizzo = destinatarioveroperDate.Indirizzo
                If Not String.IsNullOrEmpty(destinatarioveroperDate.NumeroCivico) Then .CessionarioCommittente.Sede.NumeroCivico = destinatarioveroperDate.NumeroCivico
                ' The postal code is copied only when the derived country is "IT"; any other
                ' country gets "00000".
                If Object.Equals(Paese, "IT") Then .CessionarioCommittente.Sede.CAP = destinatarioveroperDate.CAP Else .CessionarioCommittente.Sede.CAP = "00000"
                .CessionarioCommittente.Sede.Comune = destinatarioveroperDate.Citta
                .CessionarioCommittente.Sede.Provincia = destinatarioveroperDate.Provincia.ToUpper
                ' Nazione is the country derived from the VAT number, which is "IT" when there is
                ' no VAT number or no letter prefix.
                .CessionarioCommittente.Sede.Nazione = Paese

                'Parte IV - Rappresentante fiscale o soggetto emittente
                If fattura.SoggettoEmittente Then
                    Paese = "IT"
                    Partiva = cedent.PartitaIva

                    ' The own company appears as the issuing party, with its VAT number split by
                    ' the same prefix rule.
                    If cedent.PartitaIva.Length > 3 AndAlso Not cedent.PartitaIva.Substring(0, 2).Trim.IsNumeric Then _
                      Paese = cedent.PartitaIva.ToUpper.Substring(0, 2).Trim : Partiva = cedent.PartitaIva.Trim.Substring(2)

                    If Not String.IsNullOrEmpty(cedent.PartitaIva) Then
                        .TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.IdFiscaleIVA.IdCodice = Partiva
                        .TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.IdFiscaleIVA.IdPaese = Paese
                    End If

                    If Not String.IsNullOrEmpty(cedent.CodiceFiscale) Then .TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.CodiceFiscale = cedent.CodiceFiscale

                    'Denominazione o Nome e Cognome
                    If Not String.IsNullOrEmpty(cedent.Denominazione) Then
                        .TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.Anagrafica.Denominazione = cedent.Denominazione
                    Else
                        .TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.Anagrafica.Nome = cedent.Nome
                        .TerzoIntermediarioOSoggettoEmittente.DatiAnagrafici.Anagrafica.Cognome = cedent.Cognome
                    End If

                    .SoggettoEmittente = "CC" 'valore fisso Cessionario/Committente, TZ terzo
                End If

            End With

            'Parte II - Dati body
            resultFatturaOrdinaria.FatturaElettronicaBody.Add(New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.FatturaElettronicaBody)
            ' Only one body is added, so all data below goes into element 0.
            With resultFatturaOrdinaria.FatturaElettronicaBody(0)
                .DatiGenerali.DatiGeneraliDocumento.TipoDocumento = fattura.tipodocumentofe
                .DatiGenerali.DatiGeneraliDocumento.Divisa = "EUR"
                .DatiGenerali.DatiGeneraliDocumento.Data = fattura.Datadoc
                .DatiGenerali.DatiGeneraliDocumento.Numero = fattura.NumeroCompleto

                'ritenuta d'acconto
                If fattura.importoritenuta <> 0 Then
                    .DatiGenerali.DatiGeneraliDocumento.DatiRitenuta.Add(
                    New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali.DatiRitenuta With {
                        .TipoRitenuta = fattura.tiporitenuta,
                        .ImportoRitenuta = Math.Round(fattura.importoritenuta.Value, 2),
                        .AliquotaRitenuta = Convert.ToDecimal(fattura.aliquotaritenuta),
                        .CausalePagamento = fattura.causalepagamentoritenuta
                        }
                    )
                End If
                If fattura.importoritenuta1 <> 0 Then
                    .DatiGenerali.DatiGeneraliDocumento.DatiRitenuta.Add(
                     New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali.DatiRitenuta With {
                        .TipoRitenuta = fattura.tiporitenuta1,
                        .ImportoRitenuta = Math.Round(fattura.importoritenuta1.Value, 2),
                        .AliquotaRitenuta = Convert.ToDecimal(fattura.aliquotaritenuta1),
                        .CausalePagamento = fattura.causalepagamentoritenuta1
                        }
                    )
                End If

                If fattura.impostadibollo <> 0 Then
                    ' BolloVirtuale is set only for the exact value "SI", while the stamp amount
                    ' is written whenever it is non-zero.
                    If fattura.bollovirtuale = "SI" Then
                        .DatiGenerali.DatiGeneraliDocumento.DatiBollo.BolloVirtuale = fattura.bollovirtuale
                    End If
                    .DatiGenerali.DatiGeneraliDocumento.DatiBollo.ImportoBollo = Math.Round(fattura.impostadibollo.Value, 2)
                End If

                ' A document-level discount is written as type "SC" with its amount; when the
                ' discount text contains "%", the text without the sign (e.g. "10%" → "10") also
                ' becomes the percentage.
                If fattura.totalesconto <> 0 Then
                    Dim sm As New Global.FatturaElettronica.Common.ScontoMaggiorazione With {
                        .Tipo = "SC",
                        .Importo = fattura.totalesconto
                    }
                    If fattura.sconto.Contains("%") Then sm.Percentuale = fattura.sconto.Replace("%", "")
                    .DatiGenerali.DatiGeneraliDocumento.ScontoMaggiorazione.Add(sm)
                End If

                ' Both totals are multiplied by tipodocumento, so a credit note with negative
                ' lines reports them with flipped sign.
                .DatiGenerali.DatiGeneraliDocumento.ImportoTotaleDocumento = Math.Round(fattura.totalefattura.Value * tipodocumento, 2)
                .DatiGenerali.DatiGeneraliDocumento.Arrotondamento = Math.Round(fattura.Arrotondamento.Value * tipodocumento, 2)
                ' causale_d is always the first Causale entry; extra causale text follows it.
                .DatiGenerali.DatiGeneraliDocumento.Causale.Add(fattura.causale_d)

                'eventuale causale aggiuntiva
                fattura.causaleaggiuntivafe = fattura.causaleaggiuntivafe?.Replace(vbLf, "")
                If Not String.IsNullOrEmpty(fattura.causaleaggiuntivafe) Then
                    For Each causale As String In fattura.causaleaggiuntivafe.Split(vbCrLf)
                        Dim lunga As Integer = causale.Length

                        ' Each piece is cut into 200-character chunks with Mid: a 450-character
                        ' line gives chunks of 200, 200 and 50, and an empty piece adds nothing
                        ' because the loop runs from 1 to 0.
                        For iz = 1 To lunga Step 200
                            ' 'qui causale piu lunga massimo 200 caratteri
                            .DatiGenerali.DatiGeneraliDocumento.Causale.Add(Mid(causale, iz, 200))
                        Next
                    Next
                End If


                ' A purchase-order reference is added when any one of order number, CIG or CUP is
                ' present; each field is then filled only if it is set.
                If Not String.IsNullOrEmpty(fattura.NOrdine) Or Not String.IsNullOrEmpty(fattura.codicecig) Or Not String.IsNullOrEmpty(fattura.codicecup) Then
                    Dim da As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali.DatiOrdineAcquisto()
                    If Not String.IsNullOrEmpty(fattura.NOrdine) Then da.IdDocumento = fattura.NOrdine
                    If fattura.Dataordine.HasValue Then da.Data = Convert.ToDateTime(fattura.Dataordine)
                    If Not String.IsNullOrEmpty(fattura.numitemordine) Then da.NumItem = fattura.numitemordine
                    If Not String.IsNullOrEmpty(fattura.codicecup) Then da.CodiceCUP = fattura.codicecup
                    If Not String.IsNullOrEmpty(fattura.codicecig) Then da.CodiceCIG = fattura.codicecig
                    .DatiGenerali.DatiOrdineAcquisto.Add(da)
                End If
                ' The agreement reference lists the position of each non-blank line in Idpos
                ' order, counting from 1.
                If Not String.IsNullOrEmpty(fattura.DatiConvenzioneIdDocuemnto) Then
                    Dim dt As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali.DatiConvenzione()
                    Dim contatore As Integer = 0
                    For Each s In fattura.FatturaDetts.OrderBy(Function(x) x.Idpos)
                        If Not String.IsNullOrEmpty(s.Descrizione.Trim) Then
                            contatore = contatore + 1
                            dt.RiferimentoNumeroLinea.Add(contatore)
                        End If

                    Next

                    dt.IdDocumento = fattura.DatiConvenzioneIdDocuemnto
                    .DatiGenerali.DatiConvenzione.Add(dt)
                End If
                ' A linked invoice is written only when both its id and a valid date are present.
                If Not String.IsNullOrEmpty(fattura.DatiFattureCollegateIdDocumento) AndAlso IsDate(fattura.DatiFattureCollegateData) Then
                    Dim dt As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali.DatiFattureCollegate()
                    dt.IdDocumento = fattura.DatiFattureCollegateIdDocumento
                    dt.Data = Convert.ToDateTime(fattura.DatiFattureCollegateData)
                    .DatiGenerali.DatiFattureCollegate.Add(dt)
                End If

                ' Delivery notes come from the entity's own FatturaDDTs, each with all of its
                ' referenced line numbers.
                For Each z In fattura.FatturaDDTs
                    Dim dd As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali.DatiDDT()
                    dd.NumeroDDT = z.Numero
                    dd.DataDDT = z.Data
                    For Each lin In z.RiferimentoNumeroLineas
                        dd.RiferimentoNumeroLinea.Add(lin)
                    Next
                    .DatiGenerali.DatiDDT.Add(dd)
                Next
                'riepilogo iva
                Const NumIVA As Integer = 10
                ' The array has indexes 0 to 10; slot 0 stays unused, so the summary holds at most
                ' ten distinct VAT codes, and an eleventh would go past the upper bound.
                Dim FatturaDettIvas(NumIVA) As Welvovik0.FatturaDettIva
                Dim ProssimoProgressivoRiga As Integer = 0
                Dim TotImponibile As Decimal = 0
                Dim ImponibileDeterminato As Boolean = False
                ' aliquotaminore keeps the highest integer rate seen so far in line order.
                Dim aliquotaminore As Integer = 0
                Dim AliquotaIndexDeterminata As Integer = 0
                'Parte III - Dati beni servizi (facoltativo per NC senza righe di dettaglio)

                For Each linea In fattura.FatturaDetts.OrderBy(Function(x) x.Idpos)

                    ProssimoProgressivoRiga += 1
                    ' The quantity is signed and rounded to 4 decimals with banker's rounding:
                    ' 2.00005 gives 2.0000 and 2.00015 gives 2.0002.
                    Dim qt = Decimal.Round(linea.Quantità * tipodocumento, 4, MidpointRounding.ToEven)

                    Dim DettaglioLinee As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi.DettaglioLinee With {
                            .NumeroLinea = ProssimoProgressivoRiga
                        }

                    ' A non-blank article code is written as code type "Interno" after cleaning.
                    If Not String.IsNullOrEmpty(linea.Codice?.Trim()) Then
                        DettaglioLinee.CodiceArticolo.Add(New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi.CodiceArticolo With {
                                        .CodiceTipo = "Interno",
                                        .CodiceValore = linea.Codice.PulisciDaCaratteriSpecialiFE})
                    End If
                    If Not String.IsNullOrEmpty(linea.TipoCessionePrestazione) Then DettaglioLinee.TipoCessionePrestazione = linea.TipoCessionePrestazione
                    If Not String.IsNullOrEmpty(linea.Descrizione) Then DettaglioLinee.Descrizione = linea.Descrizione.PulisciDaCaratteriSpecialiFE
                    DettaglioLinee.Quantita = qt
                    If Not String.IsNullOrEmpty(linea.UM) Then DettaglioLinee.UnitaMisura = linea.UM
                    If fattura.DataInizioPeriodo.HasValue Then DettaglioLinee.DataInizioPeriodo = Convert.ToDateTime(fattura.DataInizioPeriodo)
                    If fattura.DataFinePeriodo.HasValue Then DettaglioLinee.DataFinePeriodo = Convert.ToDateTime(fattura.DataFinePeriodo)
                    ' IIf always evaluates both arguments and returns Object. The flag chooses
                    ' between the stored price and the VAT-stripped one, and the result is rounded
                    ' to 8 decimals.
                    DettaglioLinee.PrezzoUnitario = Math.Round(IIf(fattura.DettaglioAPrezziIvaEsclusa, linea.Prezzo_Unitario, linea.PrezzoUnitarioTogliIva), 8)

                    ' On gross-priced invoices the value discount is made net with the line's
                    ' rate: 12.2 at 22% becomes 10.
                    If linea.ScontoValore <> 0 Then
                        Dim sm As New Global.FatturaElettronica.Common.ScontoMaggiorazione With {
                            .Tipo = "SC",
                            .Importo = Convert.ToDecimal(IIf(fattura.DettaglioAPrezziIvaEsclusa, linea.ScontoValore, linea.ScontoValore / (1 + (linea.CodiceIva.Aliquota / 100))))
                        }
                        DettaglioLinee.ScontoMaggiorazione.Add(sm)
                    End If

                    ' Sconto1 to Sconto4 are read by name through reflection, so the line type
                    ' must expose all four properties. Each non-zero one adds a percentage
                    ' discount, in order 1 to 4.
                    For Iesimo = 1 To 4
                        If CDec(linea.GetType().GetProperty("Sconto" & Iesimo.ToString).GetValue(linea, Nothing)) <> 0 Then
                            Dim sm As New Global.FatturaElettronica.Common.ScontoMaggiorazione With {
                                .Tipo = "SC"
                            }
                            sm.Percentuale = CDec(linea.GetType().GetProperty("Sconto" & Iesimo.ToString).GetValue(linea, Nothing))
                            DettaglioLinee.ScontoMaggiorazione.Add(sm)
                        End If
                    Next

                    ' The line total follows the same gross/net choice, is signed by tipodocumento
                    ' and is rounded to 8 decimals.
                    DettaglioLinee.PrezzoTotale = Math.Round(IIf(fattura.DettaglioAPrezziIvaEsclusa, linea.PrezzoTotale, linea.PrezzoTotaleTogliIva) * tipodocumento, 8)

                    TotImponibile = TotImponibile + (linea.PrezzoTotale * tipodocumento)

                    ' Convert.ToInt32 rounds to the nearest even integer, so 22 stays 22 and 4.5
                    ' becomes 4; this integer rate is also used to compute the summary tax.
                    Dim aliquotaattuale = Convert.ToInt32(linea.CodiceIva.Aliquota)

                    DettaglioLinee.AliquotaIVA = aliquotaattuale

                    ' Only the first withholding amount is checked; when it is non-zero, every
                    ' line is flagged for withholding.
                    If (fattura.importoritenuta) <> 0 Then
                        DettaglioLinee.Ritenuta = "SI"
                    End If

                    Dim naturadiriga As String = linea.CodiceIva.Natura
                    If Not String.IsNullOrEmpty(naturadiriga) Then DettaglioLinee.Natura = naturadiriga

                    ' A line whose rate is at least the highest seen so far gets the unconverted
                    ' rate; any other line keeps the integer set above.
                    If aliquotaattuale >= aliquotaminore Then
                        aliquotaminore = aliquotaattuale
                        DettaglioLinee.AliquotaIVA = linea.CodiceIva.Aliquota
                    End If

                    ' A serial text of three "|" parts whose third part is a date becomes a
                    ' management entry with type, text and date. Three parts with a bad date show
                    ' a message and add nothing. Any other shape is stored whole as type
                    ' "NSeriale".
                    If Not String.IsNullOrEmpty(linea.NumeroSeriale) Then
                        If linea.NumeroSeriale.Split("|").Length = 3 Then
                            If Not IsDate(linea.NumeroSeriale.Split("|")(2)) Then
                                MsgBox("AltriDatiGestionali non valido: " & linea.NumeroSeriale, vbCritical, "Errore")
                            Else
                                DettaglioLinee.AltriDatiGestionali.Add(New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi.AltriDatiGestionali With {.TipoDato = linea.NumeroSeriale.Split("|")(0), .RiferimentoTesto = linea.NumeroSeriale.Split("|")(1), .RiferimentoData = CDate(linea.NumeroSeriale.Split("|")(2))})
                            End If
                        Else
                            DettaglioLinee.AltriDatiGestionali.Add(New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi.AltriDatiGestionali With {.TipoDato = "NSeriale", .RiferimentoTesto = linea.NumeroSeriale})
                        End If

                    End If
                    If Not String.IsNullOrEmpty(linea.Lotto) Then
                        DettaglioLinee.AltriDatiGestionali.Add(New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi.AltriDatiGestionali With {.TipoDato = "Lotto", .RiferimentoTesto = linea.Lotto})
                    End If
                    ' When the lot expiry is a date, it is stored as text under type "ScadLotto".
                    If linea.datascadenza.IsDateW Then
                        DettaglioLinee.AltriDatiGestionali.Add(New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi.AltriDatiGestionali With {.TipoDato = "ScadLotto", .RiferimentoTesto = linea.datascadenza.Value})
                    End If

                    DettaglioLinee.RiferimentoAmministrazione = fattura.riferimentoamministrazione

                    'inizio riepilogo iva
                    ImponibileDeterminato = False
                    ' The filled slots are searched linearly for the line's VAT code. A match adds
                    ' the line's taxable amount and its tax (taxable × integer rate / 100); no
                    ' match opens the next slot. For example, lines of 100 and 50 at 22% and 30 at
                    ' a 0% code share two slots: {150, 33} and {30, 0}.
                    For i = 1 To AliquotaIndexDeterminata
                        If FatturaDettIvas(i).CodiceIva = linea.Aliquota Then
                            FatturaDettIvas(i).Imponibile += IIf(fattura.DettaglioAPrezziIvaEsclusa, linea.PrezzoTotale, linea.PrezzoTotaleTogliIva)
                            FatturaDettIvas(i).Imposta += ((IIf(fattura.DettaglioAPrezziIvaEsclusa, linea.PrezzoTotale, linea.PrezzoTotaleTogliIva) * aliquotaattuale / 100D))
                            ImponibileDeterminato = True
                            Exit For
                        End If
                    Next

                    If ImponibileDeterminato = False Then
                        AliquotaIndexDeterminata += 1
                        FatturaDettIvas(AliquotaIndexDeterminata) = New Welvovik0.FatturaDettIva
                        FatturaDettIvas(AliquotaIndexDeterminata).CodiceIva = linea.Aliquota
                        FatturaDettIvas(AliquotaIndexDeterminata).AliquotaIva = Convert.ToInt32(linea.CodiceIva.Aliquota)
                        FatturaDettIvas(AliquotaIndexDeterminata).Natura = naturadiriga
                        FatturaDettIvas(AliquotaIndexDeterminata).Imponibile = IIf(fattura.DettaglioAPrezziIvaEsclusa, linea.PrezzoTotale, linea.PrezzoTotaleTogliIva)
                        FatturaDettIvas(AliquotaIndexDeterminata).Imposta = ((IIf(fattura.DettaglioAPrezziIvaEsclusa, linea.PrezzoTotale, linea.PrezzoTotaleTogliIva) * aliquotaattuale / 100D))
                        ' Natura stays only on zero-rate slots; for any other rate it is cleared,
                        ' replacing the value set just above.
                        If aliquotaattuale = 0 Then
                            FatturaDettIvas(AliquotaIndexDeterminata).Natura = linea.CodiceIva.Natura
                        Else
                            FatturaDettIvas(AliquotaIndexDeterminata).Natura = ""
                        End If
                    End If

                    .DatiBeniServizi.DettaglioLinee.Add(DettaglioLinee)
                Next


                ' Each slot is rounded to 2 decimals away from zero (33.005 → 33.01). Esigibilità
                ' starts as "I", is replaced by the invoice's value when set, and split payment
                ' forces "S" over both. Amounts are then signed by tipodocumento.
                For h = 1 To AliquotaIndexDeterminata
                    Dim fatturasistemata As New Welvovik0.FatturaDettIva
                    fatturasistemata.AliquotaIva = FatturaDettIvas(h).AliquotaIva
                    fatturasistemata.CodiceIva = FatturaDettIvas(h).CodiceIva
                    fatturasistemata.Natura = FatturaDettIvas(h).Natura
                    fatturasistemata.Imponibile = Math.Round(FatturaDettIvas(h).Imponibile, 2, MidpointRounding.AwayFromZero)
                    fatturasistemata.Imposta = Math.Round(FatturaDettIvas(h).Imposta, 2, MidpointRounding.AwayFromZero)
                    fatturasistemata.EsigibilitaIVA = "I" 'default immediata
                    If Not String.IsNullOrEmpty(fattura.esigibilitaiva) Then fatturasistemata.EsigibilitaIVA = fattura.esigibilitaiva
                    If fattura.splitpayment Then fatturasistemata.EsigibilitaIVA = "S"

                    fatturasistemata.RiferimentoNormativo = ""
                    ' Under split payment, a slot with non-zero taxable amount takes the invoice's
                    ' normative reference when one is set.
                    If fattura.splitpayment AndAlso FatturaDettIvas(h).Imponibile <> 0 Then
                        If Not String.IsNullOrEmpty(fattura.riferimentonormativo) Then fatturasistemata.RiferimentoNormativo = fattura.riferimentonormativo
                    ElseIf Not String.IsNullOrEmpty(FatturaDettIvas(h).RiferimentoNormativo) Then
                        fatturasistemata.RiferimentoNormativo = FatturaDettIvas(h).RiferimentoNormativo
                    End If

                    Dim riepilogo As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi.DatiRiepilogo
                    riepilogo.AliquotaIVA = fatturasistemata.AliquotaIva
                    If Not String.IsNullOrEmpty(fatturasistemata.Natura) Then riepilogo.Natura = fatturasistemata.Natura
                    riepilogo.ImponibileImporto = fatturasistemata.Imponibile * tipodocumento
                    riepilogo.Imposta = fatturasistemata.Imposta * tipodocumento
                    riepilogo.EsigibilitaIVA = fatturasistemata.EsigibilitaIVA
                    If Not String.IsNullOrEmpty(fatturasistemata.RiferimentoNormativo) Then riepilogo.RiferimentoNormativo = fatturasistemata.RiferimentoNormativo
                    .DatiBeniServizi.DatiRiepilogo.Add(riepilogo)
                Next


                Dim ibanx As String = fattura.Pagamento.IbanFE
                Dim codicidic As String = fattura.Pagamento.IstitutoFinanziarioFE
                Dim Tipologiadic As String = "TP02"  ' "TP02" Pagamento completo, "TP01" pagamento a rate
                Dim codice_fe_pagamento As String = fattura.Pagamento.Codice_FE
                Dim descrizione_fe_pagamento As String = fattura.Pagamento.Descrizione

                ' CondizioniPagamento takes Tipologiadic, which this method leaves at "TP02".
                Dim DatiPagamento As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiPagamento.DatiPagamento() With {.CondizioniPagamento = Tipologiadic}


                ' Split payment compares the schedule with the taxable total instead of the net
                ' amount due.
                Dim totaledapassare As Decimal = fattura.NettoDaPagare
                If fattura.splitpayment Then totaledapassare = fattura.TotaleImponibile
                ' When there is no schedule, or its totals differ from the amount due, one
                ' installment dated on the document date carries the whole signed amount, rounded
                ' to 2 decimals.
                If fattura.Partitarios.Count = 0 OrElse (fattura.Partitarios.Sum(Function(x) x.Totale) <> totaledapassare) Then
                    'inserisco una unica rata
                    Dim DettaglioPagamento As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiPagamento.DettaglioPagamento()
                    Dim tot = Math.Round(totaledapassare * tipodocumento, 2)
                    DettaglioPagamento.ModalitaPagamento = codice_fe_pagamento
                    DettaglioPagamento.DataScadenzaPagamento = fattura.Datadoc
                    DettaglioPagamento.ImportoPagamento = Math.Round(tot, 2)
                    If Not String.IsNullOrEmpty(codicidic) Then DettaglioPagamento.IstitutoFinanziario = codicidic
                    If Not String.IsNullOrEmpty(ibanx) Then DettaglioPagamento.IBAN = ibanx
                    ' The payment description, cut to its first 60 characters, goes into
                    ' CodicePagamento.
                    If Not String.IsNullOrEmpty(descrizione_fe_pagamento) Then DettaglioPagamento.CodicePagamento = Left(descrizione_fe_pagamento, 60)
                    DatiPagamento.DettaglioPagamento.Add(DettaglioPagamento)
                    .DatiPagamento.Add(DatiPagamento)
                Else
                    ' Schedule rows of tipo "A" are skipped. Each other row is written at its
                    ' remaining amount, Totale minus its payments (200 with 50 paid gives 150),
                    ' unless the parameter asks for the full Totale. Every amount is signed and
                    ' rounded.
                    For Each r In fattura.Partitarios
                        If r.tipo <> "A" Then
                            Dim DettaglioPagamento As New Global.FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiPagamento.DettaglioPagamento()
                            Dim scaD As String = ""
                            If r.Scadenza IsNot Nothing Then scaD = r.Scadenza.Value.ToShortDateString
                            Dim totf As Decimal = (r.Totale - r.PartitarioPags.Sum(Function(x) x.importo)) * tipodocumento
                            If ParametriObj.FatturaElettronicaNettoAPagareSempreIndicato Then
                                totf = r.Totale * tipodocumento
                            End If

                            DettaglioPagamento.ModalitaPagamento = codice_fe_pagamento
                            DettaglioPagamento.DataScadenzaPagamento = Convert.ToDateTime(r.Scadenza)
                            DettaglioPagamento.ImportoPagamento = Math.Round(totf, 2)
                            If Not String.IsNullOrEmpty(codicidic) Then DettaglioPagamento.IstitutoFinanziario = codicidic
                            If Not String.IsNullOrEmpty(ibanx) Then DettaglioPagamento.IBAN = ibanx
                            If Not String.IsNullOrEmpty(descrizione_fe_pagamento) Then DettaglioPagamento.CodicePagamento = Left(descrizione_fe_pagamento, 60)
                            DatiPagamento.DettaglioPagamento.Add(DettaglioPagamento)
                        End If
                    Next
                    .DatiPagamento.Add(DatiPagamento)
                End If

                ' The attachment is added as raw bytes with its file name, and only when the path
                ' is set and the file exists.
                If Not String.IsNullOrEmpty(fattura.filedaallegarealXml) AndAlso System.IO.File.Exists(fattura.filedaallegarealXml) Then
                    .Allegati.Add(New Global.FatturaElettronica.Common.Allegati With {.NomeAttachment = System.IO.Path.GetFileName(fattura.filedaallegarealXml), .Attachment = System.IO.File.ReadAllBytes(fattura.filedaallegarealXml)})
                End If

            End With

            ' Returning inside the Using still disposes the context before the caller receives the
            ' result.
            Return resultFatturaOrdinaria
        End Using
    End Function

End Class
End Namespace
