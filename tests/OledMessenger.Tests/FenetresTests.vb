''' <summary>
''' The jobs that run through the windows, driven through the code their buttons and timers run.
''' The main window is opened as at start, behind the dongle check's box, which the tests do not
''' show.
''' </summary>
Public Class FenetresTests
    Implements IDisposable

    Private Const TRAME_TEMPS As String = "$12;7;0;3;15;2;83456;1;4;1;1500;5;2L;3;0;0;0" & vbCrLf

    Private _Fenetre As FormMain

    ''' <summary>
    ''' Writes Settings.xml with free ports into a new data folder, then runs the start of FormMain
    ''' on this thread's default instance, as FormMain_Load does.
    ''' </summary>
    Private Function Ouvrir(Optional Reglages As Parametres = Nothing) As FormMain
        NouveauRepertoireData()
        Reglages = If(Reglages, New Parametres)
        Reglages.PortChronometrage = PortLibre()
        Reglages.PortDirectionCourse = PortLibre()
        Parametres.Ecrire(Reglages)
        _Fenetre = OledMessenger.My.MyProject.Forms.FormMain
        ' The handle lets the links hand their events to the window with BeginInvoke.
        Assert.NotEqual(IntPtr.Zero, _Fenetre.Handle)
        Appeler(_Fenetre, "Initialisation")
        Appeler(_Fenetre, "AfficherTexteLangue")
        Return _Fenetre
    End Function

    ''' <summary>
    ''' What FormMain does when it closes: settings saved, links and log closed.
    ''' </summary>
    Private Sub Fermer()
        Appeler(_Fenetre, "FormMain_FormClosing", _Fenetre, New FormClosingEventArgs(CloseReason.UserClosing, False))
        OledMessenger.My.MyProject.Forms.FormMain = Nothing
        _Fenetre = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If _Fenetre IsNot Nothing Then Fermer()
    End Sub

    Private Sub Recevoir(Trame As TrameOled)
        Appeler(_Fenetre, "ReceptionTrameOled", Trame)
        Appeler(_Fenetre, "AfficherListeOLED")
    End Sub

    ''' <summary>
    ''' The main window with car 7 (OLED 12) in the list, as the timing feed puts it there.
    ''' </summary>
    Private Function OuvrirAvecUneVoiture() As FormMain
        Ouvrir()
        Recevoir(TrameOled.ObtenirTrameOled(TRAME_TEMPS.Substring(1, TRAME_TEMPS.Length - 3)))
        Return _Fenetre
    End Function

    Private Function Cellule(Colonne As ColumnHeader) As ListViewItem.ListViewSubItem
        Return _Fenetre.lvListeOled.Items(0).SubItems(Colonne.Index)
    End Function

    <Fact>
    Public Sub LeDemarrageLitLesReglagesEtOuvreLesLiens()
        Dim Fenetre = Ouvrir(New Parametres With {.TimerEnvoi = 300})
        Assert.Equal(300, Fenetre.MaGestionOled.TimerEnvoi)
        Assert.Equal("Paramètres", Fenetre.tsmiParametres.Text)
        Assert.Equal("0 OLED", Fenetre.tsslNbOLED.Text)

        Using Chronometrage As New Net.Sockets.UdpClient()
            Chronometrage.Send(Text.Encoding.ASCII.GetBytes(TRAME_TEMPS), TRAME_TEMPS.Length, "127.0.0.1", Fenetre.Parametres.PortChronometrage)
        End Using
        Assert.True(Attendre(Function() Fenetre.MaGestionOled.ListeOled.Count = 1))
        Appeler(Fenetre, "AfficherListeOLED")
        Assert.Equal("7", Cellule(Fenetre.colNumero).Text)
        Assert.Equal("1:23.456", Cellule(Fenetre.colTemps).Text)
        Assert.Equal("1 OLED", Fenetre.tsslNbOLED.Text)
        Dim EspionReseau As FormEspion = Champ(Fenetre, "_frmEspionReseau")
        Assert.EndsWith("$12;7;0;3;15;2;83456;1;4;1;1500;5;2L;3;0;0;0", EspionReseau.lvLog.Items(0).Text)

        Using DirectionCourse As New Net.Sockets.TcpClient("127.0.0.1", Fenetre.Parametres.PortDirectionCourse)
            Assert.True(Attendre(Function() Fenetre.tsslNombreConnecte.Text = "1 connecté(s)"))
            Appeler(Fenetre, "EnvoyerListeOled")
            Dim Lecteur As New IO.StreamReader(DirectionCourse.GetStream())
            Assert.Equal("$21|12;7;0;0;;True", Lecteur.ReadLine())
        End Using
    End Sub

    <Fact>
    Public Sub LesDrapeauxCochentLeurBoutonEtArreterVideLaListe()
        Dim Fenetre = OuvrirAvecUneVoiture()
        Recevoir(New TrameOled("", TrameOled.ADRESSE_BROADCAST, TrameOled.TypeTrame.DrapeauVert))
        Recevoir(New TrameOled("", TrameOled.ADRESSE_BROADCAST, TrameOled.TypeTrame.DrapeauBlanc))
        Assert.True(Fenetre.tsbDrapeauVert.Checked AndAlso Fenetre.tsbDrapeauBlanc.Checked)
        Assert.Equal(TrameOled.TypeTrame.DrapeauVert, Fenetre.MaGestionOled.Drapeau)
        Assert.Equal(1, Fenetre.lvListeOled.Items.Count)

        Recevoir(New TrameOled("", TrameOled.ADRESSE_BROADCAST, TrameOled.TypeTrame.ArreterEnvoiDrapeau))
        Assert.True(Fenetre.tsbArreterEnvoiDrapeau.Checked AndAlso Not Fenetre.tsbDrapeauVert.Checked)
        Assert.Equal(0, Fenetre.lvListeOled.Items.Count)
        Assert.Empty(Fenetre.MaGestionOled.ListeOled)
    End Sub

    <Fact>
    Public Sub UnePenaliteVaAuNumeroConnuEtResteRougeJusquALAcquittement()
        Dim Fenetre = OuvrirAvecUneVoiture()
        Assert.Equal(-1, Fenetre.MaGestionOled.ObtenirOled("99"))
        Dim Oled As Integer = Fenetre.MaGestionOled.ObtenirOled("7")
        Recevoir(New TrameOled("7", Oled, TrameOled.TypeTrame.StopAndGo))
        Assert.Equal("Stop And Go", Cellule(Fenetre.colPenalite).Text)
        Assert.Equal(Color.Red, Cellule(Fenetre.colPenalite).BackColor)

        Fenetre.MaGestionOled.ListeOled(0).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.StopAndGoACK
        Appeler(Fenetre, "AfficherListeOLED")
        Assert.Equal(Color.Green, Cellule(Fenetre.colPenalite).BackColor)
    End Sub

    <Fact>
    Public Sub UnMessageResteRougeJusquALAcquittement()
        Dim Fenetre = OuvrirAvecUneVoiture()
        Recevoir(New TrameOled("7", 12, TrameOled.TypeTrame.Message1) With {.Message = "PIT THIS LAP".PadRight(FormMain.NB_CARACTERE_MESSAGE, Chr(0))})
        Assert.Equal(Color.Red, Cellule(Fenetre.colMessage).BackColor)

        Fenetre.MaGestionOled.ListeOled(0).MaTrameOled.MessageACK = True
        Appeler(Fenetre, "AfficherListeOLED")
        Assert.Equal(Color.Green, Cellule(Fenetre.colMessage).BackColor)
    End Sub

    <Fact>
    Public Sub LesCoordonneesGpsSontConvertiesEnQuittantLesChamps()
        Dim Fenetre = Ouvrir()
        Fenetre.tstbLatitude.Text = "45°30'36""N"
        Fenetre.tstbLongitude.Text = "4,5"
        Appeler(Fenetre, "tstbLatitude_Validating", Fenetre.tstbLatitude, New ComponentModel.CancelEventArgs())
        Assert.Equal("45.510000", Fenetre.tstbLatitude.Text)
        Assert.Equal("4.500000", Fenetre.tstbLongitude.Text)
        Assert.Equal(4.5, Fenetre.Parametres.CoordonneeGps.Longitude)
    End Sub

    <Fact>
    Public Sub LesReglagesSontEcritsParOKEtLaissesParAnnuler()
        Dim Fenetre = Ouvrir()
        Using Dialogue As New FormParametres
            Dialogue.cbIndexModem.SelectedValue = 1
            Dialogue.chkActiverModem.Checked = True
            Dialogue.cbTypeModem.SelectedValue = 2
            Dialogue.rbAdresseIp.Checked = True
            Dialogue.ipAdresseIp.Value = Net.IPAddress.Parse("127.0.0.2")
            Dialogue.numPortDistant.Value = 4001
            Dialogue.numTimerEnvoi.Value = 300
            Dialogue.numPortChronometrage.Value = 12000
            Appeler(Dialogue, "btOK_Click", Dialogue.btOK, EventArgs.Empty)
        End Using
        Dim Modem = Fenetre.Parametres.Modems.Modem(1)
        Assert.True(Modem.Activer AndAlso Not Modem.UtiliserPortCom)
        Assert.Equal({2, 4001, 300, 12000}, {Modem.TypeModem, Modem.PortDistant, Fenetre.Parametres.TimerEnvoi, Fenetre.Parametres.PortChronometrage})
        Assert.Equal("127.0.0.2", Modem.AdresseIp)

        Using Dialogue As New FormParametres
            Dialogue.cbIndexModem.SelectedValue = 1
            Assert.Equal("127 . 000 . 000 . 002", Dialogue.ipAdresseIp.Text)
            Dialogue.numPortDistant.Value = 5000
            Dialogue.numTimerEnvoi.Value = 200
            Dialogue.cbIndexModem.SelectedValue = 2
        End Using
        Assert.Equal({4001, 300}, {Fenetre.Parametres.Modems.Modem(1).PortDistant, Fenetre.Parametres.TimerEnvoi})
    End Sub

    <Fact>
    Public Sub LeMessageGeneralEstDiffuseEtAffiche()
        Dim Fenetre = Ouvrir(New Parametres With {.TempsRestant = 600})
        Dim EnAttente = Function() CType(Champ(Fenetre.MaGestionOled, "_ListeOledEnvoi"), List(Of ItemOledEnvoi)).Last().MaTrameOled
        Fenetre.Parametres.ActiverMessageGeneral = True
        Appeler(Fenetre, "EnvoyerMessageGeneral")
        Assert.Equal("09 : 55", Fenetre.tsslMessageGeneralValeur.Text)

        Fenetre.Parametres.EnvoyerMessageGeneral = True
        Fenetre.Parametres.MessageGeneral = "BIENVENUE"
        Appeler(Fenetre, "EnvoyerMessageGeneral")
        Assert.Equal("BIENVENUE", Fenetre.tsslMessageGeneralValeur.Text)
        Assert.Equal(TrameOled.ADRESSE_BROADCAST, EnAttente().OLED)
        Assert.Equal("BIENVENUE" & New String(Chr(0), 4), EnAttente().Message)

        Using Dialogue As New FormMessageGeneral
            Assert.True(Dialogue.chkActiverMessage.Checked AndAlso Dialogue.rbMessageGeneral.Checked)
            Assert.Equal("BIENVENUE", Dialogue.txtMessage.Text)
        End Using
    End Sub

    <Fact>
    Public Sub LeTestDeModuleEnvoieUnTempsAChaqueTop()
        Dim Fenetre = Ouvrir()
        Using Dialogue As New FormTestModule(True)
            Dialogue.numOled.Value = 42
            Appeler(Dialogue, "btTester_Click", Dialogue.btTester, EventArgs.Empty)
            Assert.True(Dialogue.Timer1.Enabled)
            Appeler(Dialogue, "Timer1_Tick", Dialogue.Timer1, EventArgs.Empty)
            Appeler(Dialogue, "btTester_Click", Dialogue.btTester, EventArgs.Empty)
            Assert.False(Dialogue.Timer1.Enabled)
            Assert.Equal("Tester", Dialogue.btTester.Text)
        End Using
        Using Dialogue As New FormTestModule(False)
            Dialogue.numOled.Value = 7
            Appeler(Dialogue, "Timer1_Tick", Dialogue.Timer1, EventArgs.Empty)
        End Using
        Assert.Equal({42, 0}, Fenetre.MaGestionOled.ListeOled.Select(Function(Item) Item.MaTrameOled.OLED))
        Assert.Equal(7, Fenetre.MaGestionOled.ListeOled(1).MaTrameOled.AfficheurLed)
        Assert.True(Fenetre.AfficherOled)
    End Sub

    <Fact>
    Public Sub LesEspionsSeCachentEtGardentLeurPlace()
        Dim Fenetre = Ouvrir()
        Dim EspionRadio As FormEspion = Champ(Fenetre, "_frmEspionRadio")
        Fenetre.tsmiEspionRadio.Checked = True
        Assert.True(EspionRadio.Visible)
        Appeler(Fenetre, "ReceptionLogMessageRadio", "00012 (ACK)")
        Assert.Matches("^\d\d:\d\d:\d\d > Numéro 00012 \(ACK\)", EspionRadio.lvLog.Items(0).Text)

        EspionRadio.Location = New Point(123, 45)
        EspionRadio.Close()
        Assert.False(EspionRadio.Visible)
        Assert.False(Fenetre.tsmiEspionRadio.Checked)
        Fermer()
        Assert.Equal(New Point(123, 45), Parametres.Lire().LocationEspionRadio)
    End Sub

    <Fact>
    Public Sub LaListeVerrouilleeRevientAuDemarrageEtPerdLesNumerosSupprimes()
        Dim Fenetre = Ouvrir()
        Dim Fichier As String = IO.Path.Combine(OledMessenger.My.Application.Info.DirectoryPath, "Oled.bin")
        Try
            Assert.Empty(Champ(Fenetre, "_OledVerrouille"))
            Fenetre.GetType().GetField("_OledVerrouille", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(Fenetre, New Integer() {3, 5, 8})
            Appeler(Fenetre, "EcrireFichierOled")
            Fermer()

            Fenetre = Ouvrir()
            Using Dialogue As New FormVerrouillage(Champ(Fenetre, "_OledVerrouille"))
                Dialogue.Show()
                Assert.Equal(3, Dialogue.lvOledVerrouille.Items.Count)
                Dialogue.lvOledVerrouille.Items(1).Selected = True
                Appeler(Dialogue, "btSupprimer_Click", Dialogue.btSupprimer, EventArgs.Empty)
                Assert.Equal({3, 8}, Dialogue.OledVerrouille)
            End Using
        Finally
            IO.File.SetAttributes(Fichier, IO.FileAttributes.Normal)
            IO.File.Delete(Fichier)
        End Try
    End Sub

    <Fact>
    Public Sub LaFenetreNumeroAjouteEtSupprimeDesMessages()
        Using Dialogue As New FormNumero({"7"}, True)
            Dialogue.cbMessage.Text = "BOX BOX BOX NOW"
            Dialogue.rbRouge.Checked = True
            Appeler(Dialogue, "btAjouter_Click", Dialogue.btAjouter, EventArgs.Empty)
            Dialogue.cbMessage.Text = "PIT"
            Dialogue.rbVert.Checked = True
            Appeler(Dialogue, "btAjouter_Click", Dialogue.btAjouter, EventArgs.Empty)
            Dim Messages = Function() Dialogue.cbMessage.Items.Cast(Of MessageCouleur).Select(Function(m) m.Message & " " & m.Couleur.ToString())
            Assert.Equal({"BOX BOX BOX N Rouge", "PIT Vert"}, Messages())

            Dialogue.cbMessage.SelectedIndex = 0
            Appeler(Dialogue, "btSupprimer_Click", Dialogue.btSupprimer, EventArgs.Empty)
            Assert.Equal({"PIT Vert"}, Messages())
        End Using
    End Sub

    <Fact>
    Public Sub LEtatDesModemsSuitLeurLien()
        Dim Modem As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Modem.Start()
        Dim Reglages As New Parametres
        Reglages.Modems.Modem(0).Activer = True
        Reglages.Modems.Modem(0).UtiliserPortCom = False
        Reglages.Modems.Modem(0).PortDistant = CType(Modem.LocalEndpoint, Net.IPEndPoint).Port
        Dim Fenetre = Ouvrir(Reglages)
        Dim Bulle = Function() Convert.ToString(Champ(Fenetre, "_ModemsToolTip"))

        Assert.True(Attendre(Function() Modem.Pending()))
        Dim Lien = Modem.AcceptTcpClient()
        Assert.True(Attendre(Function() Bulle().TrimEnd() = "#1 ATIM 127.0.0.1:" & Reglages.Modems.Modem(0).PortDistant & " (OK)"))
        Lien.Close()
        Modem.Stop()
        Assert.True(Attendre(Function() Bulle().TrimEnd().EndsWith("(Erreur)")))
    End Sub

End Class
