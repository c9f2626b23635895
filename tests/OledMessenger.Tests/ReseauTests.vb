''' <summary>
''' The timing feed (UDP) and the race-control server (TCP), as FormMain opens them.
''' </summary>
Public Class ReseauTests

    <Fact>
    Public Sub ChronometrageLitUneTrameTempsEtJetteUneTrameTronquee()
        Dim Repertoire As String = NouveauRepertoireData()
        Dim Port As Integer = PortLibre()
        Dim Recues As New Concurrent.BlockingCollection(Of TrameOled)
        Dim Connexion As New ConnexionChronometrage(Port)
        AddHandler Connexion.TrameOledRecu, Sub(Recue) Recues.Add(Recue)

        Using Client As New Net.Sockets.UdpClient()
            ' The first line stops after three fields; only the second, complete line should raise
            ' TrameOledRecu.
            For Each Texte In {"$12;7;0\r\n", "$12;7;0;3;15;2;83456;1;4;1;1500;5;2L;3;0;0;0\r\n"}
                ' VB string literals have no escapes, so the written \r\n is replaced with a real
                ' CR LF before sending.
                Dim Octets As Byte() = Text.Encoding.ASCII.GetBytes(Texte.Replace("\r\n", vbCrLf))
                Client.Send(Octets, Octets.Length, "127.0.0.1", Port)
            Next
        End Using

        Dim Trame As TrameOled = Nothing
        Assert.True(Recues.TryTake(Trame, 5000))
        Connexion.FermerConnexion()
        ' Each numeric field comes from the second line, e.g. 83456 as the time and 1500 as the
        ' gap to the car ahead.
        Assert.Equal({12, 3, 15, 83456, 1, 1500, 2}, {Trame.OLED, Trame.Position, Trame.Tours, Trame.Temps, Trame.NumeroSecteur, Trame.EcartPrec, Trame.EcartSuiv})
        Assert.Equal({"7", "1:23.456", "+1.500", "2L"}, {Trame.Numero, Trame.TempsChaine, Trame.EcartPrecChaine, Trame.EcartSuivChaine})
        Assert.Equal({TrameOled.CouleurTexte.Jaune, TrameOled.CouleurTexte.Rouge, TrameOled.CouleurTexte.Vert, TrameOled.CouleurTexte.Violet}, {Trame.CouleurPositionTours, Trame.CouleurTemps, Trame.CouleurEcartPrec, Trame.CouleurEcartSuiv})
        Assert.True(Trame.CourseMT AndAlso Trame.EcartSuivTour AndAlso Not Trame.EcartPrecTour)
        ' No second frame is queued, so the truncated line raised nothing.
        Assert.Equal(0, Recues.Count)
        ' The frame cut short is logged in the trace file.
        Assert.Contains("IndexOutOfRangeException", TexteDesFichiers(Repertoire))
    End Sub

    <Fact>
    Public Sub DirectionCourseRecoitLesTramesDuClientEtLuiEnvoieLesDonnees()
        NouveauRepertoireData()
        Dim Port As Integer = PortLibre()
        Dim Recues As New Concurrent.BlockingCollection(Of TrameOled)
        Dim Serveur As New ServeurOledTcp(Port)
        AddHandler Serveur.TrameOledRecu, Sub(Recue) Recues.Add(Recue)
        Dim Client As Net.Sockets.TcpClient = ConnecterClient(Port)
        Assert.True(Attendre(Function() Serveur.NombreConnectes = 1))

        Dim Flux = Client.GetStream()
        ' The 9 bytes are the 7 characters of "$12;7;6" plus CR LF; the third field 6 comes out as
        ' StopAndGo.
        Flux.Write(Text.Encoding.ASCII.GetBytes("$12;7;6" & vbCrLf), 0, 9)
        Dim Trame As TrameOled = Nothing
        Assert.True(Recues.TryTake(Trame, 5000))
        Assert.Equal(12, Trame.OLED)
        Assert.Equal("7", Trame.Numero)
        Assert.Equal(TrameOled.TypeTrame.StopAndGo, Trame.MonTypeTrame)

        Serveur.EnvoyerData("x")
        Dim Octets(3) As Byte
        Flux.ReadTimeout = 5000
        ' The server wraps the data as "$x" plus CR LF, so one read of exactly 4 bytes is
        ' expected.
        Assert.Equal(4, Flux.Read(Octets, 0, 4))
        Assert.Equal("$x" & vbCrLf, Text.Encoding.ASCII.GetString(Octets))
        Serveur.FermerConnexion()
        Client.Close()
    End Sub

    <Fact>
    Public Sub UnClientPartiQuitteLaListeSansAttendreUnEnvoi()
        NouveauRepertoireData()
        Dim Port As Integer = PortLibre()
        Dim Serveur As New ServeurOledTcp(Port)
        Dim Client As Net.Sockets.TcpClient = ConnecterClient(Port)
        Assert.True(Attendre(Function() Serveur.NombreConnectes = 1))
        Client.Close()
        ' Closing the client removes it from the server's list without any send to it, and the
        ' address list becomes empty.
        Assert.True(Attendre(Function() Serveur.NombreConnectes = 0))
        Assert.Equal("", Serveur.ObtenirAdresseClients())
        Serveur.FermerConnexion()
    End Sub

    <Fact>
    Public Sub UnPortDejaPrisLaisseLeServeurSansEcoute()
        Dim Repertoire As String = NouveauRepertoireData()
        Dim Occupant As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Occupant.Start()
        Dim Serveur As New ServeurOledTcp(CType(Occupant.LocalEndpoint, Net.IPEndPoint).Port)
        ' When the port is already taken, the server starts no listener, reports port 0, and logs
        ' the SocketException to the trace file.
        Assert.Equal(0, Serveur.PortEcoute)
        Serveur.FermerConnexion()
        Occupant.Stop()
        Assert.Contains("SocketException", TexteDesFichiers(Repertoire))
    End Sub

    <Fact>
    Public Sub LaTraceResteOuverteApresDixFermeturesDuServeur()
        Dim Repertoire As String = NouveauRepertoireData()
        For i = 1 To 10
            Dim Serveur As New ServeurOledTcp(PortLibre())
            ' A short pause separates opening and closing each server.
            Threading.Thread.Sleep(50)
            Serveur.FermerConnexion()
        Next
        ' After ten open-and-close cycles, LogException must still write to the trace file in the
        ' data directory.
        FormMain.LogException(New Exception("Trace apres dix fermetures"))
        Assert.Contains("Trace apres dix fermetures", TexteDesFichiers(Repertoire))
    End Sub

End Class
