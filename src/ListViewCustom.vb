''' <summary>
''' Turns on double buffering as soon as the control is constructed, before any painting.
''' </summary>
Public Class ListViewCustom

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub

End Class
