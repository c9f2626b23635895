''' <summary>
''' Dialog that fills its controls from FormMain.Parametres with localized captions and selects the
''' radio button matching whichever input gains focus.
''' </summary>
Public Class FormMessageGeneral
    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        AfficherTexteCulture()
    End Sub
    Private Sub AfficherTexteCulture()
        Me.Text = My.Resources.lang.MessageGeneral
        chkActiverMessage.Text = My.Resources.lang.ActiverMessage
        chkActiverMessage.Checked = FormMain.Parametres.ActiverMessageGeneral
        rbMessageGeneral.Text = My.Resources.lang.MessageGeneral & " :"
        txtMessage.Text = FormMain.Parametres.MessageGeneral
        rbMessageGeneral.Checked = FormMain.Parametres.EnvoyerMessageGeneral
        rbTempsRestant.Text = My.Resources.lang.TempsRestant & " :"
        ' TempsRestant counts seconds; added to today's midnight it displays as a time, e.g. 90
        ' shows 00:01:30.
        dtTempsRestant.Value = Date.Today.AddSeconds(FormMain.Parametres.TempsRestant)
        ' Both radio buttons follow one flag, so exactly one starts checked.
        rbTempsRestant.Checked = Not FormMain.Parametres.EnvoyerMessageGeneral
        btOk.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler

    End Sub

    ''' <summary>
    ''' Focusing the time picker or message box checks its own radio button.
    ''' </summary>
    Private Sub dtTempsRestant_GotFocus(sender As Object, e As EventArgs) Handles dtTempsRestant.GotFocus, txtMessage.GotFocus
        If sender Is dtTempsRestant Then
            rbTempsRestant.Checked = True
        Else
            rbMessageGeneral.Checked = True
        End If
    End Sub
End Class
