''' <summary>
''' Orders ItemOled values by the leading number of their TrameOled's Numero, as read by Val and
''' rounded, so "9" comes before "10". Equal numbers fall back to ordinal text order, which puts
''' "12" before "12B".
''' </summary>
Public Class ItemOledComparer
    Implements System.Collections.Generic.IComparer(Of ItemOled)

    Public Function Compare(ByVal item1 As ItemOled, ByVal item2 As ItemOled) As Integer Implements IComparer(Of ItemOled).Compare

        Dim NumeroDuPremierElement As Integer
        Dim NumeroDuDeuxiemeElement As Integer
        Dim Resultat As Integer

        NumeroDuPremierElement = Math.Round(Val(item1.MaTrameOled.Numero))
        NumeroDuDeuxiemeElement = Math.Round(Val(item2.MaTrameOled.Numero))

        If NumeroDuPremierElement < NumeroDuDeuxiemeElement Then
            Resultat = -1
        ElseIf NumeroDuPremierElement > NumeroDuDeuxiemeElement Then
            Resultat = 1
        Else
            Resultat = String.CompareOrdinal(item1.MaTrameOled.Numero, item2.MaTrameOled.Numero)
        End If

        Return Resultat

    End Function
End Class
