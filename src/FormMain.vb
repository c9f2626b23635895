' Main window of a race-control station that relays timing data and race-control orders to
' numbered OLED modules over radio modems, and republishes the module list to TCP clients. Frames
' come from the timing connection, the TCP server, the toolbar buttons and the timer. All of them
' end up in ReceptionTrameOled, which queues them in MaGestionOled with a repeat count chosen by
' address and frame type. Events from the connections are posted to the UI thread with BeginInvoke
' before they touch controls or the shared queue. Timer1_Tick drives the periodic work: redrawing
' the list when AfficherOled is set, rebroadcasting the general message and pushing the module
' list to clients, each on its own tick counter.
Imports Syvivex.MyTrace
Imports Syvivex.MyNetwork
Imports Syvivex.MyFunctions
Imports System.ComponentModel
Imports System.IO

Public Class FormMain

#Region "Déclaration des variables"

  ' *** Déclaration des constantes ***
  Public Const NB_CARACTERE_MESSAGE As Integer = 13
  ''' <summary>
  ''' Subfolder of the data directory that receives one append-mode log file per start date, named
  ''' yyyy-MM-dd.txt.
  ''' </summary>
  Private Const REPERTOIRE_LOG As String = "LOG"
  ''' <summary>
  ''' File beside the executable that holds the locked module numbers as consecutive 32-bit
  ''' integers, read by LireFichierOled and written by EcrireFichierOled.
  ''' </summary>
  Private Const FICHIER_OLED_VERROUILLE As String = "Oled.bin"

  ''' <summary>
  ''' Tick count between general-message broadcasts. The counter must exceed this value, so with 5
  ''' the message goes out on every sixth tick.
  ''' </summary>
  Private Const DIFFUSION_MESSAGE_GENERAL_SECONDE As Integer = 5
  ''' <summary>
  ''' Same rule for pushing the module list to TCP clients. Code that needs an early push sets the
  ''' counter to this value, so the next tick takes it past the threshold.
  ''' </summary>
  Private Const DIFFUSION_LISTE_OLED_SECONDE As Integer = 5

  '  *** Déclaration des delegues ***
  Delegate Sub DelegateClassementRecu(ByVal TrameClassement As TrameOled)
  ''' <summary>
  ''' Signatures used with BeginInvoke to run handlers on the UI thread; each one matches the
  ''' parameters of the method it targets.
  ''' </summary>
  Delegate Sub DelegateConnexionClient()
  Delegate Sub DelegateAckOled(ByVal Texte As String)
  Delegate Sub DelegateConnexionModemChange()
  Delegate Sub DelegateLogMessage(ByVal Texte As String)

  '  *** Déclaration des variables ***
  Public Parametres As Parametres

  ''' <summary>
  ''' Holds the queue of module frames (ListeOled), guarded by VerrouListeOled, and the modem links.
  ''' Initialisation creates it before the dongle check and before the parameter-driven connections
  ''' use it.
  ''' </summary>
  Friend WithEvents MaGestionOled As GestionOled

  ''' <summary>
  ''' Multi-line modem summary built by MaGestionOled_ConnexionModemChange and shown on hover. It
  ''' stays empty until the first modem change event, and no tooltip appears while it is empty.
  ''' </summary>
  Private _ModemsToolTip As String

  ''' <summary>
  ''' Timing-data connection. It is closed and recreated each time the settings dialog is opened.
  ''' </summary>
  Private WithEvents MaConnexionChronometrage As ConnexionChronometrage

  ''' <summary>
  ''' TCP server for race-direction clients. It receives frames from them and sends them the
  ''' periodic module list, and it is recreated only when its listening port changes.
  ''' </summary>
  Private WithEvents MaConnexionDirectionCourse As ServeurOledTcp

  ''' <summary>
  ''' Two instances of the same spy form: one for network log text and one for radio log text. Their
  ''' visibility is kept in step with the matching menu checks.
  ''' </summary>
  Private WithEvents _frmEspionReseau As FormEspion
  Private WithEvents _frmEspionRadio As FormEspion

  ''' <summary>
  ''' Locked module numbers, loaded from FICHIER_OLED_VERROUILLE at start and replaced when the lock
  ''' dialog is accepted.
  ''' </summary>
  Private _OledVerrouille() As Integer

  ''' <summary>
  ''' Result of Protection.Verification. Zero is the only value treated as a connected dongle.
  ''' </summary>
  Private _CodeDongle As Integer

  ' *** Diffusion des données ***
  Private _CompteurDiffusionMessageGeneral As Integer
  ''' <summary>
  ''' Countdown length captured when the general message is set. The time left is this value minus
  ''' the time elapsed since _DateHeurePrecedente.
  ''' </summary>
  Private _TempsRestant As TimeSpan
  ''' <summary>
  ''' Start point of the countdown. It is reset together with _TempsRestant so that both always
  ''' refer to the same moment.
  ''' </summary>
  Private _DateHeurePrecedente As DateTime

  ''' <summary>
  ''' Ticks since the last module-list push to TCP clients, compared with
  ''' DIFFUSION_LISTE_OLED_SECONDE.
  ''' </summary>
  Private _CompteurDiffusionListeOled As Integer

#End Region

  '  *** Codage de la form ***

  ' *** Déclaration des variables ***
  Public AfficherOled As Boolean
  ''' <summary>
  ''' AfficherOled above is a dirty flag: code that changes the queue sets it, and the next tick
  ''' redraws the list once. EnvoiCoordonneesGPS and EnvoiVitesseGPS record that GPS requests have
  ''' been queued, so the flag and stop handling knows when to withdraw them with
  ''' SupprimerOledEnvoi.
  ''' </summary>
  Public EnvoiCoordonneesGPS As Boolean
  Public EnvoiVitesseGPS As Boolean

  ''' <summary>
  ''' Icons for the first column of the list. Index 0 is the not-acknowledged icon and index 1 the
  ''' acknowledged one, selected through ImageAckRecu in AfficherListeOLED.
  ''' </summary>
  Private _MonImageListe As ImageList

  ''' <summary>
  ''' Append-mode writer for the daily log. It is Nothing when the file could not be opened, and
  ''' LogMessageFichier then writes nothing. Buffered text reaches the disk when the buffer fills or
  ''' when FormMain_FormClosing closes the writer.
  ''' </summary>
  Private _swFichierLog As StreamWriter

  ''' <summary>
  ''' Colour table indexed by the Couleur* values of each frame in AfficherListeOLED, so those
  ''' values must lie between 0 and 5.
  ''' </summary>
  Private COULEUR_LISTVIEW() As Color = New Color() {Color.Black, Color.Blue, Color.Orange, Color.Magenta, Color.Red, Color.Green}

#Region "Form Main"

  ''' <summary>
  ''' Both unhandled-exception events are hooked so that failures on worker threads and in the
  ''' Windows Forms message loop reach the trace log.
  ''' </summary>
  Public Sub New()

    ' Cet appel est requis par le concepteur.
    InitializeComponent()

    ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
    AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Application_UnhandledException
    AddHandler Application.ThreadException, AddressOf Application_ThreadException

  End Sub

