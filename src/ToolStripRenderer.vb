''' <summary>
''' Paints checked ToolStrip buttons with a light blue fill and a deep sky blue one-pixel border,
''' and leaves unchecked buttons to the default professional renderer. Each rendered item is cast to
''' ToolStripButton to read Checked, and the brush and pen are disposed after every draw.
''' </summary>
Public Class ToolStripRenderer
    Inherits System.Windows.Forms.ToolStripProfessionalRenderer

    Protected Overrides Sub OnRenderButtonBackground(ByVal e As System.Windows.Forms.ToolStripItemRenderEventArgs)

        Dim MonToolStripButton As ToolStripButton = CType(e.Item, System.Windows.Forms.ToolStripButton)
        If MonToolStripButton.Checked Then

            Dim bgColor As New SolidBrush(Color.LightBlue)
            Dim bgOutline As New Pen(Color.DeepSkyBlue)

            e.Graphics.FillRectangle(bgColor, 0, 0, e.Item.Width, e.Item.Height)
            e.Graphics.DrawRectangle(bgOutline, 0, 0, e.Item.Width - 1, e.Item.Height - 1)

            bgColor.Dispose()
            bgOutline.Dispose()

        Else

            MyBase.OnRenderButtonBackground(e)

        End If

    End Sub

End Class
