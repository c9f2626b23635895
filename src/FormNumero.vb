''' <summary>
''' Keeps a list of message and colour pairs for a chosen number, using two combo boxes. The
''' constructor fills the number list, sets the localized captions and stores each colour radio
''' button's TrameOled.CouleurTexte value in its Tag. Adding a message reads the message text and
''' the checked button's Tag into _Messages. Removing one drops the entry at the message combo's
''' selected index. After each change AfficherMessage rebuilds the combo from _Messages, so combo
''' positions match list positions, and selecting an item checks the radio button whose Tag matches
''' its colour.
''' </summary>
Public Class FormNumero

    Private _Messages As New List(Of MessageCouleur)

    Sub New(Numero As String(), AfficherMessage As Boolean)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

        If AfficherMessage = False Then
            ' When no message part is wanted, the form is given a fixed size of 305 by 134.
            Size = New Size(305, 134)
        End If

        cbNumero.Items.AddRange(Numero)

        AfficherTexteCulture()
        Me.AfficherMessage()

    End Sub

    Private Sub AfficherTexteCulture()

        Text = My.Resources.lang.MsgNumeroCourse
        lblNumero.Text = My.Resources.lang.Numero & " :"
        lblMessage.Text = My.Resources.lang.Message & " :"

        gbCouleurs.Text = My.Resources.lang.Couleurs

        rbBlanc.Text = My.Resources.lang.Blanc
        rbBlanc.Tag = TrameOled.CouleurTexte.Blanc

        rbBleu.Text = My.Resources.lang.Bleu
        rbBleu.Tag = TrameOled.CouleurTexte.Cyan

        rbJaune.Text = My.Resources.lang.Jaune
        rbJaune.Tag = TrameOled.CouleurTexte.Jaune

        rbMajenta.Text = My.Resources.lang.Majenta
        rbMajenta.Tag = TrameOled.CouleurTexte.Violet

        rbRouge.Text = My.Resources.lang.Rouge
        rbRouge.Tag = TrameOled.CouleurTexte.Rouge

        rbVert.Text = My.Resources.lang.Vert
        rbVert.Tag = TrameOled.CouleurTexte.Vert

    End Sub

    Private Sub btAjouter_Click(sender As Object, e As EventArgs) Handles btAjouter.Click

        Dim Message As String
        Dim Couleur As TrameOled.CouleurTexte

        Message = cbMessage.Text

        ' Only non-empty text is cut to its first 13 characters; 15 typed characters become 13.
        If Message <> "" Then
            If Message.Length > FormMain.NB_CARACTERE_MESSAGE Then Message = Message.Substring(0, FormMain.NB_CARACTERE_MESSAGE)
        End If

        ' Every control in gbCouleurs is cast to RadioButton, and if none is checked, Couleur
        ' keeps the enum's zero value.
        For Each r As RadioButton In gbCouleurs.Controls
            If r.Checked = True Then
                Couleur = CType(r.Tag, TrameOled.CouleurTexte)
                Exit For
            End If
        Next

        _Messages.Add(New MessageCouleur(Message, Couleur))
        AfficherMessage()

    End Sub

    Private Sub btSupprimer_Click(sender As Object, e As EventArgs) Handles btSupprimer.Click

        Dim i As Integer
        i = cbMessage.SelectedIndex
        If i <> -1 Then _Messages.RemoveAt(i)

        AfficherMessage()

    End Sub

    Private Sub AfficherMessage()
        cbMessage.Items.Clear()
        cbMessage.Items.AddRange(_Messages.ToArray)
    End Sub

    Private Sub cbMessage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMessage.SelectedIndexChanged

        ' Every list item must be a MessageCouleur for the cast to succeed.
        If cbMessage.SelectedIndex <> -1 Then
            Dim m As MessageCouleur = CType(cbMessage.SelectedItem, MessageCouleur)
            For Each r As RadioButton In gbCouleurs.Controls
                ' The Tag is compared as an integer with the stored colour, so the button holding
                ' the same enum value is checked.
                If CInt(r.Tag) = m.Couleur Then
                    r.Checked = True
                    Exit For
                End If
            Next
        End If

    End Sub

End Class