#Region "Exception"

  Private Sub Application_UnhandledException(sender As Object, e As UnhandledExceptionEventArgs)

    ' ExceptionObject is typed Object; the cast assumes it holds an Exception.
    LogException(DirectCast(e.ExceptionObject, Exception))

  End Sub

  Private Sub Application_ThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)

    LogException(e.Exception)

  End Sub

  ''' <summary>
  ''' Shared, so any code can send an exception to TraceApp through the main form.
  ''' </summary>
  Public Shared Sub LogException(ByVal e As Exception)

    TraceApp.Ecrire(e)

  End Sub

#End Region

  ''' <summary>
  ''' Initialisation must run first. AfficherTexteLangue titles the spy forms that Initialisation
  ''' creates, and VerificationDongle writes to MaGestionOled. The timer starts last, so no tick
  ''' sees partly built state.
  ''' </summary>
  Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    ' Initialisation des données ici
    Initialisation()

    ' Affichage de la langue ici
    AfficherTexteLangue()

    VerificationDongle()

    Timer1.Start()

  End Sub

  Private Sub VerificationDongle()

    ' Any non-zero code counts as a failure and is shown in the message box.
    _CodeDongle = Protection.Verification()

    If _CodeDongle <> 0 Then

      ' The result is passed to MaGestionOled as DongleConnecte; startup goes on in both cases.
      MaGestionOled.DongleConnecte = False
      ' The error code is placed in brackets after the first resource text, followed by the second
      ' text on a new line.
      MessageBox.Show(My.Resources.lang.MsgErreurDongle & " (" & _CodeDongle & ")" & vbCrLf & My.Resources.lang.MsgErreurDongle2, My.Resources.lang.Erreur, MessageBoxButtons.YesNo, MessageBoxIcon.Error)

    Else

      MaGestionOled.DongleConnecte = True

    End If

  End Sub

  ''' <summary>
  ''' The order of steps matters. The spy forms must exist before LireParametres sets their position
  ''' and visibility. Parametres must be loaded before the connections read their ports.
  ''' MaConnexionDirectionCourse must exist before AfficherAdresseIP calls ClientsConnectes.
  ''' </summary>
  Private Sub Initialisation()

    ToolStrip1.RenderMode = ToolStripRenderMode.Professional
    ToolStrip1.Renderer = New ToolStripRenderer

    _frmEspionRadio = New FormEspion
    _frmEspionReseau = New FormEspion

    ' The spy forms are shown fully transparent, so they are created and owned by this form
    ' without flashing at a default place. LireParametres then applies the saved visibility and
    ' opacity 1.
    _frmEspionRadio.Opacity = 0
    _frmEspionReseau.Opacity = 0

    _frmEspionRadio.Show(Me)
    _frmEspionReseau.Show(Me)

    MaGestionOled = New GestionOled

    AfficherOled = False

    LireParametres()

    _DateHeurePrecedente = Date.Now
    ' Parametres.TempsRestant is in seconds, as stored by tsmiMessageGeneral_Click.
    _TempsRestant = TimeSpan.FromSeconds(Parametres.TempsRestant)

    ' Starting one above the threshold makes the first tick reach 7, which exceeds 5, so the
    ' general message is broadcast at once.
    _CompteurDiffusionMessageGeneral = DIFFUSION_MESSAGE_GENERAL_SECONDE + 1
    ' The list counter starts at zero, so the first push to TCP clients happens on the sixth tick.
    _CompteurDiffusionListeOled = 0

    MaConnexionChronometrage = New ConnexionChronometrage(Parametres.PortChronometrage)
    MaConnexionDirectionCourse = New ServeurOledTcp(Parametres.PortDirectionCourse)

    MaGestionOled.OuvrirConnexion(Parametres.Modems)
    MaGestionOled.TimerEnvoi = Parametres.TimerEnvoi
    ' Fills _OledVerrouille, which is an empty array when the file is absent.
    LireFichierOled()

    _MonImageListe = New ImageList
    _MonImageListe.ColorDepth = ColorDepth.Depth32Bit
    _MonImageListe.ImageSize = New Size(16, 16)
    _MonImageListe.Images.Add(My.Resources.Nack16x16)
    _MonImageListe.Images.Add(My.Resources.Ack16x16)
    ' The list view takes its row icons from this image list, in the Nack/Ack order it was built
    ' in.
    lvListeOled.SmallImageList = _MonImageListe

    Try

      ' The log path is the data directory, then LOG, then the start date. A session running past
      ' midnight keeps writing into the start day's file.
      Dim RepertoireLog As String = IO.Path.Combine(Fichier.ObtenirRepertoireData(), REPERTOIRE_LOG)

      Directory.CreateDirectory(RepertoireLog)

      ' True opens the file in append mode, so several starts on the same day add to one file.
      _swFichierLog = New StreamWriter(RepertoireLog & "\" & Date.Now.ToString("yyyy-MM-dd") & ".txt", True)

    Catch ex As Exception

      ' Without a log writer the application keeps running; LogMessageFichier and
      ' FormMain_FormClosing both check for Nothing.
      _swFichierLog = Nothing

      LogException(ex)

    End Try

    AfficherAdresseIP()

    EnvoiVitesseGPS = False

  End Sub

  ''' <summary>
  ''' Lists only the IPv4 addresses of this host, joined by "|", for example "IP : a.b.c.d|e.f.g.h"
  ''' for two interfaces. TrimEnd drops the separator after the last address, and with no IPv4
  ''' address the label shows only the prefix.
  ''' </summary>
  Private Sub AfficherAdresseIP()

    Dim ListeIP() As Net.IPAddress
    Dim IP As String

    ListeIP = Net.Dns.GetHostAddresses(Net.Dns.GetHostName)
    IP = "IP : "

    For i As Integer = 0 To ListeIP.Length - 1
      If ListeIP(i).AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then
        IP &= ListeIP(i).ToString & "|"
      End If
    Next

    tsslAdresseIP.Text = IP.TrimEnd("|"c)

    ' Also refreshes the connected-client count, which needs MaConnexionDirectionCourse to be set.
    ClientsConnectes()

  End Sub

  Private Sub AfficherTexteLangue()

    ' The title shows the version with three parts: major, minor and build.
    Text = My.Application.Info.AssemblyName & " - " & My.Application.Info.CompanyName & " (" & My.Application.Info.Version.ToString(3) & ")"

    ' MenuStrip
    tsmiAffichage.Text = My.Resources.lang.Affichage
    tsmiEspionRadio.Text = My.Resources.lang.EspionRadio
    tsmiEspionReseau.Text = My.Resources.lang.EspionReseau
    tsmiOutils.Text = My.Resources.lang.Outils
    tsmiParametres.Text = My.Resources.lang.Parametres
    tsmiMessageGeneral.Text = My.Resources.lang.MessageGeneral
    tsmiTesterOLED.Text = My.Resources.lang.TesterOLED
    tsmiTesterAfficheurLed.Text = My.Resources.lang.TesterAfficheurLed

    ' ToolStrip
    tsbDrapeauVert.Text = My.Resources.lang.DrapeauVert
    tsbSecteurJaune.Text = My.Resources.lang.SecteurJaune
    tsbDrapeauJaune.Text = My.Resources.lang.DrapeauJaune
    tsbSafetyCar.Text = My.Resources.lang.SafetyCar
    tsbDrapeauRouge.Text = My.Resources.lang.DrapeauRouge
    tsbArreterEnvoiDrapeau.Text = My.Resources.lang.ArreterEnvoi
    tsbDrapeauRougeJaune.Text = My.Resources.lang.ChangementConditionPiste
    tsbDrapeauBlanc.Text = My.Resources.lang.VehiculeLentPiste
    tsbArreterEnvoiDrapeauInfo.Text = My.Resources.lang.ArreterEnvoi

    tsbStopAndGo.Text = My.Resources.lang.StopAndGo
    tsbDriveThrough.Text = My.Resources.lang.DriveThrough
    tsbDrapeauNoirBlanc.Text = My.Resources.lang.AvertissementAvantDrapeauNoir
    tsbDrapeauNoir.Text = My.Resources.lang.DrapeauNoir
    tsbDrapeauNoirOrange.Text = My.Resources.lang.ProblemeMecanique
    tsbAnnulerPenalite.Text = My.Resources.lang.Annuler

    tsbVitessesGps.Text = My.Resources.lang.VitessesGps
    tsbCoordonneesGps.Text = My.Resources.lang.CoordonneesGps
    tslLatitude.Text = My.Resources.lang.Latitude & " :"
    tslLongitude.Text = My.Resources.lang.Longitude & " :"
    tsbSupprimerVitessesGps.Text = My.Resources.lang.SupprimerVitessesGps
    tsbSupprimerCoordonneesGps.Text = My.Resources.lang.SupprimerCoordonneesGps

    tsbEnregistrer.Text = My.Resources.lang.Enregistrer

    tsbMessage.Text = My.Resources.lang.Message
    tsbAnnulerMessage.Text = My.Resources.lang.Annuler

    ' ListeOled
    colNumero.Text = My.Resources.lang.Numero
    colOled.Text = My.Resources.lang.OLED
    colAfficheurLed.Text = My.Resources.lang.AfficheurLed
    colAck.Text = My.Resources.lang.Ack
    colPosition.Text = My.Resources.lang.Position
    colTours.Text = My.Resources.lang.Tour
    colTemps.Text = My.Resources.lang.Temps
    colEcartPrec.Text = My.Resources.lang.EcartPrecedent
    colEcartSuiv.Text = My.Resources.lang.EcartSuivant
    colPenalite.Text = My.Resources.lang.Penalite
    colMessage.Text = My.Resources.lang.Message
    colHeure.Text = My.Resources.lang.Heure
    colCoordonneesGPS.Text = My.Resources.lang.CoordonneesGps
    colVitesseGPS.Text = My.Resources.lang.VitessesGps

    '  Espion
    _frmEspionReseau.Text = My.Resources.lang.EspionReseau
    _frmEspionRadio.Text = My.Resources.lang.EspionRadio

    ' StatuStrip
    tsslModems.Text = My.Resources.lang.Modems
    ' Initial clock text; Timer1_Tick updates it on each tick.
    tsslHeurePC.Text = Date.Now.ToLongTimeString
    tsslNbOLED.Text = lvListeOled.Items.Count & " " & My.Resources.lang.OLED
    tsslMessageGeneral.Text = My.Resources.lang.MessageGeneral & " :"

    ' Enregistrer Info
    SaveFileDialog1.Filter = My.Resources.lang.FichierTexte & " (*.txt)|*.txt"

  End Sub

  Private Sub LireParametres()

    ' The settings returned by Parametres.Lire replace the current object, and every later read of
    ' Parametres goes through this instance.
    Parametres = Parametres.Lire

    ' Coordinates are shown with six decimals in invariant culture, so the decimal separator is a
    ' dot whatever the Windows locale.
    tstbLatitude.Text = Parametres.CoordonneeGps.Latitude.ToString("0.000000", Globalization.CultureInfo.InvariantCulture)
    tstbLongitude.Text = Parametres.CoordonneeGps.Longitude.ToString("0.000000", Globalization.CultureInfo.InvariantCulture)

    tsmiEspionRadio.Checked = Parametres.EspionRadio
    tsmiEspionReseau.Checked = Parametres.EspionReseau

    ' Visibility follows the menu checks. Setting Checked above can also fire the CheckedChanged
    ' handler, which applies the same values.
    _frmEspionRadio.Visible = tsmiEspionRadio.Checked
    _frmEspionReseau.Visible = tsmiEspionReseau.Checked

    ' Opacity returns to 1 once visibility is decided, ending the transparent start set in
    ' Initialisation.
    _frmEspionRadio.Opacity = 1
    _frmEspionReseau.Opacity = 1

    _frmEspionRadio.Location = Parametres.LocationEspionRadio
    _frmEspionRadio.Size = Parametres.TailleEspionRadio

    _frmEspionReseau.Location = Parametres.LocationEspionResau
    _frmEspionReseau.Size = Parametres.TailleEspionReseau

    ' The general message is disabled at every start. A message saved in an earlier session is not
    ' broadcast until the user turns it on again in the dialog.
    Parametres.ActiverMessageGeneral = False
    tsslMessageGeneralValeur.Text = ""

  End Sub

  ''' <summary>
  ''' Copies the spy window state into Parametres and then saves the whole object. The file
  ''' therefore also gets other changes made to Parametres, such as the GPS coordinates from
  ''' tstbLatitude_Validating.
  ''' </summary>
  Private Sub EcrireParametres()

    Parametres.EspionRadio = tsmiEspionRadio.Checked
    Parametres.EspionReseau = tsmiEspionReseau.Checked

    Parametres.LocationEspionRadio = _frmEspionRadio.Location
    Parametres.LocationEspionResau = _frmEspionReseau.Location

    Parametres.TailleEspionRadio = _frmEspionRadio.Size
    Parametres.TailleEspionReseau = _frmEspionReseau.Size

    Parametres.Ecrire(Parametres)

  End Sub

  ''' <summary>
  ''' Settings are saved first; then the three connections and the log writer are closed, each only
  ''' if it was created.
  ''' </summary>
  Private Sub FormMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    EcrireParametres()

    If MaConnexionChronometrage IsNot Nothing Then
      MaConnexionChronometrage.FermerConnexion()
    End If

    If MaConnexionDirectionCourse IsNot Nothing Then
      MaConnexionDirectionCourse.FermerConnexion()
    End If

    If MaGestionOled IsNot Nothing Then
      MaGestionOled.FermerConnexion()
    End If

    If _swFichierLog IsNot Nothing Then
      _swFichierLog.Close()
    End If

  End Sub

  ''' <summary>
  ''' The timing and radio connections are closed before the dialog and reopened after it whether or
  ''' not the user pressed OK. Changed ports or modems therefore take effect at once.
  ''' </summary>
  Private Sub tsmiParametres_Click(sender As Object, e As EventArgs) Handles tsmiParametres.Click

    Dim MonFormParametres As FormParametres

    If MaConnexionChronometrage IsNot Nothing Then
      MaConnexionChronometrage.FermerConnexion()
    End If

    If MaGestionOled IsNot Nothing Then
      MaGestionOled.FermerConnexion()
    End If

    MonFormParametres = New FormParametres

    If MonFormParametres.ShowDialog = DialogResult.OK Then
      ' Only an OK result writes the settings. On cancel the connections are still rebuilt from
      ' the current Parametres.
      Parametres.Ecrire(Parametres)
    End If

    MaConnexionChronometrage = New ConnexionChronometrage(Parametres.PortChronometrage)

    MaGestionOled.OuvrirConnexion(Parametres.Modems)

    ' The TCP server is rebuilt only when its port differs, so a change to other settings does not
    ' drop connected clients.
    If MaConnexionDirectionCourse Is Nothing OrElse MaConnexionDirectionCourse.PortEcoute <> Parametres.PortDirectionCourse Then
      If MaConnexionDirectionCourse IsNot Nothing Then
        MaConnexionDirectionCourse.FermerConnexion()
      End If
      MaConnexionDirectionCourse = New ServeurOledTcp(Parametres.PortDirectionCourse)
      ' Setting the counter above the threshold makes the next tick push the module list to
      ' clients of the new server.
      _CompteurDiffusionListeOled = DIFFUSION_LISTE_OLED_SECONDE + 1
    End If

    MaGestionOled.TimerEnvoi = Parametres.TimerEnvoi

    AfficherAdresseIP()

    MonFormParametres.Close()
    MonFormParametres.Dispose()

  End Sub

  ''' <summary>
  ''' One handler serves both test menus. The sender selects OLED mode (True) or LED display mode
  ''' (False) for FormTestModule.
  ''' </summary>
  Private Sub tsmiTesterModule_Click(sender As Object, e As EventArgs) Handles tsmiTesterOLED.Click, tsmiTesterAfficheurLed.Click

    Dim MonFormTest As FormTestModule
    Dim TestModuleOLED As Boolean

    If sender Is tsmiTesterOLED Then
      TestModuleOLED = True
    Else
      TestModuleOLED = False
    End If

    MonFormTest = New FormTestModule(TestModuleOLED)
    MonFormTest.ShowDialog()
    MonFormTest.Close()
    MonFormTest.Dispose()

  End Sub

#End Region

#Region "Espion"

  ''' <summary>
  ''' One handler serves both menu items. Both spy windows are resynced because either item may have
  ''' changed.
  ''' </summary>
  Private Sub tsmiEspionReseau_CheckedChanged(sender As Object, e As EventArgs) Handles tsmiEspionReseau.CheckedChanged, tsmiEspionRadio.CheckedChanged

    _frmEspionReseau.Visible = tsmiEspionReseau.Checked
    _frmEspionRadio.Visible = tsmiEspionRadio.Checked

  End Sub

  ''' <summary>
  ''' When either spy window is closing, both menu checks are refreshed from the windows'
  ''' visibility.
  ''' </summary>
  Private Sub _frmEspionReseau_FormClosing(sender As Object, e As FormClosingEventArgs) Handles _frmEspionReseau.FormClosing, _frmEspionRadio.FormClosing

    tsmiEspionReseau.Checked = _frmEspionReseau.Visible
    tsmiEspionRadio.Checked = _frmEspionRadio.Visible

  End Sub

#End Region

#Region "Message Général"

  ''' <summary>
  ''' The dialog is read only on OK. It gives the enable flag, the choice between text and
  ''' countdown, the text, and the countdown in seconds taken from the time-of-day part of the
  ''' picker; for example, 00:45:00 gives 2700.
  ''' </summary>
  Private Sub tsmiMessageGeneral_Click(sender As Object, e As EventArgs) Handles tsmiMessageGeneral.Click

    Dim ActiverMessageGeneralPrecedent As Boolean
    Dim MonFormMessageGeneral As FormMessageGeneral

    ActiverMessageGeneralPrecedent = Parametres.ActiverMessageGeneral

    MonFormMessageGeneral = New FormMessageGeneral

    If MonFormMessageGeneral.ShowDialog = DialogResult.OK Then

      Parametres.ActiverMessageGeneral = MonFormMessageGeneral.chkActiverMessage.Checked

      Parametres.EnvoyerMessageGeneral = MonFormMessageGeneral.rbMessageGeneral.Checked
      Parametres.MessageGeneral = MonFormMessageGeneral.txtMessage.Text
      Parametres.TempsRestant = CType(MonFormMessageGeneral.dtTempsRestant.Value.TimeOfDay.TotalSeconds, Long)
      ' Longer texts are cut to the 13 characters a module message can hold.
      If Parametres.MessageGeneral.Length > NB_CARACTERE_MESSAGE Then
        Parametres.MessageGeneral = Parametres.MessageGeneral.Substring(0, NB_CARACTERE_MESSAGE)
      End If

      EcrireParametres()

      ' The countdown restarts from now with the new length; both fields must change together.
      _DateHeurePrecedente = Date.Now
      _TempsRestant = TimeSpan.FromSeconds(Parametres.TempsRestant)

      ' Forces a broadcast with the new settings on the next tick.
      _CompteurDiffusionMessageGeneral = DIFFUSION_MESSAGE_GENERAL_SECONDE + 1

      ' Switching the message off sends one clearing frame of 13 null characters to all modules,
      ' queued with three times the normal repeat count. Turning off a message that was already
      ' off sends nothing.
      If Parametres.ActiverMessageGeneral = False Then
        If ActiverMessageGeneralPrecedent Then
          Dim TrameMessage As New TrameOled("", TrameOled.ADRESSE_BROADCAST, TrameOled.TypeTrame.Message1)
          TrameMessage.Message = "".PadRight(NB_CARACTERE_MESSAGE, ControlChars.NullChar)
          MaGestionOled.AjouterOled(TrameMessage, Parametres.NbTransmission * 3)
        End If
      End If

    End If

    MonFormMessageGeneral.Close()
    MonFormMessageGeneral.Dispose()

  End Sub

