''' <summary>
''' Wraps one TrameOled with three public acknowledgement counters, all set to zero by the
''' constructor.
''' </summary>
Public Class ItemOled

    'ENUMERATION
    Enum CodeAsciiTemps
        Minute
        Seconde
        Centieme
        Millieme
    End Enum

    'MEMBRES
    Public MaTrameOled As TrameOled
    Public NbAckRecu As Integer
    Public NbAckAttendu As Integer
    Public ImageAckRecu As Integer

    'CONSTRUCTEURS
    Public Sub New(MaTrameOled As TrameOled)
        Me.MaTrameOled = MaTrameOled
        ' Only this constructor sets the counters; other code must update them directly.
        NbAckRecu = 0
        NbAckAttendu = 0
        ImageAckRecu = 0
    End Sub

End Class
