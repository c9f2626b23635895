''' <summary>
''' Pairs a TrameOled with a send counter that starts at zero and a deletion counter supplied by the
''' caller.
''' </summary>
Public Class ItemOledEnvoi2

    'MEMBRES
    Public MaTrameOled As TrameOled
    Public CompteurEnvoi As Integer
    Public CompteurSuppression As Integer

    'CONSTRUCTEURS
    Public Sub New(MaTrameOled As TrameOled, CompteurSuppression As Integer)
        Me.MaTrameOled = MaTrameOled
        Me.CompteurEnvoi = 0
        Me.CompteurSuppression = CompteurSuppression
    End Sub

End Class