#End Region

#Region "Drapeau"

  ''' <summary>
  ''' Shared by all broadcast flag buttons. The first chain only builds the confirmation label, and
  ''' both stop buttons use the ArreterEnvoi label.
  ''' </summary>
  Private Sub tsbDrapeauVert_Click(sender As Object, e As EventArgs) Handles tsbDrapeauVert.Click, tsbDrapeauRouge.Click, tsbSecteurJaune.Click, tsbDrapeauJaune.Click, tsbSafetyCar.Click, tsbDrapeauRougeJaune.Click, tsbDrapeauBlanc.Click, tsbArreterEnvoiDrapeau.Click, tsbArreterEnvoiDrapeauInfo.Click

    Dim TypeDrapeau As String

    If sender Is tsbDrapeauVert Then
      TypeDrapeau = My.Resources.lang.DrapeauVert
    ElseIf sender Is tsbDrapeauJaune Then
      TypeDrapeau = My.Resources.lang.DrapeauJaune
    ElseIf sender Is tsbSafetyCar Then
      TypeDrapeau = My.Resources.lang.SafetyCar
    ElseIf sender Is tsbDrapeauRouge Then
      TypeDrapeau = My.Resources.lang.DrapeauRouge
    ElseIf sender Is tsbSecteurJaune Then
      TypeDrapeau = My.Resources.lang.SecteurJaune
    ElseIf sender Is tsbDrapeauRougeJaune Then
      TypeDrapeau = My.Resources.lang.ChangementConditionPiste
    ElseIf sender Is tsbDrapeauBlanc Then
      TypeDrapeau = My.Resources.lang.DrapeauBlanc
    Else
      TypeDrapeau = My.Resources.lang.ArreterEnvoi
    End If

    ' Nothing is sent unless the user answers Yes.
    If MessageBox.Show(My.Resources.lang.MsgConfirmation & " :" & vbCrLf & vbCrLf & My.Resources.lang.Envoyer & " : " & TypeDrapeau, My.Resources.lang.MsgConfirmation, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then

      ' The frame is addressed to ADRESSE_BROADCAST, which sends it into the flag branch of
      ' ReceptionTrameOled with its repeat count.
      Dim MaTrameOled As New TrameOled
      MaTrameOled.OLED = TrameOled.ADRESSE_BROADCAST
      If sender Is tsbDrapeauVert Then
        MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.DrapeauVert
      ElseIf sender Is tsbDrapeauJaune Then
        MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.DrapeauJaune
      ElseIf sender Is tsbSafetyCar Then
        MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.SafetyCar
      ElseIf sender Is tsbDrapeauRouge Then
        MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.DrapeauRouge
      ElseIf sender Is tsbSecteurJaune Then
        MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.SecteurJaune
      ElseIf sender Is tsbDrapeauRougeJaune Then
        MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.DrapeauRougeJaune
      ElseIf sender Is tsbDrapeauBlanc Then
        MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.DrapeauBlanc
      ElseIf sender Is tsbArreterEnvoiDrapeau Then
        MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.ArreterEnvoiDrapeau
      ElseIf sender Is tsbArreterEnvoiDrapeauInfo Then
        MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.ArreterEnvoiDrapeauInfo
      End If

      ReceptionTrameOled(MaTrameOled)

    End If

  End Sub

  ''' <summary>
  ''' Keeps two independent groups of toggle buttons with one checked button each. The track flags
  ''' are green, sector yellow, yellow, safety car, red and stop; the information flags are
  ''' red-yellow, white and stop info. Other frame types leave both groups as they are.
  ''' </summary>
  Private Sub AfficherDrapeau(ByVal MaTrameOled As TrameOled)

    Select Case MaTrameOled.MonTypeTrame

      Case TrameOled.TypeTrame.DrapeauVert
        tsbDrapeauVert.Checked = True
        tsbSecteurJaune.Checked = False
        tsbDrapeauJaune.Checked = False
        tsbSafetyCar.Checked = False
        tsbDrapeauRouge.Checked = False
        tsbArreterEnvoiDrapeau.Checked = False

      Case TrameOled.TypeTrame.DrapeauJaune
        tsbDrapeauVert.Checked = False
        tsbSecteurJaune.Checked = False
        tsbDrapeauJaune.Checked = True
        tsbSafetyCar.Checked = False
        tsbDrapeauRouge.Checked = False
        tsbArreterEnvoiDrapeau.Checked = False

      Case TrameOled.TypeTrame.SafetyCar
        tsbDrapeauVert.Checked = False
        tsbSecteurJaune.Checked = False
        tsbDrapeauJaune.Checked = False
        tsbSafetyCar.Checked = True
        tsbDrapeauRouge.Checked = False
        tsbArreterEnvoiDrapeau.Checked = False

      Case TrameOled.TypeTrame.DrapeauRouge
        tsbDrapeauVert.Checked = False
        tsbSecteurJaune.Checked = False
        tsbDrapeauJaune.Checked = False
        tsbSafetyCar.Checked = False
        tsbDrapeauRouge.Checked = True
        tsbArreterEnvoiDrapeau.Checked = False

      Case TrameOled.TypeTrame.SecteurJaune
        tsbDrapeauVert.Checked = False
        tsbSecteurJaune.Checked = True
        tsbDrapeauJaune.Checked = False
        tsbSafetyCar.Checked = False
        tsbDrapeauRouge.Checked = False
        tsbArreterEnvoiDrapeau.Checked = False

      Case TrameOled.TypeTrame.ArreterEnvoiDrapeau
        tsbDrapeauVert.Checked = False
        tsbSecteurJaune.Checked = False
        tsbDrapeauJaune.Checked = False
        tsbSafetyCar.Checked = False
        tsbDrapeauRouge.Checked = False
        tsbArreterEnvoiDrapeau.Checked = True
        ' Stopping the flags also empties MaGestionOled and the visible list, and writes a dashed
        ' separator block to the log file to mark the break.
        MaGestionOled.RemiseZero()
        lvListeOled.Items.Clear
        tsslNbOLED.Text = lvListeOled.Items.Count & " OLED"
        LogMessageFichier("--------------------" & vbCrLf & My.Resources.lang.ArreterEnvoi & vbCrLf & "--------------------" & vbCrLf)

      Case TrameOled.TypeTrame.DrapeauRougeJaune
        tsbDrapeauRougeJaune.Checked = True
        tsbDrapeauBlanc.Checked = False
        tsbArreterEnvoiDrapeauInfo.Checked = False

      Case TrameOled.TypeTrame.DrapeauBlanc
        tsbDrapeauRougeJaune.Checked = False
        tsbDrapeauBlanc.Checked = True
        tsbArreterEnvoiDrapeauInfo.Checked = False

      Case TrameOled.TypeTrame.ArreterEnvoiDrapeauInfo
        tsbDrapeauRougeJaune.Checked = False
        tsbDrapeauBlanc.Checked = False
        tsbArreterEnvoiDrapeauInfo.Checked = True

    End Select

  End Sub

#End Region

#Region "Penalitité + gps"
  ''' <summary>
  ''' Shared by the penalty and GPS buttons. Penalties ask for a car number, while GPS actions skip
  ''' the prompt and use the "all" label. An empty number, including a cancelled InputBox, or a No
  ''' answer ends the handler.
  ''' </summary>
  Private Sub tsbStopGo_Click(sender As Object, e As EventArgs) Handles tsbStopAndGo.Click, tsbDriveThrough.Click, tsbAnnulerPenalite.Click, tsbDrapeauNoir.Click, tsbDrapeauNoirBlanc.Click, tsbDrapeauNoirOrange.Click, tsbCoordonneesGps.Click, tsbVitessesGps.Click, tsbSupprimerCoordonneesGps.Click, tsbSupprimerVitessesGps.Click

    Dim NumeroCourse As String
    Dim TypePenalite As String
    Dim NumeroOled As Integer

    If sender Is tsbStopAndGo Then
      TypePenalite = My.Resources.lang.StopAndGo
    ElseIf sender Is tsbDriveThrough Then
      TypePenalite = My.Resources.lang.DriveThrough
    ElseIf sender Is tsbDrapeauNoir Then
      TypePenalite = My.Resources.lang.DrapeauNoir
    ElseIf sender Is tsbDrapeauNoirBlanc Then
      TypePenalite = My.Resources.lang.AvertissementAvantDrapeauNoir
    ElseIf sender Is tsbDrapeauNoirOrange Then
      TypePenalite = My.Resources.lang.ProblemeMecanique
    ElseIf sender Is tsbCoordonneesGps Then
      TypePenalite = My.Resources.lang.CoordonneesGps & " (" & tstbLatitude.Text & "|" & tstbLongitude.Text & ")"
    ElseIf sender Is tsbVitessesGps Then
      TypePenalite = My.Resources.lang.VitessesGps
    ElseIf sender Is tsbSupprimerCoordonneesGps Then
      TypePenalite = My.Resources.lang.SupprimerCoordonneesGps
    ElseIf sender Is tsbSupprimerVitessesGps Then
      TypePenalite = My.Resources.lang.SupprimerVitessesGps
    Else
      TypePenalite = My.Resources.lang.Annuler
    End If

    If sender Is tsbVitessesGps OrElse sender Is tsbCoordonneesGps OrElse sender Is tsbSupprimerVitessesGps OrElse sender Is tsbSupprimerCoordonneesGps Then
      NumeroCourse = My.Resources.lang.Tous
    Else
      NumeroCourse = InputBox(My.Resources.lang.MsgNumeroCourse, TypePenalite)
    End If

    If NumeroCourse <> "" Then

      If MessageBox.Show(My.Resources.lang.MsgConfirmation & " :" & vbCrLf & vbCrLf & My.Resources.lang.Envoyer & " : " & TypePenalite & " -> " & NumeroCourse, My.Resources.lang.MsgConfirmation, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then

        ' ObtenirOled maps the entered number to a module address. -1 means no match, and a
        ' penalty for one car is then not sent.
        NumeroOled = MaGestionOled.ObtenirOled(NumeroCourse)

        If sender Is tsbStopAndGo Then
          If NumeroOled <> -1 Then ReceptionTrameOled(New TrameOled(NumeroCourse, NumeroOled, TrameOled.TypeTrame.StopAndGo))
        ElseIf sender Is tsbDriveThrough Then
          If NumeroOled <> -1 Then ReceptionTrameOled(New TrameOled(NumeroCourse, NumeroOled, TrameOled.TypeTrame.DriveThrough))
        ElseIf sender Is tsbDrapeauNoir Then
          If NumeroOled <> -1 Then ReceptionTrameOled(New TrameOled(NumeroCourse, NumeroOled, TrameOled.TypeTrame.DrapeauNoir))
        ElseIf sender Is tsbDrapeauNoirBlanc Then
          If NumeroOled <> -1 Then ReceptionTrameOled(New TrameOled(NumeroCourse, NumeroOled, TrameOled.TypeTrame.DrapeauNoirBlanc))
        ElseIf sender Is tsbDrapeauNoirOrange Then
          If NumeroOled <> -1 Then ReceptionTrameOled(New TrameOled(NumeroCourse, NumeroOled, TrameOled.TypeTrame.DrapeauNoirOrange))
        ElseIf sender Is tsbCoordonneesGps Then
          ' When the number matches one module, only that module is asked. Otherwise each module
          ' returned by ObtenirOledCoordonneesGPS(False) gets a request carrying the configured
          ' reference coordinate.
          If NumeroOled <> -1 Then
            ReceptionTrameOled(New TrameOled(NumeroCourse, NumeroOled, TrameOled.TypeTrame.CoordonneesGps))
          Else
            Dim ListeNumeroOled = MaGestionOled.ObtenirOledCoordonneesGPS(False)
            For i As Integer = 0 To ListeNumeroOled.Length - 1
              ReceptionTrameOled(New TrameOled("", ListeNumeroOled(i), TrameOled.TypeTrame.CoordonneesGps, Parametres.CoordonneeGps))
            Next
          End If
          ' Records that requests are pending, so a later track flag or stop can withdraw them.
          EnvoiCoordonneesGPS = True
        ElseIf sender Is tsbVitessesGps Then
          If NumeroOled <> -1 Then
            ReceptionTrameOled(New TrameOled(NumeroCourse, NumeroOled, TrameOled.TypeTrame.VitesseGps))
          Else
            Dim ListeNumeroOled = MaGestionOled.ObtenirOledVitesseGPS(False)
            For i As Integer = 0 To ListeNumeroOled.Length - 1
              ReceptionTrameOled(New TrameOled("", ListeNumeroOled(i), TrameOled.TypeTrame.VitesseGps))
            Next
          End If
          EnvoiVitesseGPS = True
        ElseIf sender Is tsbSupprimerCoordonneesGps Then
          ' Removes queued coordinate requests and marks the list for a redraw on the next tick.
          MaGestionOled.SupprimerOledEnvoi(TrameOled.TypeTrame.CoordonneesGps, True)
          EnvoiCoordonneesGPS = False
          AfficherOled = True
        ElseIf sender Is tsbSupprimerVitessesGps Then
          MaGestionOled.SupprimerOledEnvoi(TrameOled.TypeTrame.VitesseGps, True)
          EnvoiVitesseGPS = False
          AfficherOled = True
        Else
          If NumeroOled <> -1 Then ReceptionTrameOled(New TrameOled(NumeroCourse, NumeroOled, TrameOled.TypeTrame.AnnulerPenalite))
        End If

      End If

    End If

  End Sub

  ''' <summary>
  ''' Asks for the car number first; if it matches no module, nothing more is asked. The cancel
  ''' button sends an empty message instead of text.
  ''' </summary>
  Private Sub tsbMessage_Click(sender As Object, e As EventArgs) Handles tsbMessage.Click, tsbAnnulerMessage.Click

    Dim NumeroCourse As String
    Dim NumeroOled As Integer
    Dim Message As String

    NumeroCourse = InputBox(My.Resources.lang.MsgNumeroCourse, My.Resources.lang.Message)
    NumeroOled = MaGestionOled.ObtenirOled(NumeroCourse)

    If NumeroOled <> -1 Then

      If sender Is tsbMessage Then
        Message = InputBox(My.Resources.lang.MsgMessageCourse, My.Resources.lang.Message)
        ' Text longer than 13 characters is cut. Both paths then pad to exactly 13 null-filled
        ' characters, so a cancel sends 13 nulls and clears the module's message.
        If Message.Length > NB_CARACTERE_MESSAGE Then
          Message = Message.Substring(0, NB_CARACTERE_MESSAGE)
        End If
      Else
        Message = My.Resources.lang.Annuler
      End If

      If MessageBox.Show(My.Resources.lang.MsgConfirmation & " :" & vbCrLf & vbCrLf & My.Resources.lang.Envoyer & " : " & Message & " -> " & NumeroCourse, My.Resources.lang.MsgConfirmation, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
        Dim TrameMessage As New TrameOled(NumeroCourse, NumeroOled, TrameOled.TypeTrame.Message1)
        If sender Is tsbMessage Then
          TrameMessage.Message = Message.PadRight(NB_CARACTERE_MESSAGE, ControlChars.NullChar)
        Else
          TrameMessage.Message = "".PadRight(NB_CARACTERE_MESSAGE, ControlChars.NullChar)
        End If
        ReceptionTrameOled(TrameMessage)
      End If

    End If

  End Sub

  ''' <summary>
  ''' Runs when either field loses focus, and converts only once both are filled. The fields are
  ''' then rewritten in the six-decimal form kept in Parametres, which is saved at the next
  ''' EcrireParametres.
  ''' </summary>
  Private Sub tstbLatitude_Validating(sender As Object, e As CancelEventArgs) Handles tstbLatitude.Validating, tstbLongitude.Validating

    If tstbLatitude.Text <> "" AndAlso tstbLongitude.Text <> "" Then

      Parametres.CoordonneeGps = GPS.ConvertirEnDegresDecimal(tstbLatitude.Text, tstbLongitude.Text)
      tstbLatitude.Text = Parametres.CoordonneeGps.Latitude.ToString("0.000000", Globalization.CultureInfo.InvariantCulture)
      tstbLongitude.Text = Parametres.CoordonneeGps.Longitude.ToString("0.000000", Globalization.CultureInfo.InvariantCulture)

    End If


  End Sub

#End Region

#Region "Délégue"

  ''' <summary>
  ''' Posts the frame to the UI thread with BeginInvoke, so ReceptionTrameOled and the controls it
  ''' changes run there and this handler returns without waiting. An error while posting is logged
  ''' rather than passed back to the connection.
  ''' </summary>
  Private Sub DelegateReceptionTrameOled(ByVal TrameOledRecu As TrameOled) Handles MaConnexionChronometrage.TrameOledRecu

    Try

      If MaConnexionChronometrage IsNot Nothing Then
        BeginInvoke(New DelegateClassementRecu(AddressOf ReceptionTrameOled), TrameOledRecu)
      End If

    Catch ex As Exception

      LogException(ex)

    End Try

  End Sub

  ''' <summary>
  ''' Same marshalling for log text from the timing connection, which ends up in the network spy.
  ''' </summary>
  Private Sub DelegateReceptionLogMessageReseau(ByVal Texte As String) Handles MaConnexionChronometrage.LogMessage

    Try

      If MaConnexionChronometrage IsNot Nothing Then
        BeginInvoke(New DelegateLogMessage(AddressOf ReceptionLogMessageReseau), Texte)
      End If

    Catch ex As Exception

      LogException(ex)

    End Try

  End Sub

  ''' <summary>
  ''' Acknowledgement text from MaGestionOled is marshalled to ReceptionAckOled on the UI thread.
  ''' </summary>
  Private Sub DelegateReceptionAckOled(ByVal Texte As String) Handles MaGestionOled.AckOledRecu

    Try

      If MaGestionOled IsNot Nothing Then
        BeginInvoke(New DelegateAckOled(AddressOf ReceptionAckOled), Texte)
      End If

    Catch ex As Exception

      LogException(ex)

    End Try

  End Sub

  ''' <summary>
  ''' Called off the UI thread, it reposts itself with BeginInvoke and returns, so the body below
  ''' always runs on the UI thread.
  ''' </summary>
  Private Sub MaGestionOled_ConnexionModemChange() Handles MaGestionOled.ConnexionModemChange

    Try

      If MaGestionOled Is Nothing Then Exit Sub

      '  si appel par thread ...
      If InvokeRequired Then

        BeginInvoke(New DelegateConnexionModemChange(AddressOf MaGestionOled_ConnexionModemChange))

      Else

        ' Builds one line per enabled modem; for example, modem 2 of type ATIM on a serial port
        ' gives "#2 ATIM COM3 (OK)". Disabled modems count neither in the text nor in the status.
        Dim i As Integer
        Dim MonMessage As New System.Text.StringBuilder(256)
        Dim TousModemsConnecte As Boolean

        ' Starts True, so the acknowledged icon also shows when no modem is enabled.
        TousModemsConnecte = True

        For i = 0 To Parametres.Modems.Modem.Length - 1
          If Parametres.Modems.Modem(i).Activer Then

            ' Modem numbers are shown counting from 1, while ModemConnecte takes the index
            ' counting from 0.
            MonMessage.Append("#" & (i + 1).ToString & " ")

            Select Case Parametres.Modems.Modem(i).TypeModem

              Case TypeModem.ATIM
                MonMessage.Append("ATIM")

              Case TypeModem.Adeunis
                MonMessage.Append("Adeunis")

              Case TypeModem.HAC
                MonMessage.Append("HAC Telecom")

            End Select

            MonMessage.Append(" ")

            If Parametres.Modems.Modem(i).UtiliserPortCom Then
              MonMessage.Append(Parametres.Modems.Modem(i).PortCom)
            Else
              MonMessage.Append(Parametres.Modems.Modem(i).AdresseIp & ":" & Parametres.Modems.Modem(i).PortDistant)
            End If

            MonMessage.Append(" (")
            If MaGestionOled.ModemConnecte(i) Then
              MonMessage.Append(My.Resources.lang.OK)
            Else
              MonMessage.Append(My.Resources.lang.Erreur)
              TousModemsConnecte = False
            End If
            MonMessage.AppendLine(")")

          End If
        Next

        If TousModemsConnecte Then
          tsslModems.Image = My.Resources.Ack16x16
        Else
          tsslModems.Image = My.Resources.Nack16x16
        End If

        _ModemsToolTip = MonMessage.ToString

      End If

    Catch ex As Exception

      LogException(ex)

    End Try

  End Sub

  ''' <summary>
  ''' Radio log text from MaGestionOled goes the same way to ReceptionLogMessageRadio.
  ''' </summary>
  Private Sub DelegateReceptionLogMessageRadio(ByVal Texte As String) Handles MaGestionOled.LogMessage

    Try

      If MaGestionOled IsNot Nothing Then
        BeginInvoke(New DelegateLogMessage(AddressOf ReceptionLogMessageRadio), Texte)
      End If

    Catch ex As Exception

      LogException(ex)

    End Try

  End Sub

#End Region

#Region "Réception"

  ''' <summary>
  ''' Single entry point for every outgoing frame. Frames for one module are queued with
  ''' NbTransmission repeats and mark the list dirty. Broadcast track flags use
  ''' NbTransmissionDrapeau, update the buttons, schedule a list push and withdraw pending GPS
  ''' coordinate requests. Information flags are queued once and update their buttons, and any other
  ''' broadcast, such as the general message, is queued once.
  ''' </summary>
  Private Sub ReceptionTrameOled(ByVal TrameOledRecu As TrameOled)

    If TrameOledRecu.OLED <> TrameOled.ADRESSE_BROADCAST Then

      MaGestionOled.AjouterOled(TrameOledRecu, Parametres.NbTransmission)
      AfficherOled = True

    Else

      Select Case TrameOledRecu.MonTypeTrame

        Case TrameOled.TypeTrame.DrapeauVert, TrameOled.TypeTrame.DrapeauJaune, TrameOled.TypeTrame.SafetyCar, TrameOled.TypeTrame.DrapeauRouge, TrameOled.TypeTrame.SecteurJaune, TrameOled.TypeTrame.ArreterEnvoiDrapeau

          MaGestionOled.AjouterOled(TrameOledRecu, Parametres.NbTransmissionDrapeau)
          AfficherDrapeau(TrameOledRecu)
          ' 5 becomes 6 on the next tick, which exceeds the threshold and pushes the list to TCP
          ' clients.
          _CompteurDiffusionListeOled = DIFFUSION_LISTE_OLED_SECONDE

          If EnvoiCoordonneesGPS Then
            EnvoiCoordonneesGPS = False
            MaGestionOled.SupprimerOledEnvoi(TrameOled.TypeTrame.CoordonneesGps, False)
          End If

          ' Stopping the flags also withdraws pending GPS speed requests.
          If TrameOledRecu.MonTypeTrame = TrameOled.TypeTrame.ArreterEnvoiDrapeau Then

            If EnvoiCoordonneesGPS Then
              MaGestionOled.SupprimerOledEnvoi(TrameOled.TypeTrame.CoordonneesGps, False)
              EnvoiCoordonneesGPS = False
            End If

            If EnvoiVitesseGPS Then
              MaGestionOled.SupprimerOledEnvoi(TrameOled.TypeTrame.VitesseGps, False)
              EnvoiVitesseGPS = False
            End If

          End If

        Case TrameOled.TypeTrame.DrapeauRougeJaune, TrameOled.TypeTrame.DrapeauBlanc, TrameOled.TypeTrame.ArreterEnvoiDrapeauInfo

          MaGestionOled.AjouterOled(TrameOledRecu, 1)
          AfficherDrapeau(TrameOledRecu)

        Case Else

          MaGestionOled.AjouterOled(TrameOledRecu, 1)

      End Select

    End If

  End Sub

  ''' <summary>
  ''' Public. Marks the list for a redraw and writes the time-stamped acknowledgement text to the
  ''' radio spy and to the log file.
  ''' </summary>
  Public Sub ReceptionAckOled(ByVal Texte As String)

    AfficherOled = True

    If _frmEspionRadio IsNot Nothing Then
      _frmEspionRadio.AjouterTexte(Date.Now.ToLongTimeString & " > " & My.Resources.lang.Numero & " " & Texte & vbCrLf)
    End If

    LogMessageFichier(Date.Now.ToLongTimeString & " > " & Texte & vbCrLf)

  End Sub

  ''' <summary>
  ''' Splits multi-line text on CRLF and drops empty lines. Only the first line gets a time stamp;
  ''' the others are added as they are.
  ''' </summary>
  Private Sub ReceptionLogMessageReseau(ByVal Texte As String)

    If _frmEspionReseau IsNot Nothing Then
      Dim MesLignes() As String = Texte.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
      _frmEspionReseau.AjouterTexte(Date.Now.ToLongTimeString & " > " & MesLignes(0))
      For i As Integer = 1 To MesLignes.Length - 1
        _frmEspionReseau.AjouterTexte(MesLignes(i))
      Next
    End If

  End Sub

  ''' <summary>
  ''' Radio log lines go to both the radio spy and the log file, with the same time stamp and number
  ''' prefix.
  ''' </summary>
  Private Sub ReceptionLogMessageRadio(ByVal Texte As String)

    If _frmEspionRadio IsNot Nothing Then
      _frmEspionRadio.AjouterTexte(Date.Now.ToLongTimeString & " > " & My.Resources.lang.Numero & " " & Texte & vbCrLf)
    End If

    LogMessageFichier(Date.Now.ToLongTimeString & " > " & My.Resources.lang.Numero & " " & Texte & vbCrLf)

  End Sub

  ''' <summary>
  ''' Write only buffers the text and adds no line break, so callers end their text with vbCrLf.
  ''' </summary>
  Private Sub LogMessageFichier(ByVal Texte As String)

    If _swFichierLog IsNot Nothing Then
      _swFichierLog.Write(Texte)
    End If


  End Sub

  ''' <summary>
  ''' Each tick updates the clock, redraws the list once if the dirty flag is set, then advances
  ''' both broadcast counters. A counter fires when it exceeds 5 and restarts at 0, so each
  ''' broadcast repeats every sixth tick unless other code raises the counter.
  ''' </summary>
  Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

    tsslHeurePC.Text = Date.Now.ToLongTimeString

    If AfficherOled Then
      AfficherOled = False
      AfficherListeOLED()
    End If

    _CompteurDiffusionMessageGeneral += 1

    If _CompteurDiffusionMessageGeneral > DIFFUSION_MESSAGE_GENERAL_SECONDE Then
      _CompteurDiffusionMessageGeneral = 0
      EnvoyerMessageGeneral()
    End If

    _CompteurDiffusionListeOled += 1

    If _CompteurDiffusionListeOled > DIFFUSION_LISTE_OLED_SECONDE Then
      _CompteurDiffusionListeOled = 0
      EnvoyerListeOled()
    End If

  End Sub

#End Region

#Region "Affichage"

  ''' <summary>
  ''' Grows the list view to match the queue by adding empty rows of 14 cells, one per column, then
  ''' rewrites every row in place. Rows are never removed here; only the stop flag in
  ''' AfficherDrapeau clears them.
  ''' </summary>
  Private Sub AfficherListeOLED()

    lvListeOled.BeginUpdate()

    For i = lvListeOled.Items.Count To MaGestionOled.ListeOled.Count - 1
      lvListeOled.Items.Add(New ListViewItem(New String() {"", "", "", "", "", "", "", "", "", "", "", "", "", ""}))
    Next

    Dim MonItem As ListViewItem

    ' Holding VerrouListeOled keeps the queue from changing while the rows are read.
    SyncLock MaGestionOled.VerrouListeOled
      For i = 0 To MaGestionOled.ListeOled.Count - 1
        MonItem = lvListeOled.Items(i)
        ' uniquement sur la première cellule
        MonItem.UseItemStyleForSubItems = False
        ' Index into _MonImageListe: 0 shows the Nack icon, 1 the Ack icon.
        MonItem.ImageIndex = MaGestionOled.ListeOled(i).ImageAckRecu
        MonItem.SubItems(colNumero.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.Numero
        MonItem.SubItems(colOled.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.OLED.ToString
        MonItem.SubItems(colAfficheurLed.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.AfficheurLed.ToString
        MonItem.SubItems(colPosition.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.Position.ToString
        MonItem.SubItems(colPosition.Index).ForeColor = COULEUR_LISTVIEW(MaGestionOled.ListeOled(i).MaTrameOled.CouleurPositionTours)
        MonItem.SubItems(colTours.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.Tours.ToString
        MonItem.SubItems(colTours.Index).ForeColor = COULEUR_LISTVIEW(MaGestionOled.ListeOled(i).MaTrameOled.CouleurPositionTours)
        MonItem.SubItems(colTemps.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.TempsChaine
        MonItem.SubItems(colTemps.Index).ForeColor = COULEUR_LISTVIEW(MaGestionOled.ListeOled(i).MaTrameOled.CouleurTemps)
        MonItem.SubItems(colEcartPrec.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.EcartPrecChaine
        MonItem.SubItems(colEcartPrec.Index).ForeColor = COULEUR_LISTVIEW(MaGestionOled.ListeOled(i).MaTrameOled.CouleurEcartPrec)
        MonItem.SubItems(colEcartSuiv.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.EcartSuivChaine
        MonItem.SubItems(colEcartSuiv.Index).ForeColor = COULEUR_LISTVIEW(MaGestionOled.ListeOled(i).MaTrameOled.CouleurEcartSuiv)
        ' An unacknowledged penalty shows white on red, an acknowledged one white on green, and no
        ' penalty restores the list's own colours. Other values keep the cell's previous colours.
        Select Case MaGestionOled.ListeOled(i).MaTrameOled.MonTypePenalite
          Case TrameOled.TypePenalite.StopAndGo, TrameOled.TypePenalite.DriveThrough, TrameOled.TypePenalite.DrapeauNoir, TrameOled.TypePenalite.DrapeauNoirBlanc, TrameOled.TypePenalite.DrapeauNoirOrange, TrameOled.TypePenalite.CancelPenality
            MonItem.SubItems(colPenalite.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.Penalite
            MonItem.SubItems(colPenalite.Index).ForeColor = Color.White
            MonItem.SubItems(colPenalite.Index).BackColor = Color.Red
          Case TrameOled.TypePenalite.StopAndGoACK, TrameOled.TypePenalite.DriveThroughACK, TrameOled.TypePenalite.DrapeauNoirACK, TrameOled.TypePenalite.DrapeauNoirBlancAck, TrameOled.TypePenalite.DrapeauNoirOrangeAck
            MonItem.SubItems(colPenalite.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.Penalite
            MonItem.SubItems(colPenalite.Index).ForeColor = Color.White
            MonItem.SubItems(colPenalite.Index).BackColor = Color.Green
          Case TrameOled.TypePenalite.Aucune
            MonItem.SubItems(colPenalite.Index).Text = ""
            MonItem.SubItems(colPenalite.Index).ForeColor = lvListeOled.ForeColor
            MonItem.SubItems(colPenalite.Index).BackColor = lvListeOled.BackColor
        End Select
        MonItem.SubItems(colMessage.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.Message
        ' An empty, acknowledged message uses the default colours. Anything not acknowledged is
        ' red, and a text that was acknowledged is green.
        If MaGestionOled.ListeOled(i).MaTrameOled.Message = "" Then
          If MaGestionOled.ListeOled(i).MaTrameOled.MessageACK Then
            MonItem.SubItems(colMessage.Index).ForeColor = lvListeOled.ForeColor
            MonItem.SubItems(colMessage.Index).BackColor = lvListeOled.BackColor
          Else
            MonItem.SubItems(colMessage.Index).ForeColor = Color.White
            MonItem.SubItems(colMessage.Index).BackColor = Color.Red
          End If
        Else
          If MaGestionOled.ListeOled(i).MaTrameOled.MessageACK Then
            MonItem.SubItems(colMessage.Index).ForeColor = Color.White
            MonItem.SubItems(colMessage.Index).BackColor = Color.Green
          Else
            MonItem.SubItems(colMessage.Index).ForeColor = Color.White
            MonItem.SubItems(colMessage.Index).BackColor = Color.Red
          End If
        End If
        ' Acknowledgement percentage shown with a unit, for example "80 %".
        MonItem.SubItems(colAck.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.Pourcentage & " %"
        MonItem.SubItems(colHeure.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.Heure
        MonItem.SubItems(colCoordonneesGPS.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.ReponseCoordonneesGPS
        MonItem.SubItems(colVitesseGPS.Index).Text = MaGestionOled.ListeOled(i).MaTrameOled.VitesseGPS
      Next
    End SyncLock

    lvListeOled.EndUpdate()

    tsslNbOLED.Text = lvListeOled.Items.Count & " " & My.Resources.lang.OLED

  End Sub

#End Region

#Region "Envoyer"

  ''' <summary>
  ''' The payload is the current flag as an integer, followed by each queued frame's
  ''' ConvertirTrameClient text, joined with no separator. It is built under the lock and sent after
  ''' the lock is released.
  ''' </summary>
  Private Sub EnvoyerListeOled()

    Dim MesTramesString As New Text.StringBuilder

    SyncLock MaGestionOled.VerrouListeOled

      MesTramesString.Append(CType(MaGestionOled.Drapeau, Integer))

      For i As Integer = 0 To MaGestionOled.ListeOled.Count - 1
        MesTramesString.Append(MaGestionOled.ListeOled(i).MaTrameOled.ConvertirTrameClient)
      Next

    End SyncLock

    MaConnexionDirectionCourse.EnvoyerData(MesTramesString.ToString)

    ' Refreshes the client count after each push.
    ClientsConnectes()

  End Sub

  ''' <summary>
  ''' Text mode sends the stored message; otherwise the countdown is computed and rounded down to a
  ''' multiple of five seconds. For example, 1 h 02 min 37 s left gives "01 : 02 : 35", 4 min 08 s
  ''' gives "04 : 05", and a finished countdown sends "00 : 00".
  ''' </summary>
  Private Sub EnvoyerMessageGeneral()

    Dim TempsRestantMessageGeneral As TimeSpan
    Dim MessageGeneral As String

    If Parametres.ActiverMessageGeneral Then

      Dim TrameMessageGeneral As New TrameOled("", TrameOled.ADRESSE_BROADCAST, TrameOled.TypeTrame.Message1)

      If Parametres.EnvoyerMessageGeneral Then
        MessageGeneral = Parametres.MessageGeneral
      Else
        TempsRestantMessageGeneral = _TempsRestant.Subtract(Date.Now.Subtract(_DateHeurePrecedente))
        If TempsRestantMessageGeneral.TotalMilliseconds > 0 Then

          ' Rounds down to tens, then adds 5 when the units digit is 5 to 9: 37 s gives 30 + 5 =
          ' 35, and 33 s gives 30.
          Dim Secondes = (TempsRestantMessageGeneral.Seconds \ 10) * 10
          If TempsRestantMessageGeneral.Seconds Mod 10 >= 5 Then Secondes += 5

          ' Hours are shown only while at least one remains; both forms fit within 13 characters.
          If TempsRestantMessageGeneral.Hours > 0 Then
            MessageGeneral = String.Format("{0:D2} : {1:D2} : {2:D2}", TempsRestantMessageGeneral.Hours, TempsRestantMessageGeneral.Minutes, Secondes)
          Else
            MessageGeneral = String.Format("{0:D2} : {1:D2}", TempsRestantMessageGeneral.Minutes, Secondes)
          End If
        Else
          MessageGeneral = "00 : 00"
        End If
      End If

      ' Padded with null characters to the fixed 13-character module message width.
      TrameMessageGeneral.Message = MessageGeneral.PadRight(NB_CARACTERE_MESSAGE, ControlChars.NullChar)

      ' Sent as a broadcast, so ReceptionTrameOled queues it once.
      ReceptionTrameOled(TrameMessageGeneral)

      tsslMessageGeneralValeur.Text = MessageGeneral

    Else

      ' A disabled message clears the status bar text.
      tsslMessageGeneralValeur.Text = ""

    End If

  End Sub

#End Region

#Region "VerrouillageModem"

  ''' <summary>
  ''' Ctrl+Shift+Enter opens the lock dialog with the current list. Only an OK result replaces the
  ''' list and rewrites the file.
  ''' </summary>
  Private Sub FormMain_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

    Dim MonFormVerrouillage As FormVerrouillage

    If e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.Enter Then

      MonFormVerrouillage = New FormVerrouillage(_OledVerrouille)
      If MonFormVerrouillage.ShowDialog = DialogResult.OK Then
        _OledVerrouille = MonFormVerrouillage.OledVerrouille.ToArray
        EcrireFichierOled()
      End If
      MonFormVerrouillage.Close()
      MonFormVerrouillage.Dispose()

    End If

  End Sub

  ''' <summary>
  ''' Reads 4-byte integers from the start of the file until its end, and a missing file gives an
  ''' empty list. A read error is logged and the numbers read before it are kept; for example, a
  ''' 10-byte file yields two numbers and then a logged end-of-stream error.
  ''' </summary>
  Private Sub LireFichierOled()

    Dim MonFileStream As FileStream = Nothing
    Dim MonBinaryReader As BinaryReader = Nothing
    Dim MaListe As New List(Of Integer)
    Dim NomFichier As String

    NomFichier = My.Application.Info.DirectoryPath & "\" & FICHIER_OLED_VERROUILLE

    Try

      If IO.File.Exists(NomFichier) Then

        MonFileStream = New FileStream(NomFichier, FileMode.Open, FileAccess.Read)

        MonBinaryReader = New BinaryReader(MonFileStream)

        While MonFileStream.Position < MonFileStream.Length
          MaListe.Add(MonBinaryReader.ReadInt32)
        End While

      End If

    Catch ex As Exception

      LogException(ex)

    Finally

      If MonBinaryReader IsNot Nothing Then
        MonBinaryReader.Close()
      End If

      If MonFileStream IsNot Nothing Then
        MonFileStream.Close()
      End If

    End Try

    _OledVerrouille = MaListe.ToArray

  End Sub

  ''' <summary>
  ''' Writes each number as a 4-byte little-endian integer, replacing the previous file.
  ''' </summary>
  Private Sub EcrireFichierOled()

    Dim MonFileStream As FileStream = Nothing
    Dim MonBinaryWriter As BinaryWriter = Nothing
    Dim NomFichier As String

    NomFichier = My.Application.Info.DirectoryPath & "\" & FICHIER_OLED_VERROUILLE

    ' Each write leaves the file read-only, so the attribute must be cleared first or
    ' FileMode.Create would fail.
    If IO.File.Exists(NomFichier) Then
      IO.File.SetAttributes(NomFichier, IO.FileAttributes.Normal)
    End If

    Try

      MonFileStream = New FileStream(NomFichier, FileMode.Create, FileAccess.Write)

      MonBinaryWriter = New BinaryWriter(MonFileStream)

      For i As Integer = 0 To _OledVerrouille.Length - 1
        MonBinaryWriter.Write(_OledVerrouille(i))
      Next

    Catch ex As Exception

      LogException(ex)

    Finally

      If MonBinaryWriter IsNot Nothing Then
        MonBinaryWriter.Close()
      End If

      If MonFileStream IsNot Nothing Then
        MonFileStream.Close()
      End If

    End Try

    ' Marks the file read-only, hidden and system, and excludes it from content indexing.
    IO.File.SetAttributes(NomFichier, IO.FileAttributes.ReadOnly Or IO.FileAttributes.Hidden Or IO.FileAttributes.System Or IO.FileAttributes.NotContentIndexed)

  End Sub

#End Region

#Region "DirectionCourse"

  ''' <summary>
  ''' Frames from TCP clients are posted to ReceptionTrameOled on the UI thread. The list counter is
  ''' also set, so the next tick sends the updated list back.
  ''' </summary>
  Private Sub DelegateReceptionTrameOledDirectionCourse(ByVal TrameOledRecu As TrameOled) Handles MaConnexionDirectionCourse.TrameOledRecu

    Try

      If MaConnexionDirectionCourse IsNot Nothing Then
        BeginInvoke(New DelegateClassementRecu(AddressOf ReceptionTrameOled), TrameOledRecu)
        _CompteurDiffusionListeOled = DIFFUSION_LISTE_OLED_SECONDE
      End If

    Catch ex As Exception

      LogException(ex)

    End Try

  End Sub

  ''' <summary>
  ''' A client connection refreshes the status label on the UI thread and schedules a list push on
  ''' the next tick, so the new client receives the current state.
  ''' </summary>
  Private Sub ConnexionClientRecu() Handles MaConnexionDirectionCourse.ConnexionClient

    Try

      If MaConnexionDirectionCourse IsNot Nothing Then
        BeginInvoke(New DelegateConnexionClient(AddressOf ClientsConnectes))
        _CompteurDiffusionListeOled = DIFFUSION_LISTE_OLED_SECONDE
      End If

    Catch ex As Exception

      LogException(ex)

    End Try

  End Sub

  ''' <summary>
  ''' Shows the client count, with the client addresses as a tooltip, both as reported by the
  ''' server.
  ''' </summary>
  Private Sub ClientsConnectes()

    tsslNombreConnecte.Text = MaConnexionDirectionCourse.NombreConnectes & " " & My.Resources.lang.Connectes
    tsslNombreConnecte.ToolTipText = MaConnexionDirectionCourse.ObtenirAdresseClients

  End Sub

#End Region

#Region "Tests"

  ''' <summary>
  ''' Test button that queues a TempsStand frame for module 1 with Temps 120000.
  ''' </summary>
  Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

    Dim MaTrameOled = New TrameOled("", 1, TrameOled.TypeTrame.TempsStand)
    MaTrameOled.Temps = 120000
    ReceptionTrameOled(MaTrameOled)

  End Sub

  ''' <summary>
  ''' Test broadcast of a TempsCourse frame with Temps 120000 × 2.5 = 300000 and 2 laps. As a
  ''' broadcast of a type that is not a flag, it is queued once.
  ''' </summary>
  Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

    Dim MaTrameOled As TrameOled

    MaTrameOled = New TrameOled
    MaTrameOled.OLED = TrameOled.ADRESSE_BROADCAST
    MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.TempsCourse
    MaTrameOled.Temps = 120000 * 2.5
    MaTrameOled.Tours = 2
    ReceptionTrameOled(MaTrameOled)

  End Sub

  ''' <summary>
  ''' Queues GPS speed requests for modules 1001, 1002 and 1003, each with NbTransmission repeats.
  ''' </summary>
  Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

    Dim MaTrameOled As TrameOled

    MaTrameOled = New TrameOled
    MaTrameOled.OLED = 1001
    MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.VitesseGps
    ReceptionTrameOled(MaTrameOled)

    MaTrameOled = New TrameOled
    MaTrameOled.OLED = 1002
    MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.VitesseGps
    ReceptionTrameOled(MaTrameOled)

    MaTrameOled = New TrameOled
    MaTrameOled.OLED = 1003
    MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.VitesseGps
    ReceptionTrameOled(MaTrameOled)

  End Sub

#End Region

#Region "Enregisrer"

  ''' <summary>
  ''' Exports the list view as tab-separated text: a header row of column titles, then one row per
  ''' item, each ending with CRLF. Cells are read by column index, which matches the 14 cells
  ''' created in AfficherListeOLED, and the chosen file is overwritten.
  ''' </summary>
  Private Sub tsbEnregistrer_Click(sender As Object, e As EventArgs) Handles tsbEnregistrer.Click

    Dim FichierTexte As StreamWriter
    Dim j, i, NbColonne As Integer

    FichierTexte = Nothing
    If SaveFileDialog1.ShowDialog = DialogResult.OK Then

      Try

        FichierTexte = New StreamWriter(SaveFileDialog1.FileName, False)

        NbColonne = lvListeOled.Columns.Count - 1
        For j = 0 To NbColonne
          FichierTexte.Write(lvListeOled.Columns(j).Text)
          If j < NbColonne Then
            FichierTexte.Write(vbTab)
          Else
            FichierTexte.Write(vbCr & vbLf)
          End If
        Next
        For i = 0 To lvListeOled.Items.Count - 1
          For j = 0 To NbColonne
            FichierTexte.Write(lvListeOled.Items.Item(i).SubItems(j).Text)
            If j < NbColonne Then
              FichierTexte.Write(vbTab)
            Else
              FichierTexte.Write(vbCr & vbLf)
            End If
          Next
        Next

      Catch ex As Exception

        LogException(ex)

      Finally

        If FichierTexte IsNot Nothing Then
          FichierTexte.Close()
        End If

      End Try

    End If

  End Sub

#End Region

#Region "Quelques modems éteinds"

  ''' <summary>
  ''' Shows the modem summary as a tooltip 20 pixels above the pointer, converted to status strip
  ''' coordinates, once the summary has been built.
  ''' </summary>
  Private Sub tsslModems_MouseHover(sender As Object, e As EventArgs) Handles tsslModems.MouseHover

    Dim PositionSouris = StatusStrip1.PointToClient(New Point(MousePosition.X, MousePosition.Y - 20))

    If _ModemsToolTip <> "" Then
      ToolTip1.Show(_ModemsToolTip, StatusStrip1, PositionSouris, ToolTip1.AutoPopDelay)
    End If

  End Sub

#End Region

End Class
