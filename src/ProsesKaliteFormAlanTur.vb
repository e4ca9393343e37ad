''' <summary>The field types of a process-quality form, as stored in PROSESKALITEFORMALAN.TUR.</summary>
Public Enum ProsesKaliteFormAlanTur As Short
    Yazi = 0
    TamSayi = 1
    VirgulluSayi = 2
    EvetHayir = 3
    Tarih = 4
    Secenek = 5
    EklenebilirGoruntu = 6
    Baslik = 7
    SabitGoruntu = 8
End Enum
