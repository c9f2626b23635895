' Stand-in for the maker's library Syvivex (Syvivex.MyFunctions), which can't be had: only the
' members OledMessenger calls, written from its callers.

Namespace Syvivex.MyFunctions

    Public Class Fichier

        ''' <summary>
        ''' The program's data folder, under the user's application-data folder and named after the
        ''' program; created when missing.
        ''' </summary>
        Public Shared Function ObtenirRepertoireData() As String
            Dim Repertoire As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), IO.Path.GetFileNameWithoutExtension(AppDomain.CurrentDomain.FriendlyName))
            IO.Directory.CreateDirectory(Repertoire)
            Return Repertoire
        End Function

    End Class

    Public Class SerialiserXml

        ''' <summary>
        ''' Nothing when the file is missing or can't be read.
        ''' </summary>
        Public Shared Function Lire(Chemin As String, Type As Type) As Object
            Try
                If Not IO.File.Exists(Chemin) Then Return Nothing
                Using Flux As New IO.FileStream(Chemin, IO.FileMode.Open, IO.FileAccess.Read)
                    Return New Xml.Serialization.XmlSerializer(Type).Deserialize(Flux)
                End Using
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Shared Sub Ecrire(Chemin As String, Objet As Object)
            Using Flux As New IO.FileStream(Chemin, IO.FileMode.Create, IO.FileAccess.Write)
                Dim Serialiseur As New Xml.Serialization.XmlSerializer(Objet.GetType())
                Serialiseur.Serialize(Flux, Objet)
            End Using
        End Sub

    End Class

    Public Class GPS

        Public Structure Coordonnee
            Public Latitude As Double
            Public Longitude As Double
        End Structure

        ''' <summary>
        ''' Each text is decimal degrees (dot or comma) or degrees, minutes and seconds with an
        ''' optional N, S, E or W; S and W are negative. 45°30'36"N gives 45.51.
        ''' </summary>
        Public Shared Function ConvertirEnDegresDecimal(Latitude As String, Longitude As String) As Coordonnee
            Dim Resultat As Coordonnee
            Resultat.Latitude = ConvertirEnDegresDecimal(Latitude)
            Resultat.Longitude = ConvertirEnDegresDecimal(Longitude)
            Return Resultat
        End Function

        Private Shared Function ConvertirEnDegresDecimal(Texte As String) As Double
            Dim Chaine As String = Texte.Trim().ToUpperInvariant().Replace(","c, "."c)
            Dim Nombres = Text.RegularExpressions.Regex.Matches(Chaine, "\d+(\.\d*)?")
            Dim Valeur As Double = 0
            Dim Diviseur As Double = 1

            ' Degrees, then minutes (1/60) and seconds (1/3600).
            For i As Integer = 0 To Math.Min(Nombres.Count, 3) - 1
                Valeur += Double.Parse(Nombres(i).Value, Globalization.CultureInfo.InvariantCulture) / Diviseur
                Diviseur *= 60
            Next

            If Chaine.StartsWith("-") OrElse Chaine.IndexOfAny({"S"c, "W"c}) <> -1 Then Valeur = -Valeur
            Return Valeur
        End Function

    End Class

    ''' <summary>
    ''' The hardware licence key is a device that this stand-in does not have: the check always
    ''' refuses, with code 1 (no key found).
    ''' </summary>
    Public Class Protection

        Public Shared Function Verification() As Integer
            Return 1
        End Function

    End Class

End Namespace
