' Stand-in for the maker's library Syvivex (Syvivex.MyNetwork and MyNetwork), which can't be had:
' only the members OledMessenger calls, written from its callers. The radio modem is a device and is
' not rebuilt: ModemConnexion opens its serial port or TCP link and moves the bytes.

Namespace Syvivex.MyNetwork

    ''' <summary>
    ''' Modem type ids, as FormParametres lists them.
    ''' </summary>
    Public Enum TypeModem
        ATIM
        Adeunis
        HAC
    End Enum

    ''' <summary>
    ''' The settings of one modem. TypeModem holds a TypeModem id.
    ''' </summary>
    Public Structure ParametresModem
        Public Activer As Boolean
        Public TypeModem As Integer
        Public UtiliserPortCom As Boolean
        Public PortCom As String
        Public AdresseIp As String
        Public PortDistant As Integer
    End Structure

End Namespace

Namespace MyNetwork

    ''' <summary>
    ''' The link to one modem: a serial port, or a TCP connection, opened and read on a background
    ''' thread. The bytes received are kept in a buffer, one Char per byte.
    ''' </summary>
    Public Class ModemConnexion

        Public Event ConnexionChange(sender As Object, e As EventArgs)
        Public Event DonneesRecues(sender As Object, e As EventArgs)

        Private ReadOnly _Buffer As New Text.StringBuilder
        Private _Flux As IO.Stream
        Private _Lien As IDisposable
        Private _Thread As Threading.Thread
        Private _Fermeture As Boolean

        Public ReadOnly Property Modem As Syvivex.MyNetwork.ParametresModem
        Public ReadOnly Property Connecte As Boolean

        Public Sub OuvrirConnexion(Modem As Syvivex.MyNetwork.ParametresModem)
            FermerConnexion()
            _Modem = Modem
            _Fermeture = False
            If Modem.Activer Then
                _Thread = New Threading.Thread(AddressOf Ecouter)
                _Thread.IsBackground = True
                _Thread.Start()
            End If
        End Sub

        Private Sub Ecouter()
            Dim Octets(1023) As Byte
            Dim NbOctets As Integer

            ' The caller attaches its handlers once OuvrirConnexion has returned.
            Threading.Thread.Sleep(100)
            Try
                SyncLock Me
                    If _Fermeture Then Exit Sub
                    If _Modem.UtiliserPortCom Then _Lien = New IO.Ports.SerialPort(_Modem.PortCom) Else _Lien = New Net.Sockets.TcpClient()
                End SyncLock
                If _Modem.UtiliserPortCom Then
                    CType(_Lien, IO.Ports.SerialPort).Open()
                    _Flux = CType(_Lien, IO.Ports.SerialPort).BaseStream
                Else
                    CType(_Lien, Net.Sockets.TcpClient).Connect(Net.IPAddress.Parse(_Modem.AdresseIp), _Modem.PortDistant)
                    _Flux = CType(_Lien, Net.Sockets.TcpClient).GetStream()
                End If
                _Connecte = True
                RaiseEvent ConnexionChange(Me, EventArgs.Empty)

                Do
                    NbOctets = _Flux.Read(Octets, 0, Octets.Length)
                    If NbOctets = 0 Then Exit Do
                    SyncLock _Buffer
                        For i As Integer = 0 To NbOctets - 1
                            _Buffer.Append(ChrW(Octets(i)))
                        Next
                    End SyncLock
                    RaiseEvent DonneesRecues(Me, EventArgs.Empty)
                Loop
            Catch ex As Exception
            End Try

            ' The attempt failed or the link dropped, unless FermerConnexion closed it.
            SyncLock Me
                If _Fermeture Then Exit Sub
                _Connecte = False
                If _Lien IsNot Nothing Then _Lien.Dispose()
            End SyncLock
            RaiseEvent ConnexionChange(Me, EventArgs.Empty)
        End Sub

        Public Function ObtenirBuffer() As String
            SyncLock _Buffer
                Return _Buffer.ToString()
            End SyncLock
        End Function

        Public Sub SupprimerBuffer(Debut As Integer, Longueur As Integer)
            SyncLock _Buffer
                _Buffer.Remove(Debut, Longueur)
            End SyncLock
        End Sub

        Public Sub EnvoyerDonnees(Donnees As Byte())
            If _Connecte Then _Flux.Write(Donnees, 0, Donnees.Length)
        End Sub

        Public Sub FermerConnexion()
            SyncLock Me
                _Fermeture = True
                _Connecte = False
                If _Lien IsNot Nothing Then _Lien.Dispose()
                _Lien = Nothing
            End SyncLock
            If _Thread IsNot Nothing Then _Thread.Join()
            _Thread = Nothing
            SyncLock _Buffer
                _Buffer.Clear()
            End SyncLock
        End Sub

    End Class

End Namespace
