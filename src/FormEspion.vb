''' <summary>
''' Shows appended text lines in a list view whose captions come from localized resources.
''' AjouterTexte adds each line, drops the oldest thousand once more than 5000 are held, and scrolls
''' to the newest line when auto-scroll is checked. A user close only hides the form, so the
''' instance and its log persist.
''' </summary>
Public Class FormEspion

    Private Const NOMBRE_MAX_LIGNE As Integer = 5000
    Private Const NOMBRE_LIGNE_SUPPRESSION As Integer = 1000

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        AfficherTexteCulture()
    End Sub

    Private Sub AfficherTexteCulture()
        Me.Text = My.Resources.lang.Espion
        chkDefilementAutomatique.Text = My.Resources.lang.DefilementAutomatique
    End Sub

    Private Sub FormEspion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Visible = False
        End If
    End Sub

    Public Sub AjouterTexte(ByVal Texte As String)

        lvLog.Items.Add(Texte)

        ' At 5001 items, removing 1000 leaves 4001, so trimming runs once per batch rather than on
        ' every new line.
        If lvLog.Items.Count > NOMBRE_MAX_LIGNE Then
            lvLog.BeginUpdate()
            For i As Integer = 0 To NOMBRE_LIGNE_SUPPRESSION - 1
                lvLog.Items.RemoveAt(0)
            Next
            lvLog.EndUpdate()
        End If

        If chkDefilementAutomatique.Checked Then
            lvLog.EnsureVisible(lvLog.Items.Count - 1)
        End If

    End Sub

    Private Sub FormEspion_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        lvLog.Columns(0).Width = lvLog.Width - 5
    End Sub
End Class
