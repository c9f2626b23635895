''' <summary>
''' The radio link: GestionOled as FormMain joins it, with a TcpListener on this machine playing
''' modem 1 (ATIM, over TCP).
''' </summary>
Public Class RadioTests
    Implements IDisposable

    ''' <summary>
    ''' Port 0 lets the system pick a free loopback port; the constructor reads the chosen port back
    ''' from LocalEndpoint and gives it to modem 1.
    ''' </summary>
    Private ReadOnly _Ecoute As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
    Private ReadOnly _Gestion As New GestionOled With {.DongleConnecte = True}
    Private _Modem As Net.Sockets.NetworkStream
    ''' <summary>
    ''' Counts ConnexionModemChange events through Interlocked.Increment; the first test only checks
    ''' that at least one was raised.
    ''' </summary>
    Private _Changements As Integer
    ''' <summary>
    ''' Filled by the AckOledRecu handler, so Recevoir can wait up to five seconds for each
    ''' acknowledgement text instead of polling.
    ''' </summary>
    Private ReadOnly _Acquittements As New Concurrent.BlockingCollection(Of String)

    Public Sub New()
        NouveauRepertoireData()
        _Ecoute.Start()
        Dim Modems As New Modems
        Modems.Modem(0).Activer = True
        Modems.Modem(0).UtiliserPortCom = False
        ' Modem 1 uses TCP instead of a COM port and points at this listener, so the test reads
        ' exactly what GestionOled sends to the radio.
        Modems.Modem(0).PortDistant = CType(_Ecoute.LocalEndpoint, Net.IPEndPoint).Port
        ' Both handlers are attached before OuvrirConnexion, so no event raised while connecting
        ' is missed.
        AddHandler _Gestion.ConnexionModemChange, Sub() Threading.Interlocked.Increment(_Changements)
        AddHandler _Gestion.AckOledRecu, Sub(Texte) _Acquittements.Add(Texte)
        _Gestion.OuvrirConnexion(Modems)
        Assert.True(Attendre(Function() _Ecoute.Pending()))
        _Modem = _Ecoute.AcceptTcpClient().GetStream()
        ' With a five-second read timeout, LireTrame fails instead of blocking forever when an
        ' expected frame never comes.
        _Modem.ReadTimeout = 5000
        Assert.True(Attendre(Function() _Gestion.ModemConnecte(0)))
        ' A track flag lets the time frames through.
        _Gestion.AjouterOled(New TrameOled("", TrameOled.ADRESSE_BROADCAST, TrameOled.TypeTrame.DrapeauVert), 50)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The connection is closed before the listener stops, so GestionOled is not left holding a
        ' socket to a stopped listener.
        _Gestion.FermerConnexion()
        _Ecoute.Stop()
    End Sub

    ''' <summary>
    ''' Reads what the modem receives until a frame of that type for that OLED comes, and returns
    ''' its first Longueur bytes.
    ''' </summary>
    Private Function LireTrame(Oled As Integer, Type As TrameOled.TypeTrame, Optional Longueur As Integer = 9) As Byte()
        Dim Recu As New List(Of Byte)
        ' The OLED number is split big-endian over two bytes, e.g. 12 gives 0 then 12, after the
        ' fixed FF FF AA AA D4 D4 prefix.
        Dim Entete As Byte() = {&HFF, &HFF, &HAA, &HAA, &HD4, &HD4, CByte(Oled \ 256), CByte(Oled Mod 256), CByte(Type)}
        ' Bytes are read one at a time until the last nine match the header; everything before
        ' them, such as frames for other displays or types, is dropped.
        Do Until Recu.Count >= Entete.Length AndAlso Recu.Skip(Recu.Count - Entete.Length).SequenceEqual(Entete)
            Recu.Add(CByte(_Modem.ReadByte()))
        Loop
        ' With the default length of 9 this array is empty and no further read happens; a length
        ' of 28 reads 19 more bytes.
        Dim Reste(Longueur - Entete.Length - 1) As Byte
        Dim Lus As Integer = 0
        Do While Lus < Reste.Length
            ' Read may return fewer bytes than asked, so the loop keeps reading until the array is
            ' full.
            Lus += _Modem.Read(Reste, Lus, Reste.Length - Lus)
        Loop
        Return Entete.Concat(Reste).ToArray()
    End Function

    ''' <summary>
    ''' The checksummed acknowledgement: AA AA D4 D4, the length, the type, the position, the data,
    ''' a CRC16.
    ''' </summary>
    Private Sub Acquitter(Type As TrameOled.TypeTrame, Oled As Integer, ParamArray Donnees() As Byte)
        ' The length byte is the data count plus 5, e.g. 5 for an acknowledgement with no data,
        ' followed by type, OLED high byte, OLED low byte.
        Dim Octets As New List(Of Byte) From {CByte(Donnees.Length + 5), CByte(Type), CByte(Oled \ 256), CByte(Oled Mod 256)}
        Octets.AddRange(Donnees)
        ' The CRC uses the same start and end-index convention as the check on the time frame,
        ' here covering every byte from the length to the last data byte.
        Dim Crc As UInteger = ItemOledEnvoi.CalculerCRC16(Octets.ToArray(), 0, Octets.Count - 1)
        Octets.AddRange({CByte(Crc \ 256), CByte(Crc Mod 256)})
        ' The AA AA D4 D4 prefix goes in only after the CRC is computed, so it stays outside the
        ' checksum.
        Octets.InsertRange(0, {&HAA, &HAA, &HD4, &HD4})
        Recevoir(Octets.ToArray(), Oled)
    End Sub

    ''' <summary>
    ''' The modem hands these bytes on; one acknowledgement must be read for each OLED given.
    ''' </summary>
    Private Sub Recevoir(Octets As Byte(), ParamArray Oleds() As Integer)
        _Modem.Write(Octets, 0, Octets.Length)
        For Each Oled In Oleds
            Dim Texte As String = Nothing
            Assert.True(_Acquittements.TryTake(Texte, 5000))
            ' The expected text is the OLED number on five digits, e.g. "00012 (ACK)" for display
            ' 12.
            Assert.Equal(Oled.ToString("D5") & " (ACK)", Texte)
        Next
    End Sub

    Private Sub Top()
        ' Drives one send tick by hand, so each test steps the timer itself instead of waiting on
        ' it.
        Appeler(_Gestion, "_MonTimer_Elapsed", Nothing, Nothing)
    End Sub

    Private Function Oled12() As TrameOled
        SyncLock _Gestion.VerrouListeOled
            ' Single throws unless exactly one entry for display 12 is in ListeOled; the lock is
            ' held while reading it.
            Return _Gestion.ListeOled.Single(Function(Item) Item.MaTrameOled.OLED = 12).MaTrameOled
        End SyncLock
    End Function

    <Fact>
    Public Sub UnTempsPartAuModemEtSonAcquittementEstCompte()
        _Gestion.AjouterOled(TrameOled.ObtenirTrameOled("12;7;0;3;15;2;83456;1;4;1;1500;5;2L;3;0;0;0"), 5)

        Dim Octets As Byte() = LireTrame(12, TrameOled.TypeTrame.Temps, 28)
        ' The CRC covers bytes 6 to 25 and is stored high byte first in bytes 26 and 27.
        Assert.Equal(CUInt(Octets(26)) * 256 + Octets(27), ItemOledEnvoi.CalculerCRC16(Octets, 6, 25))
        ' The payload starts with position 3 and lap count 15, taken from the parsed line.
        Assert.Equal(New Byte() {3, 15, 2, &H2B}, Octets.Skip(9).Take(4))

        Acquitter(TrameOled.TypeTrame.Temps, 12)
        SyncLock _Gestion.VerrouListeOled
            Assert.Equal(1, _Gestion.ListeOled(0).NbAckRecu)
            ' With one time frame sent and one acknowledged, the display's Pourcentage reaches
            ' 100.
            Assert.Equal(100, _Gestion.ListeOled(0).MaTrameOled.Pourcentage)
        End SyncLock
        Assert.True(_Changements > 0)
        _Gestion.FermerConnexion()
        Assert.False(_Gestion.ModemConnecte(0))
    End Sub

    <Fact>
    Public Sub PenaliteMessageEtVitesseSontMarquesParLeurAcquittement()
        _Gestion.AjouterOled(New TrameOled("7", 12, TrameOled.TypeTrame.StopAndGo), 5)
        Assert.Equal("Stop And Go", Oled12().Penalite)
        Assert.Equal(TrameOled.TypePenalite.StopAndGo, Oled12().MonTypePenalite)
        LireTrame(12, TrameOled.TypeTrame.StopAndGo)
        ' Unacknowledged, the penalty is sent again from the repeat list.
        LireTrame(12, TrameOled.TypeTrame.StopAndGo)
        ' The acknowledgement names its type, whatever went out last.
        _Gestion.AjouterOled(TrameOled.ObtenirTrameOled("13;8;0;4;15;2;84456;1;4;1;1500;5;2L;3;0;0;0"), 5)
        LireTrame(13, TrameOled.TypeTrame.Temps)
        Acquitter(TrameOled.TypeTrame.StopAndGo, 12)
        ' The penalty is marked acknowledged, and its repeat entry is gone from the repeat list.
        Assert.Equal(TrameOled.TypePenalite.StopAndGoACK, Oled12().MonTypePenalite)
        Assert.Empty(CType(Champ(_Gestion, "_ListeOledEnvoi2"), IList))

        ' The message is padded with Chr(0) to 13 characters, yet Message reads back as plain
        ' "PIT" once acknowledged.
        _Gestion.AjouterOled(New TrameOled("7", 12, TrameOled.TypeTrame.Message1) With {.Message = "PIT".PadRight(13, Chr(0))}, 5)
        Assert.False(Oled12().MessageACK)
        LireTrame(12, TrameOled.TypeTrame.Message1)
        Acquitter(TrameOled.TypeTrame.Message1, 12)
        Assert.True(Oled12().MessageACK)
        Assert.Equal("PIT", Oled12().Message)

        _Gestion.AjouterOled(New TrameOled("", 12, TrameOled.TypeTrame.VitesseGps), 5)
        LireTrame(12, TrameOled.TypeTrame.VitesseGps)
        ' Three bytes of the long header then another byte, and a short acknowledgement with no speed.
        Recevoir({170, 170, 212, 0, 6, 107, 28}, 12)
        Assert.Equal("", Oled12().VitesseGPS)
        ' The data bytes 12 and 255 are shown as "12 * ".
        Acquitter(TrameOled.TypeTrame.VitesseGps, 12, 12, 255)
        Assert.Equal("12 * ", Oled12().VitesseGPS)
    End Sub

    <Fact>
    Public Sub LesTempsAttendentUnDrapeauEtSeFondentDansCeluiEnAttente()
        ' Lists the queued items for display 12 in the private send queue, read through Champ.
        Dim EnAttente = Function() CType(Champ(_Gestion, "_ListeOledEnvoi"), List(Of ItemOledEnvoi)).Where(Function(Item) Item.MaTrameOled.OLED = 12).ToList()
        ' No tick may send or drop a queued item during this test.
        _Gestion.TimerEnvoi = 600000
        _Gestion.AjouterOled(New TrameOled("", TrameOled.ADRESSE_BROADCAST, TrameOled.TypeTrame.ArreterEnvoiDrapeau), 50)
        _Gestion.AjouterOled(TrameOled.ObtenirTrameOled("12;7;0;3;15;2;83456;1;4;1;1500;5;2L;3;0;0;0"), 5)
        ' While sending is stopped, the time frame is not queued, yet the display's position is
        ' still updated.
        Assert.Empty(EnAttente())
        Assert.Equal(3, Oled12().Position)

        _Gestion.AjouterOled(New TrameOled("", TrameOled.ADRESSE_BROADCAST, TrameOled.TypeTrame.DrapeauJaune), 50)
        _Gestion.AjouterOled(TrameOled.ObtenirTrameOled("12;7;0;4;16;2;84000;1;4;1;1500;5;2L;3;0;0;0"), 5)
        _Gestion.AjouterOled(TrameOled.ObtenirTrameOled("12;7;0;5;17;2;85000;1;4;1;1500;5;2L;3;0;0;0"), 5)
        ' Under the yellow flag only one item stays queued, holding the latest line with position
        ' 5.
        Assert.Equal(5, EnAttente().Single().MaTrameOled.Position)
        ' Both merged time frames are still counted as awaiting an acknowledgement.
        Assert.Equal(2, _Gestion.ListeOled(0).NbAckAttendu)

        _Gestion.RemiseZero()
        Assert.Empty(_Gestion.ListeOled)
        Assert.Empty(EnAttente())
    End Sub

    <Fact>
    Public Sub UnAcquittementNeRetireQueLaTrameQuIlConfirme()
        Dim EnAttente = Function(Oled As Integer) CType(Champ(_Gestion, "_ListeOledEnvoi"), List(Of ItemOledEnvoi)).Where(Function(Item) Item.MaTrameOled.OLED = Oled).Count()
        Dim Recus = Function(Oled As Integer) _Gestion.ListeOled.Single(Function(Item) Item.MaTrameOled.OLED = Oled).NbAckRecu
        _Gestion.TimerEnvoi = 600000
        _Gestion.AjouterOled(TrameOled.ObtenirTrameOled("12;7;0;3;15;2;83456;1;4;1;1500;5;2L;3;0;0;0"), 5)
        _Gestion.AjouterOled(TrameOled.ObtenirTrameOled("13;8;0;4;15;2;84456;1;4;1;1500;5;2L;3;0;0;0"), 5)
        ' Ticks until display 12's frame is the one awaiting acknowledgement.
        Do Until CInt(Champ(_Gestion, "_OledAck")) = 12
            Top()
        Loop

        ' Two short acknowledgements before the next tick: the second has nothing left to confirm.
        Recevoir({6, 107, 28, 6, 107, 28}, 12, 12)
        ' The acknowledgements remove only display 12's item; display 13's frame stays queued.
        Assert.Equal({0, 1}, {EnAttente(12), EnAttente(13)})
        ' A long one counts for the display it names.
        Acquitter(TrameOled.TypeTrame.Temps, 13)
        ' Display 12 counts both short acknowledgements, and display 13 counts the long one.
        Assert.Equal({2, 1}, {Recus(12), Recus(13)})
    End Sub

    <Fact>
    Public Sub UnDrapeauInfoGardeUneSeuleRepetitionQuiSEpuise()
        _Gestion.TimerEnvoi = 600000
        _Gestion.AjouterOled(New TrameOled("", TrameOled.ADRESSE_BROADCAST, TrameOled.TypeTrame.DrapeauBlanc), 1)
        ' Two rounds of repeats, 21 ticks each.
        For i = 1 To 42
            Top()
        Next
        ' Exactly one repeat entry remains after the 42 ticks, with CompteurSuppression at 88.
        Assert.Equal(88, CType(Champ(_Gestion, "_ListeOledEnvoi2"), List(Of ItemOledEnvoi2)).Single().CompteurSuppression)
    End Sub

End Class
