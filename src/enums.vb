''' <summary>
''' Wraps one status enum whose values rise in steps of ten from 0 to 110.
''' </summary>
Public Class enums
  Public Enum WinCarStatoPratica
    Aperta = 0
    Preventivo = 10
    DaConcordare = 20
    Accettazione = 30
    Autorizzata = 40
    Lavorazione = 50
    DaCollaudare = 60
    Finita = 70
    Fatturata = 80
    InConsegna = 90
    Consegnata = 100
    Chiusa = 110
  End Enum

End Class
