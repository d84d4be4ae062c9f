-- Welvovik: the rows the start needs on a new database (demo mode: no licence key, no e-invoice code).
SET NAMES utf8mb4;
INSERT INTO `parametrigenerali` (`id`, `NumCopDoc`, `NumCopDocDDt`) VALUES (1, 1, 1);
-- administrator: user admin, password admin, stored as frmUtenti stores it: mylibreria.RC4("admin", "Welvovik")
INSERT INTO `nomiutenti` (`Id`, `NomeUTENTE`, `password`, `tipo`, `chiave`, `Ruolo`)
VALUES (1, 'admin', 'Ì¼«¼g', 1, '111111111111111111111111', 'Admin');
-- document numbering (Tabelle > Progressivi): one counter per document type the document form opens
INSERT INTO `progressivi1` (`tipo`, `numero`, `lettera`, `magazzino`, `priorita`)
VALUES ('IMMEDIATA', 0, '', 0, 0), ('DIFFERITA', 0, '', 0, 0), ('DDT', 0, '', 0, 0), ('BOLLETTA', 0, '', 0, 0), ('PREVENTIVO', 0, '', 0, 0), ('ORDINE', 0, '', 0, 0);
-- numbering the code reads and moves on by name: the van-sales DDT (Tentata vendita) and the e-invoice file counter
INSERT INTO `progressivi1` (`tipo`, `numero`, `lettera`, `magazzino`, `priorita`)
VALUES ('DDTTentatavendita', 0, '', 0, 0), ('FATTURAELETTRONICA', 0, '', 0, 0);
