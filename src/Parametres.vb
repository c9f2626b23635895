' Holds the application settings and stores them as Settings.xml in the data directory. The
' constructor sets the default values. Lire loads the file through SerialiserXml, and Ecrire
' writes an instance back through it. Both build the same path from FICHIER, so whatever Ecrire
' saves is what Lire later reads.
Imports Syvivex
Imports Syvivex.MyFunctions

Public Class Parametres
    Private Const FICHIER As String = "Settings.xml"

    Public Modems As New Modems

    Public NbTransmission As Integer
    Public NbTransmissionDrapeau As Integer
    Public TimerEnvoi As Integer

    Public PortChronometrage As Integer
    Public PortDirectionCourse As Integer

    Public EspionReseau As Boolean
    Public EspionRadio As Boolean

    Public LocationEspionResau As Point
    Public TailleEspionReseau As Size

    Public LocationEspionRadio As Point
    Public TailleEspionRadio As Size

    Public ActiverMessageGeneral As Boolean
    Public EnvoyerMessageGeneral As Boolean
    Public MessageGeneral As String
    Public TempsRestant As Long
    Public CoordonneeGps As MyFunctions.GPS.Coordonnee

    ''' <summary>
    ''' Defaults are the two network ports 10000 and 10001, five transmissions, 50 flag
    ''' transmissions and a send timer of 100. Both spy windows are off, at fixed positions and 300
    ''' by 300 in size.
    ''' </summary>
    Public Sub New()
        NbTransmission = 5
        NbTransmissionDrapeau = 50
        TimerEnvoi = 100

        PortChronometrage = 10000
        PortDirectionCourse = 10001

        EspionReseau = False
        EspionRadio = False

        LocationEspionResau = New Point(10, 10)
        TailleEspionReseau = New Size(300, 300)

        LocationEspionRadio = New Point(10, 30)
        TailleEspionRadio = New Size(300, 300)

        ActiverMessageGeneral = False
        EnvoyerMessageGeneral = False
        MessageGeneral = ""
        TempsRestant = 0

        CoordonneeGps.Latitude = 0
        CoordonneeGps.Longitude = 0
    End Sub


    Public Shared Function Lire() As Parametres

        Dim Parametres As Parametres = MyFunctions.SerialiserXml.Lire(IO.Path.Combine(MyFunctions.Fichier.ObtenirRepertoireData(), FICHIER), GetType(Parametres))
        ' When the reader returns Nothing, a new instance with the constructor defaults is
        ' returned instead, so callers never receive Nothing.
        If Parametres Is Nothing Then Parametres = New Parametres

        Return Parametres

    End Function

    Public Shared Sub Ecrire(Parametres As Parametres)

        ' The whole instance is serialized, including window positions and sizes and the general
        ' message state.
        MyFunctions.SerialiserXml.Ecrire(IO.Path.Combine(MyFunctions.Fichier.ObtenirRepertoireData(), FICHIER), Parametres)

    End Sub

End Class
