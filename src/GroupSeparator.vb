''' <summary>
''' A control that shows a caption label, optionally preceded by an image, followed by a dark gray
''' line drawn from just after the text to the label's right edge. The text width is measured at the
''' first paint after each text change and then cached, and setting an image shifts the label 30
''' pixels right to make room.
''' </summary>
Public Class GroupSeparator
    Private _TailleTexte As Size = Size.Empty

    Public Property TextSeparator As String
        Get
            Return Label1.Text
        End Get
        Set(value As String)
            _TailleTexte = Size.Empty
            Label1.Text = value
        End Set
    End Property

    Public Property ImageSeparator As Image

        Get
            Return PictureBox.Image
        End Get
        Set(value As Image)
            PictureBox.Image = value
            If PictureBox.Image Is Nothing Then
                Label1.Left = 0
            Else
                Label1.Left = 30
            End If
        End Set
    End Property

    Public Sub New()
        ' Cet appel est requis par le concepteur.
        InitializeComponent()

    End Sub

    Private Sub Label1_Paint(sender As Object, e As PaintEventArgs) Handles Label1.Paint
        If _TailleTexte = Size.Empty Then
            _TailleTexte = TextRenderer.MeasureText(Label1.Text, Label1.Font)
        End If
        e.Graphics.DrawLine(Pens.DarkGray, _TailleTexte.Width + 5, 13, Label1.Width, 13)
    End Sub
End Class
