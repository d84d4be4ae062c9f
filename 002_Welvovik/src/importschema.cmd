#!/bin/sh
# Run by Utility > Aggiorna anagrafica articoli da altro database before it reads the other
# archive named in 2parametrimysql2.txt: that archive is read as it stands, nothing to prepare.
exit 0
