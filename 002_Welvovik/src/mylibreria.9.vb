Partial Module mylibreria
    ' Valori di TestoG.Tipo come li chiama il Designer di FrmRiepilogativa.
    Public Enum Tipo_Set As Short
        testo = 0
        data = 1
    End Enum
End Module
