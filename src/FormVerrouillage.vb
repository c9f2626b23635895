''' <summary>
''' Dialog for editing a sorted list of locked OLED numbers, held in the Friend list OledVerrouille
''' that callers read back after the dialog closes. The constructor copies the given array into that
''' list, applies the localized captions and fills the list view. Each add or delete changes the
''' list first and then rebuilds the list view from it, so row i always shows item i.
''' </summary>
Public Class FormVerrouillage
    Friend OledVerrouille As List(Of Integer)

    Public Sub New(OledVerrouille() As Integer)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.OledVerrouille = OledVerrouille.ToList

        AfficherTexteLangue()
        AfficherOled()

    End Sub

    Private Sub AfficherTexteLangue()

        Me.Text = My.Resources.lang.VerrouillerOLED
        btAjouter.Text = My.Resources.lang.Ajouter
        btSupprimer.Text = My.Resources.lang.Supprimer
        colOLED.Text = My.Resources.lang.OLED
        btOk.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler

    End Sub

    Private Sub btAjouter_Click(sender As Object, e As EventArgs) Handles btAjouter.Click
        Dim Oled As Integer

        Integer.TryParse(InputBox(My.Resources.lang.MsgNumeroOled, My.Resources.lang.Ajouter), Oled)

        ' A failed parse leaves Oled at 0, so zero and non-numeric input are both ignored, as are
        ' duplicates; sorting keeps the list ascending.
        If Oled <> 0 AndAlso Not OledVerrouille.Contains(Oled) Then
            OledVerrouille.Add(Oled)
            OledVerrouille.Sort()
        End If

        AfficherOled()

    End Sub

    Private Sub btSupprimer_Click(sender As Object, e As EventArgs) Handles btSupprimer.Click
        ' The selection is walked from last to first. Removing the higher positions first keeps
        ' the lower selected positions valid for the removals still to come, which works because
        ' each row index equals its list position.
        For i As Integer = lvOledVerrouille.SelectedIndices.Count - 1 To 0 Step -1

            OledVerrouille.RemoveAt(lvOledVerrouille.SelectedIndices(i))

        Next i

        AfficherOled()

    End Sub

    Private Sub AfficherOled()

        lvOledVerrouille.Items.Clear()

        lvOledVerrouille.BeginUpdate()

        For i As Integer = 0 To OledVerrouille.Count - 1
            lvOledVerrouille.Items.Add(OledVerrouille(i).ToString)

        Next i

        lvOledVerrouille.EndUpdate()

    End Sub

End Class
