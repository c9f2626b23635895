''' <summary>
''' Holds a text message together with a TrameOled.CouleurTexte colour; ToString returns only the
''' message text, so the colour never appears in it.
''' </summary>
Public Class MessageCouleur
    Public Message As String
    Public Couleur As TrameOled.CouleurTexte

    Public Sub New(Message As String, Couleur As TrameOled.CouleurTexte)
        Me.Message = Message
        Me.Couleur = Couleur
    End Sub

    Public Overrides Function ToString() As String
        Return Message
    End Function
End Class
