Partial Module mylibreria
    ' Values of TestoG.Tipo as FrmRiepilogativa's Designer names them.
    Public Enum Tipo_Set As Short
        testo = 0
        data = 1
    End Enum
End Module
