-- Welvovik: the rows the start needs on a new database (demo mode: no licence key, no e-invoice code).
SET NAMES utf8mb4;
INSERT INTO `parametrigenerali` (`id`, `NumCopDoc`, `NumCopDocDDt`) VALUES (1, 1, 1);
-- administrator: user admin, password admin, stored as frmUtenti stores it: mylibreria.RC4("admin", "Welvovik")
-- warehouse 1 and the default causals: sale 1, load 2
INSERT INTO `nomiutenti` (`Id`, `NomeUTENTE`, `password`, `tipo`, `chiave`, `Ruolo`, `magazzino`, `idcausalevendita`, `idcausaleacquisto`)
VALUES (1, 'admin', 'Ì¼«¼g', 1, '111111111111111111111111', 'Admin', 1, 1, 2);
-- movement causals as the code numbers them (storico.tipomov 1 sale, 2 load): the sale unloads warehouse 1 and is a till sale (tipovendita), the load loads it
INSERT INTO `causalimovimenti` (`Id`, `descrizione`, `tipomovimento`, `magazzino1`, `segno1`, `tipovendita`)
VALUES (1, 'VENDITA', 'S', 1, -1, 1), (2, 'CARICO', 'C', 1, 1, 0);
-- document numbering (Tabelle > Progressivi): one counter per document type the document form opens
INSERT INTO `progressivi1` (`tipo`, `numero`, `lettera`, `magazzino`, `priorita`)
VALUES ('IMMEDIATA', 0, '', 0, 0), ('DIFFERITA', 0, '', 0, 0), ('DDT', 0, '', 0, 0), ('BOLLETTA', 0, '', 0, 0), ('PREVENTIVO', 0, '', 0, 0), ('ORDINE', 0, '', 0, 0), ('PRO-FORMA', 0, '', 0, 0), ('RICEVUTAFISCALE', 0, '', 0, 0);
-- numbering the code reads and moves on by name: the van-sales DDT (Tentata vendita) and the e-invoice file counter
INSERT INTO `progressivi1` (`tipo`, `numero`, `lettera`, `magazzino`, `priorita`)
VALUES ('DDTTentatavendita', 0, '', 0, 0), ('FATTURAELETTRONICA', 0, '', 0, 0);
-- e-invoice document types (FatturaPA TipoDocumento): the heading frmfattura takes from the code chosen and the name the XML print shows
INSERT INTO `fe_tipodocumento` (`codice`, `descrizione`)
VALUES ('TD01', 'Fattura'), ('TD02', 'Acconto/anticipo su fattura'), ('TD03', 'Acconto/anticipo su parcella'), ('TD04', 'Nota di credito'), ('TD05', 'Nota di debito'), ('TD06', 'Parcella'),
('TD16', 'Integrazione fattura reverse charge interno'), ('TD17', 'Integrazione/autofattura per acquisto servizi dall''estero'), ('TD18', 'Integrazione per acquisto di beni intracomunitari'),
('TD19', 'Integrazione/autofattura per acquisto di beni ex art.17 c.2 DPR 633/72'),
('TD20', 'Autofattura per regolarizzazione e integrazione delle fatture (ex art.6 c.8 e 9-bis d.lgs. 471/97 o art.46 c.5 D.L. 331/93)'),
('TD21', 'Autofattura per splafonamento'), ('TD22', 'Estrazione beni da Deposito IVA'), ('TD23', 'Estrazione beni da Deposito IVA con versamento dell''IVA'),
('TD24', 'Fattura differita di cui all''art.21, comma 4, terzo periodo lett. a) DPR 633/72'), ('TD25', 'Fattura differita di cui all''art.21, comma 4, terzo periodo lett. b) DPR 633/72'),
('TD26', 'Cessione di beni ammortizzabili e per passaggi interni (ex art.36 DPR 633/72)'), ('TD27', 'Fattura per autoconsumo o per cessioni gratuite senza rivalsa'),
('TD28', 'Acquisti da San Marino con IVA (fattura cartacea)');
