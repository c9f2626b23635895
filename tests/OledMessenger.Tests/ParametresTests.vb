''' <summary>
''' The settings job: Settings.xml in the data folder, through Parametres as FormMain uses it.
''' </summary>
Public Class ParametresTests

    <Fact>
    Public Sub EcrireEtLireRendentLesParametresEtSansFichierLesDefauts()
        NouveauRepertoireData()
        Dim Defauts As Parametres = Parametres.Lire()
        Assert.Equal({5, 50, 100, 10000, 10001}, {Defauts.NbTransmission, Defauts.NbTransmissionDrapeau, Defauts.TimerEnvoi, Defauts.PortChronometrage, Defauts.PortDirectionCourse})
        Assert.Equal("127.0.0.1", Defauts.Modems.Modem(3).AdresseIp)

        Dim Ecrits As New Parametres With {.NbTransmission = 7, .NbTransmissionDrapeau = 30, .TimerEnvoi = 300, .PortChronometrage = 12000, .PortDirectionCourse = 12001}
        Ecrits.CoordonneeGps.Latitude = 45.51
        Ecrits.CoordonneeGps.Longitude = -4.5
        With Ecrits.Modems.Modem(1)
            .Activer = True
            .TypeModem = Syvivex.MyNetwork.TypeModem.HAC
            .UtiliserPortCom = False
            .AdresseIp = "127.0.0.2"
            .PortDistant = 4001
        End With
        Ecrits.Modems.Modem(3).PortCom = "COM4"
        Parametres.Ecrire(Ecrits)

        Dim Lus As Parametres = Parametres.Lire()
        Assert.Equal({7, 30, 300, 12000, 12001}, {Lus.NbTransmission, Lus.NbTransmissionDrapeau, Lus.TimerEnvoi, Lus.PortChronometrage, Lus.PortDirectionCourse})
        Assert.Equal(Ecrits.CoordonneeGps, Lus.CoordonneeGps)
        Assert.Equal(Ecrits.Modems.Modem, Lus.Modems.Modem)
    End Sub

End Class
