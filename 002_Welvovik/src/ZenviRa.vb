Imports FatturaElettronica.Ordinaria
Imports Welvovik.Welvovik0
Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.Data.Entity.Migrations
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Per-invoice steps that write counterparty records, journal entries and ledger items from a
''' parsed electronic invoice, plus hashing, encryption and HTTP helpers. The three counters below
''' live on the instance, so one instance can total the results of a whole batch. CreaPartitario
''' reads the counterparty's code without a null check, so the counterparty must already be in
''' Clientes, for example from an earlier CreaAnagrafica call.
''' </summary>
Public Class ZenviRa
    ''' <summary>
    ''' Raised once for each counterparty that CreaAnagrafica inserts; nothing in this class resets
    ''' it.
    ''' </summary>
    Public NuoveAnagrafiche As Integer = 0
    ''' <summary>
    ''' Raised once for each journal entry that CreaRegistrazione saves, just before the entry is
    ''' built.
    ''' </summary>
    Public NuoveFatture As Integer = 0
    ''' <summary>
    ''' Raised each time one of the three Crea methods rejects an ATTIVO invoice whose first payment
    ''' block has details but none with ModalitaPagamento "MP05". When the same instance runs
    ''' several of those methods on one invoice, that invoice is counted once per method.
    ''' </summary>
    Public FattureMP08 As Integer = 0


    ''' <summary>
    ''' Saves one balanced three-line journal entry for the invoice and returns True, or returns
    ''' False when the payment filter rejects it or an entry with the same file name, date and
    ''' number already exists. Only the first FatturaElettronicaBody is read.
    ''' </summary>
    Public Function CreaRegistrazione(fattura As FatturaOrdinaria, nomefile As String, ciclo As String) As Boolean


        Using db As New DBWelvovik
            Dim CedentePrestatore = Fattura.FatturaElettronicaHeader.CedentePrestatore
            Dim CessionarioCommittente = Fattura.FatturaElettronicaHeader.CessionarioCommittente
            Dim DatiGeneraliDocumento = Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento
            Dim datibenizervizi = Fattura.FatturaElettronicaBody.First.DatiBeniServizi
            Dim datipagamento = Fattura.FatturaElettronicaBody.First.DatiPagamento
            Dim trovata As Boolean = False


            ' The filter applies only when the first DatiPagamento has at least one
            ' DettaglioPagamento; an invoice with no payment data always passes.
            If Fattura.FatturaElettronicaBody.First.DatiPagamento.Count > 0 Then
                If Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.Count > 0 Then
                    Dim passivo As Boolean = ciclo = "PASSIVO"
                    ' PASSIVO invoices always pass. Any other ciclo value passes only if some
                    ' detail uses "MP05".
                    If passivo Or Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.Any(Function(x) x.ModalitaPagamento = "MP05") Then
                        trovata = False
                    Else
                        trovata = True
                        FattureMP08 += 1
                        Return False
                    End If
                End If
            End If


            ' The side used for booking comes from the VAT number comparison in
            ' PartitaIVaCodiceFiscale, not from the ciclo argument. The sub-account is 0 when the
            ' counterparty is not yet in Clientes.
            Dim cc = PartitaIVaCodiceFiscale(Fattura)
            Dim ciclocliente As Boolean = cc.Item1
            Dim passivocliente As Boolean = cc.Item2
            Dim codicesottoconto As Integer = cc.Item5
            Dim pfcliente As String = cc.Item3
            Dim cfcliente As String = cc.Item4
            Dim cliente = db.Clientes.Where(Function(x) x.codice = codicesottoconto).FirstOrDefault
            ' Booking rules, keyed by side (Attiva) and document type. Conto0 takes the document
            ' total, Conto1 takes the total minus tax, and Conto2 takes the tax. Only Conto0
            ' carries the counterparty sub-account.
            Dim TipoRegistrazioni = New List(Of ZenviRaName.TipoRegistrazione)
            TipoRegistrazioni.Add(New ZenviRaName.TipoRegistrazione With {.Attiva = True, .TipoFattura = "TD01", .IdCausale = 20, .Conto0 = "0104001", .Sottoconto0 = True, .DareAvere0 = "D", .Conto1 = "0501001", .Sottoconto1 = False, .DareAvere1 = "A", .Conto2 = "0207004", .Sottoconto2 = False, .DareAvere2 = "A"})
            TipoRegistrazioni.Add(New ZenviRaName.TipoRegistrazione With {.Attiva = True, .TipoFattura = "TD24", .IdCausale = 20, .Conto0 = "0104001", .Sottoconto0 = True, .DareAvere0 = "D", .Conto1 = "0501001", .Sottoconto1 = False, .DareAvere1 = "A", .Conto2 = "0207004", .Sottoconto2 = False, .DareAvere2 = "A"})
            TipoRegistrazioni.Add(New ZenviRaName.TipoRegistrazione With {.Attiva = True, .TipoFattura = "TD05", .IdCausale = 22, .Conto0 = "0104001", .Sottoconto0 = True, .DareAvere0 = "D", .Conto1 = "0501001", .Sottoconto1 = False, .DareAvere1 = "A", .Conto2 = "0207004", .Sottoconto2 = False, .DareAvere2 = "A"})
            ' On the issuing side, TD04 swaps every D/A relative to TD01, so the entry posts in
            ' the opposite direction.
            TipoRegistrazioni.Add(New ZenviRaName.TipoRegistrazione With {.Attiva = True, .TipoFattura = "TD04", .IdCausale = 21, .Conto0 = "0104001", .Sottoconto0 = True, .DareAvere0 = "A", .Conto1 = "0501001", .Sottoconto1 = False, .DareAvere1 = "D", .Conto2 = "0207004", .Sottoconto2 = False, .DareAvere2 = "D"})
            TipoRegistrazioni.Add(New ZenviRaName.TipoRegistrazione With {.Attiva = False, .TipoFattura = "TD01", .IdCausale = 10, .Conto0 = "0201001", .Sottoconto0 = True, .DareAvere0 = "A", .Conto1 = "0301001", .Sottoconto1 = False, .DareAvere1 = "D", .Conto2 = "0116002", .Sottoconto2 = False, .DareAvere2 = "D"})
            TipoRegistrazioni.Add(New ZenviRaName.TipoRegistrazione With {.Attiva = False, .TipoFattura = "TD24", .IdCausale = 10, .Conto0 = "0201001", .Sottoconto0 = True, .DareAvere0 = "A", .Conto1 = "0301001", .Sottoconto1 = False, .DareAvere1 = "D", .Conto2 = "0116002", .Sottoconto2 = False, .DareAvere2 = "D"})
            TipoRegistrazioni.Add(New ZenviRaName.TipoRegistrazione With {.Attiva = False, .TipoFattura = "TD04", .IdCausale = 11, .Conto0 = "0201001", .Sottoconto0 = True, .DareAvere0 = "D", .Conto1 = "0301001", .Sottoconto1 = False, .DareAvere1 = "A", .Conto2 = "0116002", .Sottoconto2 = False, .DareAvere2 = "A"})
            TipoRegistrazioni.Add(New ZenviRaName.TipoRegistrazione With {.Attiva = False, .TipoFattura = "TD05", .IdCausale = 12, .Conto0 = "0201001", .Sottoconto0 = True, .DareAvere0 = "A", .Conto1 = "0301001", .Sottoconto1 = False, .DareAvere1 = "D", .Conto2 = "0116002", .Sottoconto2 = False, .DareAvere2 = "D"})
            ' Only the file name without its folder is stored, so the same file reached through
            ' different paths counts as the same registro.
            Dim registro = Path.GetFileName(nomefile)
            ' Duplicate key: registro plus document date plus document number. A re-imported file
            ' is skipped, but an invoice renamed to another file is not.
            Dim trovato = db.ContRegistraziones.Where(Function(x) x.registro = registro).Where(Function(x) x.DataDocumento = DatiGeneraliDocumento.Data).Where(Function(x) x.NumeroDocumento = DatiGeneraliDocumento.Numero).FirstOrDefault
            If trovata = False And trovato Is Nothing Then
                NuoveFatture = NuoveFatture + 1
                ' First match on side and TipoDocumento. For example, an issued TD05 gets
                ' IdCausale 22.
                Dim tipoRegistrazione = TipoRegistrazioni.Where(Function(x) x.Attiva = ciclocliente).Where(Function(x) x.TipoFattura = DatiGeneraliDocumento.TipoDocumento).FirstOrDefault
                ' Unknown types fall back to the TD01 rule for the same side. An issued TD06 would
                ' therefore be booked with IdCausale 20.
                If tipoRegistrazione Is Nothing Then tipoRegistrazione = TipoRegistrazioni.Where(Function(x) x.Attiva = ciclocliente).Where(Function(x) x.TipoFattura = "TD01").FirstOrDefault
                Dim imp As Decimal = 0
                ' Tax is the sum of Imposta over every DatiRiepilogo line of the first body.
                ' Example: lines of 22 and 4.40 give imp = 26.40.
                For Each dr In datibenizervizi.DatiRiepilogo
                    imp += dr.Imposta
                Next
                Dim reg As New Welvovik0.ContRegistrazione
                reg.DataRegistrazione = DatiGeneraliDocumento.Data
                reg.DataDocumento = DatiGeneraliDocumento.Data
                reg.NumeroDocumento = DatiGeneraliDocumento.Numero
                ' Only the first Causale line becomes the note; when there is none, the note is
                ' empty rather than null.
                If DatiGeneraliDocumento.Causale.Count > 0 Then
                    reg.note = DatiGeneraliDocumento.Causale(0)
                Else
                    reg.note = ""
                End If
                reg.NomeUTENTE = ""
                reg.registro = registro
                ' tipoRegistrazione is always non-null here, because the table holds a TD01 rule
                ' for both sides.
                reg.idcausale = CInt(tipoRegistrazione.IdCausale)

                reg.ContRegistrazioneDetts = New List(Of Welvovik0.ContRegistrazioneDett)
                Dim det As Welvovik0.ContRegistrazioneDett

                det = New Welvovik0.ContRegistrazioneDett
                det.Codice = tipoRegistrazione.Conto0
                If tipoRegistrazione.Sottoconto0 = True Then det.SottoConto = codicesottoconto Else det.SottoConto = 0
                If tipoRegistrazione.DareAvere0 = "D" Then
                    det.ImportoDare = DatiGeneraliDocumento.ImportoTotaleDocumento
                    det.ImportoAvere = 0
                Else
                    det.ImportoDare = 0
                    det.ImportoAvere = DatiGeneraliDocumento.ImportoTotaleDocumento
                End If
                det.NoteR = ""
                reg.ContRegistrazioneDetts.Add(det)

                det = New Welvovik0.ContRegistrazioneDett
                det.Codice = tipoRegistrazione.Conto1
                If tipoRegistrazione.Sottoconto1 = True Then det.SottoConto = codicesottoconto Else det.SottoConto = 0
                If tipoRegistrazione.DareAvere1 = "D" Then
                    det.ImportoDare = DatiGeneraliDocumento.ImportoTotaleDocumento - imp
                    det.ImportoAvere = 0
                Else
                    det.ImportoDare = 0
                    det.ImportoAvere = DatiGeneraliDocumento.ImportoTotaleDocumento - imp
                End If
                det.NoteR = ""
                reg.ContRegistrazioneDetts.Add(det)

                det = New Welvovik0.ContRegistrazioneDett
                det.Codice = tipoRegistrazione.Conto2
                If tipoRegistrazione.Sottoconto2 = True Then det.SottoConto = codicesottoconto Else det.SottoConto = 0
                If tipoRegistrazione.DareAvere2 = "D" Then
                    det.ImportoDare = imp
                    det.ImportoAvere = 0
                Else
                    det.ImportoDare = 0
                    det.ImportoAvere = imp
                End If
                det.NoteR = ""
                reg.ContRegistrazioneDetts.Add(det)

                ' The detail lines are attached to reg, so one SaveChanges writes the header and
                ' all three lines.
                db.ContRegistraziones.AddOrUpdate(reg)
                db.SaveChanges()
                Return True
            Else
                Return False
            End If
        End Using
    End Function
    ''' <summary>
    ''' Builds one ledger item (Partitario) for the invoice and saves it, returning False when it is
    ''' rejected or already present. xml is the raw invoice text, stored with its signature removed.
    ''' </summary>
    Public Function CreaPartitario(fattura As FatturaOrdinaria, nomefile As String, xml As String, ciclo As String) As Boolean
        Using db As New DBWelvovik
            Dim trovata As Boolean = False

            ' Same payment filter as CreaRegistrazione, so an invoice rejected there is rejected
            ' here too and raises FattureMP08 again.
            If Fattura.FatturaElettronicaBody.First.DatiPagamento.Count > 0 Then
                If Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.Count > 0 Then
                    Dim passivo As Boolean = ciclo = "PASSIVO"
                    If passivo Or Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.Any(Function(x) x.ModalitaPagamento = "MP05") Then
                        trovata = False
                    Else
                        trovata = True
                        FattureMP08 += 1
                        Return False
                    End If
                End If
            End If

            Dim cc = PartitaIVaCodiceFiscale(Fattura)
            Dim ciclocliente As Boolean = cc.Item1
            Dim passivocliente As Boolean = cc.Item2
            Dim codicesottoconto As Integer = cc.Item5
            Dim pfcliente As String = cc.Item3
            Dim cfcliente As String = cc.Item4
            Dim cliente = db.Clientes.Where(Function(x) x.codice = codicesottoconto).FirstOrDefault
            ' LoadXml throws on malformed text before anything is written.
            Dim xmlDoc As New XmlDocument()
            xmlDoc.LoadXml(xml)
            Dim xmlNamespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNamespaceManager.AddNamespace("ds", "http://www.w3.org/2000/09/xmldsig#")
            ' Finds the first ds:Signature element at any depth, in the XML-DSig namespace. Only
            ' that one element is removed; any later ones remain.
            Dim signatureNode As XmlNode = xmlDoc.SelectSingleNode(".//ds:Signature", xmlNamespaceManager)
            If signatureNode IsNot Nothing Then
                Dim parentElement As XmlNode = signatureNode.ParentNode
                parentElement.RemoveChild(signatureNode)
            End If
            ' The stored XML is re-serialised from the DOM, so its formatting can differ from the
            ' input string.
            Dim xml2 As String = xmlDoc.OuterXml
            Dim tipodocustring As String = ""
            ' Turns the document type into the label stored in tipodocumento. Unlisted codes are
            ' stored as the raw code, which also enters the duplicate key below.
            Select Case Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.TipoDocumento
                Case "TD01", "TD24"
                    tipodocustring = "Fattura"
                Case "TD04"
                    tipodocustring = "Nota credito"
                Case "TD05"
                    tipodocustring = "Nota debito"
                Case Else
                    tipodocustring = Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.TipoDocumento
            End Select
            Dim p As New Welvovik0.Partitario
            ' cliente comes from the lookup on the sub-account code. A code of 0 or a missing row
            ' leaves it Nothing, and this line then throws.
            p.codcliente = cliente.codice
            ' "C" when the company is the seller (customer side), "F" otherwise.
            p.tipo = IIf(ciclocliente, "C", "F")
            p.tipodocumento = tipodocustring
            p.data = Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.Data
            p.numdoc = Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.Numero
            p.Totale = Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.ImportoTotaleDocumento
            ' TD04 documents always keep ImportoTotaleDocumento, as do documents without
            ' DatiPagamento. Other types replace the total with payment amounts.
            If Fattura.FatturaElettronicaBody.First.DatiPagamento.Count > 0 And Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.TipoDocumento <> "TD04" Then
                If ciclo = "ATTIVO" Then
                    ' For ATTIVO, only MP05 details count. Example: details of 100 via MP05 and 22
                    ' via another method give Totale 100. A block with no details gives 0.
                    p.Totale = Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.Where(Function(x) x.ModalitaPagamento = "MP05").Sum(Function(x) x.ImportoPagamento)
                Else
                    ' Any other ciclo value sums every detail of the first payment block.
                    p.Totale = Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.Sum(Function(x) x.ImportoPagamento)
                End If
            End If
            p.TotaleDoc = Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.ImportoTotaleDocumento
            p.Nrata = 1
            p.Scadenza = Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.Data
            ' The due date is that of the first detail when it has one; otherwise it stays the
            ' document date. Every item is stored as instalment 1.
            If Fattura.FatturaElettronicaBody.First.DatiPagamento.Count > 0 Then
                If Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.Count > 0 Then
                    If Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.First.DataScadenzaPagamento.HasValue Then
                        p.Scadenza = Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.First.DataScadenzaPagamento
                    End If
                End If
            End If
            p.XML = xml2
            p.NomeFileXML = nomefile
            ' Credit notes are stored negative. Example: a TD04 of 50 gives Totale -50, while
            ' TotaleDoc stays 50.
            If Fattura.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.TipoDocumento = "TD04" Then
                p.Totale = p.Totale * -1
            End If
            ' Duplicate key: date, number, type label and counterparty code. The file name is not
            ' part of it.
            Dim trovato = db.Partitarios.Where(Function(x) x.data = p.data).Where(Function(x) x.numdoc = p.numdoc).Where(Function(x) x.tipodocumento = p.tipodocumento).Where(Function(x) x.codcliente = p.codcliente).FirstOrDefault
            If trovato Is Nothing Then
                db.Partitarios.AddOrUpdate(p)
                db.SaveChanges()
                Return True
            Else
                Return False
            End If
        End Using
    End Function
    ''' <summary>
    ''' Works out which party is the counterparty. Returns (company is seller, company is buyer,
    ''' counterparty VAT id, counterparty tax code, Clientes code or 0). The two flags are always
    ''' opposite.
    ''' </summary>
    Public Function PartitaIVaCodiceFiscale(Fattura As FatturaOrdinaria) As (Boolean, Boolean, String, String, Integer)
        Using db As New DBWelvovik
            Dim ciclocliente As Boolean = False
            Dim passivo As Boolean = True
            ' Only the seller's IdCodice is compared; the country prefix is ignored.
            If Fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.IdFiscaleIVA.IdCodice = ParametriObj.PartitaIva Then
                ciclocliente = True
                passivo = False
            End If
            Dim codicesottoconto As Integer = 0
            Dim pfcliente As String = ""
            Dim cfcliente As String = ""
            ' When the company sells, the counterparty is the CessionarioCommittente; otherwise it
            ' is the CedentePrestatore. Missing values stay "".
            If ciclocliente Then
                If Fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.IdFiscaleIVA IsNot Nothing Then
                    pfcliente = If(Fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.IdFiscaleIVA.IdCodice, "")
                End If
                If Fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.CodiceFiscale IsNot Nothing Then cfcliente = If(Fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.CodiceFiscale, "")
            Else
                If Fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.IdFiscaleIVA IsNot Nothing Then pfcliente = If(Fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.IdFiscaleIVA.IdCodice, "")
                If Fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.CodiceFiscale IsNot Nothing Then cfcliente = If(Fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.CodiceFiscale, "")
            End If
            ' Both the VAT id and the tax code must match exactly, including empty ones. A stored
            ' row with a tax code will not match an invoice that omits it.
            Dim cli = db.Clientes.Where(Function(x) x.partitaiva = pfcliente).Where(Function(x) x.codicefiscale = cfcliente).FirstOrDefault
            If cli IsNot Nothing Then codicesottoconto = cli.codice
            ' A code of 0 means no match, which CreaAnagrafica and CreaRegistrazione rely on.
            Return (ciclocliente, passivo, pfcliente, cfcliente, codicesottoconto)
        End Using
    End Function
    ''' <summary>
    ''' Refreshes the name of a known counterparty and inserts a new one when none matches. Returns
    ''' True only on insert.
    ''' </summary>
    Public Function CreaAnagrafica(fattura As FatturaOrdinaria, ciclo As String) As Boolean
        Using db As New DBWelvovik
            Dim trovata As Boolean = False

            ' Same payment filter as the other Crea methods; a rejected invoice neither updates
            ' nor inserts.
            If Fattura.FatturaElettronicaBody.First.DatiPagamento.Count > 0 Then
                If Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.Count > 0 Then
                    Dim passivo As Boolean = ciclo = "PASSIVO"
                    If passivo Or Fattura.FatturaElettronicaBody.First.DatiPagamento.First.DettaglioPagamento.Any(Function(x) x.ModalitaPagamento = "MP05") Then
                        trovata = False
                    Else
                        trovata = True
                        FattureMP08 += 1
                        Return False
                    End If
                End If
            End If


            Dim cc = PartitaIVaCodiceFiscale(Fattura)
            Dim ciclocliente As Boolean = cc.Item1
            Dim passivocliente As Boolean = cc.Item2
            Dim codicesottocontoesistente As Integer = cc.Item5
            Dim pfcliente As String = cc.Item3
            Dim cfcliente As String = cc.Item4
            ' Repeats the lookup in PartitaIVaCodiceFiscale so that the tracked entity can be
            ' edited.
            Dim clientetrovato = db.Clientes.Where(Function(x) x.partitaiva = cc.Item3).Where(Function(x) x.codicefiscale = cc.Item4).FirstOrDefault
            If clientetrovato IsNot Nothing Then
                If ciclocliente Then
                    ' Denominazione wins when present; otherwise CognomeNome is used. The existing
                    ' row's other fields are left as they are.
                    clientetrovato.ragione = If(Fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.Denominazione, Fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.CognomeNome)
                    db.Clientes.AddOrUpdate(clientetrovato)
                    db.SaveChanges()
                Else
                    clientetrovato.ragione = If(Fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.Denominazione, Fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.CognomeNome)
                    db.Clientes.AddOrUpdate(clientetrovato)
                    db.SaveChanges()
                End If

            End If
            ' 0 means the lookup found no matching row, so a new counterparty is needed.
            If codicesottocontoesistente = 0 Then
                NuoveAnagrafiche += 1
                ' The next code is the highest existing code plus one. Example: highest 57 gives
                ' 58, and an empty table gives 1.
                Dim ultimo = db.Clientes.OrderByDescending(Function(x) x.codice).FirstOrDefault
                If ultimo IsNot Nothing Then
                    codicesottocontoesistente = ultimo.codice + 1
                Else
                    codicesottocontoesistente = 1
                End If
                Dim sql As String = ""
                ' The insert runs through raw SQL with {0}..{10} placeholders, which Entity
                ' Framework sends as parameters in the order of valori.
                sql = "insert into Clienti (codice,Tipo,codicedestinatariopa,ragione,ragione2,Indirizzo,Cap,citta,provincia,partitaiva,codicefiscale) Values ({0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10})"
                Dim valori As Object()
                If ciclocliente Then
                    Dim ragione = If(Fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.Denominazione, Fattura.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.CognomeNome)
                    ' Customer side: the counterparty's SDI code comes from
                    ' DatiTrasmissione.CodiceDestinatario. The address joins street and house
                    ' number with a space.
                    valori = New Object() {codicesottocontoesistente, "C", If(Fattura.FatturaElettronicaHeader.DatiTrasmissione.CodiceDestinatario, ""), If(ragione, ""), "",
                        Fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede.Indirizzo & " " & Fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede.NumeroCivico, If(Fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede.CAP, ""),
                        If(Fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede.Comune, ""), If(Fattura.FatturaElettronicaHeader.CessionarioCommittente.Sede.Provincia, ""), If(pfcliente, ""), If(cfcliente, "")}
                Else
                    Dim ragione = If(Fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.Denominazione, Fattura.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.CognomeNome)
                    ' Supplier side: the row is tagged "F" and gets an empty destination code.
                    valori = New Object() {codicesottocontoesistente, "F", "", If(ragione, ""), "",
                        Fattura.FatturaElettronicaHeader.CedentePrestatore.Sede.Indirizzo & " " & Fattura.FatturaElettronicaHeader.CedentePrestatore.Sede.NumeroCivico, If(Fattura.FatturaElettronicaHeader.CedentePrestatore.Sede.CAP, ""),
                        If(Fattura.FatturaElettronicaHeader.CedentePrestatore.Sede.Comune, ""), If(Fattura.FatturaElettronicaHeader.CedentePrestatore.Sede.Provincia, ""), If(pfcliente, ""), If(cfcliente, "")}
                End If
                ' ExecuteSqlCommand writes at once, outside the change tracker. The SaveChanges
                ' that follows only flushes the name update above, if there was one.
                db.Database.ExecuteSqlCommand(sql, valori)
                db.SaveChanges()
                Return True
            Else
                Return False
            End If
        End Using
    End Function
    ' Funzione per criptare una stringa utilizzando una chiave
    Function Encrypt(toEncrypt As String, key As String) As String
        ' Crea un array di byte dalla stringa da criptare
        Dim byteArray As Byte() = Encoding.UTF8.GetBytes(toEncrypt)

        ' Crea un oggetto MD5 per generare la chiave di criptazione
        Dim md5 As New MD5CryptoServiceProvider()
        ' The MD5 digest of the UTF-8 key gives exactly 16 bytes, a valid two-key TripleDES key.
        ' Keys of any length therefore work.
        Dim keyArray As Byte() = md5.ComputeHash(Encoding.UTF8.GetBytes(key))
        ' Clears the hash object's state once the key bytes are taken.
        md5.Clear()

        ' Crea un oggetto TripleDES per effettuare la criptazione
        Dim tripleDes As New TripleDESCryptoServiceProvider()
        tripleDes.Key = keyArray
        ' ECB uses no IV, so the same text and key always give the same ciphertext.
        tripleDes.Mode = CipherMode.ECB
        ' PKCS7 pads the input to a multiple of 8 bytes. Example: 5 bytes of text give 8 bytes of
        ' ciphertext, and 8 bytes give 16.
        tripleDes.Padding = PaddingMode.PKCS7

        ' Criptazione
        Dim encryptor As ICryptoTransform = tripleDes.CreateEncryptor()
        ' The whole input is encrypted in a single TransformFinalBlock call.
        Dim result As Byte() = encryptor.TransformFinalBlock(byteArray, 0, byteArray.Length)
        ' Clears the key material held by the provider.
        tripleDes.Clear()

        ' Restituisci la stringa criptata come stringa base64
        Return Convert.ToBase64String(result, 0, result.Length)



    End Function
    ''' <summary>
    ''' Returns the MD5 of input as 32 lowercase hex characters, two per digest byte.
    ''' </summary>
    Function CalculateMD5Hash(ByVal input As String) As String
        ' Crea un'istanza dell'algoritmo MD5
        Dim md5 As MD5 = MD5.Create()

        ' Converte la stringa di input in un array di byte
        Dim inputBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(input)

        ' Calcola l'hash MD5
        Dim hashBytes As Byte() = md5.ComputeHash(inputBytes)

        ' Converte l'hash MD5 in una stringa esadecimale
        Dim sb As New System.Text.StringBuilder()
        ' "x2" writes each byte as two lowercase hex digits. Example: byte 10 gives "0a".
        For i As Integer = 0 To hashBytes.Length - 1
            sb.Append(hashBytes(i).ToString("x2"))
        Next

        ' Characters outside ASCII are encoded as '?' before hashing, so strings that differ only
        ' in such characters hash the same.
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' Encrypts plainText with TripleDES in ECB mode and PKCS7 padding, keyed by the first 16
    ''' characters of key, and returns the result as Base64.
    ''' </summary>
    Public Function EncryptStringToBase64(plainText As String, key As String) As String
        Dim tripleDes As TripleDES = TripleDES.Create()
        ' Substring throws when key is shorter than 16 characters. Characters after the 16th are
        ' ignored.
        tripleDes.Key = Encoding.ASCII.GetBytes(key.Substring(0, 16))
        tripleDes.Mode = CipherMode.ECB
        tripleDes.Padding = PaddingMode.PKCS7

        Dim encryptor As ICryptoTransform = tripleDes.CreateEncryptor()

        ' Non-ASCII characters in plainText become '?', so they cannot be recovered by decrypting.
        Dim data As Byte() = Encoding.ASCII.GetBytes(plainText)
        Dim encryptedData As Byte() = encryptor.TransformFinalBlock(data, 0, data.Length)

        ' Base64 output grows in steps of 4 characters per 3 bytes. Example: 16 bytes of
        ' ciphertext give 24 characters.
        Dim encryptedText As String = Convert.ToBase64String(encryptedData)

        Return encryptedText
    End Function
    ''' <summary>
    ''' POSTs data as a JSON body to apiUrl and returns the response body. An HTTP error status
    ''' returns "Errore: " plus the message instead of throwing.
    ''' </summary>
    Public Function SendPostRequest(ByVal apiUrl As String, ByVal data As String) As String
        Dim request As WebRequest = WebRequest.Create(apiUrl)
        request.Method = "POST"
        request.ContentType = "application/json"

        Dim dataBytes As Byte() = Encoding.UTF8.GetBytes(data)
        ' ContentLength must be the UTF-8 byte count, not the character count. For example, "é"
        ' takes 2 bytes.
        request.ContentLength = dataBytes.Length

        ' The request stream is opened outside the Try, so connection failures at this point reach
        ' the caller as exceptions.
        Using dataStream As Stream = request.GetRequestStream()
            dataStream.Write(dataBytes, 0, dataBytes.Length)
        End Using

        ' Only WebException is caught; other exceptions propagate.
        Try
            Using response As WebResponse = request.GetResponse()
                Using responseStream As Stream = response.GetResponseStream()
                    Using reader As New StreamReader(responseStream)
                        Return reader.ReadToEnd()
                    End Using
                End Using
            End Using
        Catch ex As WebException
            ' The error response, if any, is disposed so that its connection is released.
            If ex.Response IsNot Nothing Then ex.Response.Dispose()
            ' Callers can tell failure from success only by this prefix, because the status code
            ' and the error body are dropped.
            Return "Errore: " & ex.Message
        End Try
    End Function
End Class
