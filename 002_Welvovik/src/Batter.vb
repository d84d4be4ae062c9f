''' <summary>
''' Indici dei comandi di EscPos.ByteCommands (0-27), nello stesso ordine dell'array.
''' </summary>
Public Enum Batter
    Inizializza = 0             ' ESC @ LF
    AvanzaRiga = 1              ' LF
    Tipo_di_carattere_0 = 2     ' ESC M 0 (font A)
    Tipo_di_carattere_1 = 3     ' ESC M 1 (font B)
    Dimensione_1 = 4            ' GS ! 0
    Dimensione_2 = 5            ' GS ! 17
    Dimensione_3 = 6            ' GS ! 34
    Dimensione_4 = 7            ' GS ! 51
    Grassetto_off = 8           ' ESC E 0
    Grassetto_on = 9            ' ESC E 1
    Capovolto_off = 10          ' ESC { 0
    Capovolto_on = 11           ' ESC { 1
    Inverso_off = 12            ' GS B 0
    Inverso_on = 13             ' GS B 1
    Ruotato_off = 14            ' ESC V 0
    Ruotato_on = 15             ' ESC V 1
    CircleTagl = 16             ' LF GS V B 1 LF (avanzamento e taglio)
    Cicalino = 17               ' ESC B 3 3
    ApriCassetto = 18           ' ESC p 0 80 80
    ApriCassettoSubito = 19     ' DLE DC4 0 5 5
    Kanji_off = 20              ' FS .
    Kanji_on = 21               ' FS &
    US_DC1_4 = 22               ' US DC1 4
    Pulsanti_off = 23           ' ESC c 5 1
    Pulsanti_on = 24            ' ESC c 5 0
    Sottolineato_on = 25        ' ESC - 2, FS - 2
    Sottolineato_off = 26       ' ESC - 0, FS - 0
    US_DC1_3 = 27               ' US DC1 3
End Enum
