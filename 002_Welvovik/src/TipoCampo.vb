' Valori di TestoG.Tipo come li chiama il Designer di frmCausaliMovimento.
Public Enum TipoCampo As Short
    Testo = 0
    Data = 1
End Enum
