' Stand-in for the maker's library Syvivex (Syvivex.MyControls), which can't be had: only the
' members OledMessenger calls, written from its callers.

Namespace Syvivex.MyControls.BoxItem

    ''' <summary>
    ''' A list entry for a bound ComboBox: ValueMember "Id", DisplayMember "Valeur".
    ''' </summary>
    Public Class IntItem

        Public Property Id As Integer
        Public Property Valeur As String

        Public Sub New(Id As Integer, Valeur As String)
            Me.Id = Id
            Me.Valeur = Valeur
        End Sub

    End Class

End Namespace

Namespace Syvivex.MyControls

    ''' <summary>
    ''' An IPv4 box: Value shows the address as "127 . 000 . 000 . 001" and reads it back; text that
    ''' is not four numbers from 0 to 255 reads as 0.0.0.0.
    ''' </summary>
    Public Class IpAddressControl
        Inherits TextBox

        Public Shadows Property DoubleBuffered As Boolean
            Get
                Return MyBase.DoubleBuffered
            End Get
            Set(value As Boolean)
                MyBase.DoubleBuffered = value
            End Set
        End Property

        ''' <summary>
        ''' False: the arrow keys move the caret, as in any text box.
        ''' </summary>
        Public Property InterceptArrowKeys As Boolean

        Public Property Value As Net.IPAddress
            Get
                Dim Parties As String() = Text.Split("."c)
                Dim Octets(3) As Byte
                If Parties.Length <> 4 Then Return Net.IPAddress.Any
                For i As Integer = 0 To 3
                    If Not Byte.TryParse(Parties(i).Trim(), Octets(i)) Then Return Net.IPAddress.Any
                Next
                Return New Net.IPAddress(Octets)
            End Get
            Set(value As Net.IPAddress)
                Text = String.Join(" . ", value.GetAddressBytes().Select(Function(Octet) Octet.ToString("000")))
            End Set
        End Property

    End Class

End Namespace
