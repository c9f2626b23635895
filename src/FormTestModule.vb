''' <summary>
''' Drives a repeating display test for either an OLED module or an LED display, chosen once in the
''' constructor. The Tester button starts or stops Timer1. Each tick builds a time-type TrameOled
''' from the current clock and hands it to FormMain.MaGestionOled.
''' </summary>
Public Class FormTestModule

    Private _TesterOled As Boolean
    Private _Couleur As Integer
    Private _Flag As Integer

    Sub New(TesterOled As Boolean)

        InitializeComponent()

        _TesterOled = TesterOled

        AfficherTexteLangue()

    End Sub

    Private Sub AfficherTexteLangue()

        ' Captions depend on the mode, so the constructor must store _TesterOled before this runs.
        If _TesterOled Then

            Me.Text = My.Resources.lang.TesterOLED

            lblOled.Text = "OLED" & " :"

        Else

            Me.Text = My.Resources.lang.TesterAfficheurLed

            lblOled.Text = My.Resources.lang.AfficheurLed & " :"

        End If

        gbTestModule.Text = Me.Text

        btTester.Text = My.Resources.lang.Tester

    End Sub

    Private Sub btTester_Click(sender As Object, e As EventArgs) Handles btTester.Click

        _Flag = 0

        _Couleur = 1

        ' The button caption doubles as the running state, so the timer starts only while the
        ' caption equals the Tester resource text.
        If btTester.Text = My.Resources.lang.Tester Then

            Timer1.Enabled = True

            btTester.Text = My.Resources.lang.Arreter

        Else

            Timer1.Enabled = False

            btTester.Text = My.Resources.lang.Tester

        End If

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Dim uneTrameOled As TrameOled

        Dim numeroOled As Integer = Convert.ToInt32(numOled.Value)

        If _TesterOled Then

            ' The numOled value fills the second constructor argument in OLED mode and the third
            ' in LED display mode.
            uneTrameOled = New TrameOled("", numeroOled, 0, TrameOled.TypeTrame.Temps)

        Else

            uneTrameOled = New TrameOled("", 0, numeroOled, TrameOled.TypeTrame.Temps)

        End If

        uneTrameOled.ChaineRecu = Guid.NewGuid().ToString()

        If _TesterOled Then

            uneTrameOled.Position = Date.Now.Second

        Else

            ' Repeats the seconds' last digit twice, e.g. second 37 gives 7*10+7 = 77.
            uneTrameOled.Position = (Date.Now.Second Mod 10) * 10 + (Date.Now.Second Mod 10)

        End If

        uneTrameOled.Tours = 0
        uneTrameOled.EcartPrecTour = False
        uneTrameOled.EcartPrec = 0
        uneTrameOled.CouleurEcartPrec = TrameOled.CouleurTexte.Blanc
        uneTrameOled.EcartSuivTour = False
        uneTrameOled.EcartSuiv = 0
        uneTrameOled.CouleurEcartSuiv = TrameOled.CouleurTexte.Blanc
        ' Example: at 14:05:37 this is 840000+5000+370 = 845370.
        uneTrameOled.Temps = Date.Now.Hour * 60000 + Date.Now.Minute * 1000 + Date.Now.Second * 10
        uneTrameOled.CouleurTemps = TrameOled.CouleurTexte.Blanc
        uneTrameOled.NumeroSecteur = 0
        uneTrameOled.AfficheurLedLuminosite = 5
        uneTrameOled.AfficheurLedCouleur = 7

        FormMain.AfficherOled = True

        FormMain.MaGestionOled.AjouterOled(uneTrameOled, 1)

    End Sub

End Class
