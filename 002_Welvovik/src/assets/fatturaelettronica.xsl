<?xml version="1.0" encoding="UTF-8"?>
<!-- Anteprima di una fattura elettronica FatturaPA 1.2 in HTML: intestazione, linee, riepilogo iva e pagamento. -->
<xsl:stylesheet version="1.0" xmlns:xsl="http://www.w3.org/1999/XSL/Transform">
  <xsl:output method="html" encoding="UTF-8" indent="yes"/>
  <xsl:template match="/*">
    <xsl:variable name="h" select="FatturaElettronicaHeader"/>
    <html>
      <head><title>Fattura elettronica</title></head>
      <body>
        <h2>Cedente / prestatore</h2>
        <p><xsl:value-of select="$h/CedentePrestatore/DatiAnagrafici/Anagrafica/Denominazione"/><xsl:value-of select="concat($h/CedentePrestatore/DatiAnagrafici/Anagrafica/Nome, ' ', $h/CedentePrestatore/DatiAnagrafici/Anagrafica/Cognome)"/>
          - P.IVA <xsl:value-of select="concat($h/CedentePrestatore/DatiAnagrafici/IdFiscaleIVA/IdPaese, $h/CedentePrestatore/DatiAnagrafici/IdFiscaleIVA/IdCodice)"/>
          - <xsl:value-of select="concat($h/CedentePrestatore/Sede/Indirizzo, ' ', $h/CedentePrestatore/Sede/CAP, ' ', $h/CedentePrestatore/Sede/Comune, ' ', $h/CedentePrestatore/Sede/Provincia)"/></p>
        <h2>Cessionario / committente</h2>
        <p><xsl:value-of select="$h/CessionarioCommittente/DatiAnagrafici/Anagrafica/Denominazione"/><xsl:value-of select="concat($h/CessionarioCommittente/DatiAnagrafici/Anagrafica/Nome, ' ', $h/CessionarioCommittente/DatiAnagrafici/Anagrafica/Cognome)"/>
          - P.IVA <xsl:value-of select="concat($h/CessionarioCommittente/DatiAnagrafici/IdFiscaleIVA/IdPaese, $h/CessionarioCommittente/DatiAnagrafici/IdFiscaleIVA/IdCodice)"/>
          C.F. <xsl:value-of select="$h/CessionarioCommittente/DatiAnagrafici/CodiceFiscale"/>
          - <xsl:value-of select="concat($h/CessionarioCommittente/Sede/Indirizzo, ' ', $h/CessionarioCommittente/Sede/CAP, ' ', $h/CessionarioCommittente/Sede/Comune, ' ', $h/CessionarioCommittente/Sede/Provincia)"/></p>
        <p>Codice destinatario <xsl:value-of select="$h/DatiTrasmissione/CodiceDestinatario"/> <xsl:value-of select="$h/DatiTrasmissione/PECDestinatario"/></p>
        <xsl:for-each select="FatturaElettronicaBody">
          <xsl:variable name="d" select="DatiGenerali/DatiGeneraliDocumento"/>
          <h2>Documento <xsl:value-of select="$d/TipoDocumento"/> n. <xsl:value-of select="$d/Numero"/> del <xsl:value-of select="$d/Data"/></h2>
          <table border="1">
            <tr><th>N.</th><th>Descrizione</th><th>Quantità</th><th>Prezzo</th><th>Importo</th><th>IVA %</th></tr>
            <xsl:for-each select="DatiBeniServizi/DettaglioLinee">
              <tr><td><xsl:value-of select="NumeroLinea"/></td><td><xsl:value-of select="Descrizione"/></td><td><xsl:value-of select="Quantita"/></td>
                <td><xsl:value-of select="PrezzoUnitario"/></td><td><xsl:value-of select="PrezzoTotale"/></td><td><xsl:value-of select="AliquotaIVA"/></td></tr>
            </xsl:for-each>
          </table>
          <h3>Riepilogo IVA</h3>
          <table border="1">
            <tr><th>Aliquota</th><th>Imponibile</th><th>Imposta</th><th>Natura</th></tr>
            <xsl:for-each select="DatiBeniServizi/DatiRiepilogo">
              <tr><td><xsl:value-of select="AliquotaIVA"/></td><td><xsl:value-of select="ImponibileImporto"/></td><td><xsl:value-of select="Imposta"/></td><td><xsl:value-of select="Natura"/></td></tr>
            </xsl:for-each>
          </table>
          <p>Totale documento <xsl:value-of select="$d/ImportoTotaleDocumento"/></p>
          <xsl:for-each select="DatiPagamento/DettaglioPagamento">
            <p>Pagamento <xsl:value-of select="ModalitaPagamento"/> scadenza <xsl:value-of select="DataScadenzaPagamento"/> importo <xsl:value-of select="ImportoPagamento"/> <xsl:value-of select="IBAN"/></p>
          </xsl:for-each>
        </xsl:for-each>
      </body>
    </html>
  </xsl:template>
</xsl:stylesheet>
