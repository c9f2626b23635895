Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' TCP server that accepts any number of clients, splits their incoming text into frames that start
''' with "$" and end with a line feed, and sends framed strings to every connected client.
''' </summary>
Public Class ServeurOledTcp

#Region "Evenements"

    ''' <summary>
    ''' Raised from the background threads, not the UI thread; handlers run while the client list
    ''' lock is held, except for ConnexionClient raised on accept.
    ''' </summary>
    Public Event TrameOledRecu(Trame As TrameOled)
    Public Event LogMessage(Texte As String)
    Public Event ConnexionClient()

#End Region

#Region "Commun"

    Private _MonTcpListener As TcpListener
    ''' <summary>
    ''' Shared by the accept thread, the receive thread and callers of EnvoyerData; every access
    ''' except NombreConnectes goes through _MonObjetSync.
    ''' </summary>
    Private _MesClientsConnectes As List(Of ClientsConnectes)
    Private _MonThreadEcouteTCP As Threading.Thread
    Private _MonThreadReceptionTCP As Threading.Thread

#End Region

#Region "Synchronisation"

    Private _MonObjetSync As Object = New Object()

#End Region

#Region "Init, Start, Stop"

    ''' <summary>
    ''' Starts listening on every local interface, then starts one accept thread and one polling
    ''' receive thread; if anything fails, the exception is logged and the listener and thread
    ''' fields are left as Nothing.
    ''' </summary>
    Public Sub New(Port As Integer)
        Try

            _MesClientsConnectes = New List(Of ClientsConnectes)()
            _MonTcpListener = New TcpListener(IPAddress.Any, Port)
            _MonTcpListener.Start()

            _MonThreadEcouteTCP = New Threading.Thread(AddressOf EcouterConnexionTCP)
            _MonThreadEcouteTCP.Start()

            _MonThreadReceptionTCP = New Threading.Thread(AddressOf ReceptionDataTCP)
            _MonThreadReceptionTCP.Start()

        Catch ex As Exception
            FormMain.LogException(ex)
            _MonTcpListener = Nothing
            _MonThreadEcouteTCP = Nothing
            _MonThreadReceptionTCP = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Reads the port the listener actually bound to, so passing 0 to the constructor reports the
    ''' port chosen by the system; gives 0 once the listener is gone.
    ''' </summary>
    Public ReadOnly Property PortEcoute As Integer
        Get
            If _MonTcpListener IsNot Nothing Then Return CType(_MonTcpListener.LocalEndpoint, System.Net.IPEndPoint).Port Else Return 0
        End Get
    End Property

    Public ReadOnly Property NombreConnectes As Integer
        Get
            Return _MesClientsConnectes.Count
        End Get
    End Property

#End Region

#Region "Reception"

    Private Const CARACTERE_DEBUT_TRAME As Char = "$"c
    Private Const CARACTERE_FIN_TRAME As Char = ControlChars.Lf

    Private Sub EcouterConnexionTCP()
        Dim ClientTCP As TcpClient
        Dim ClientStream As NetworkStream

        While True
            Try
                ' Blocks until a client connects; once FermerConnexion stops the listener this
                ' call throws, and the loop logs the exception and retries.
                ClientTCP = _MonTcpListener.AcceptTcpClient()
                ClientStream = ClientTCP.GetStream()

                SyncLock _MonObjetSync
                    _MesClientsConnectes.Add(New ClientsConnectes(ClientTCP, ClientStream))
                End SyncLock


                ' Raised both when a client connects and when one disconnects, so handlers can
                ' refresh the client count.
                RaiseEvent ConnexionClient()
            Catch ex As Exception
                FormMain.LogException(ex)
            End Try
        End While

    End Sub

    Private Sub ReceptionDataTCP()
        Dim i As Integer
        ' Holds at most 256 bytes per read; longer messages arrive over several passes and are
        ' joined in the client's Buffer.
        Dim data(255) As Byte
        Dim NbOctetsLus As Integer

        While (True)

            SyncLock _MonObjetSync
                ' Walks the list backwards so that RemoveAt(i) does not shift clients that have
                ' not been visited yet.
                For i = _MesClientsConnectes.Count - 1 To 0 Step -1
                    Try
                        ' Poll with a zero timeout returns at once; it is true when data is
                        ' waiting or the peer has closed.
                        If _MesClientsConnectes(i).ClientTCP.Client.Poll(0, SelectMode.SelectRead) Then
                            NbOctetsLus = _MesClientsConnectes(i).ClientStream.Read(data, 0, data.Length)
                            If NbOctetsLus > 0 Then
                                DataRecu(_MesClientsConnectes(i).Buffer, System.Text.Encoding.ASCII.GetString(data, 0, NbOctetsLus))
                            Else
                                ' A readable socket returning 0 bytes means the peer closed the
                                ' connection, so the client is closed and dropped.
                                _MesClientsConnectes(i).ClientStream.Close()
                                _MesClientsConnectes(i).ClientTCP.Close()
                                _MesClientsConnectes.RemoveAt(i)
                                RaiseEvent ConnexionClient()
                            End If
                        End If
                    Catch ex As Exception
                        FormMain.LogException(ex)
                    End Try
                Next i
            End SyncLock

            ' Waits 100 ms between passes over all clients, so reception is sampled rather than
            ' event-driven.
            System.Threading.Thread.Sleep(100)
        End While

    End Sub

    ''' <summary>
    ''' Buffer is the client's own StringBuilder, so the Append and Remove calls change it in place
    ''' and keep partial frames across calls.
    ''' </summary>
    Private Sub DataRecu(ByVal Buffer As StringBuilder, ByVal DataRecu As String)
        Dim i As Integer
        Dim DebutTrame As Integer
        Dim FinTrame As Integer
        Dim MaTrame As TrameOled

        Try

            'Ajoute les nouveaux caractères lus
            Buffer = Buffer.Append(DataRecu)
            Console.Write(DataRecu)

            'Rechercher la premiere trame complete disponible
            FinTrame = -1
            ' DebutTrame starts at 0 and moves to each "$" seen; a line feed ends a frame only if
            ' the last marked position still holds a "$".
            For i = 0 To Buffer.Length - 1
                If Buffer(i) = CARACTERE_DEBUT_TRAME Then
                    DebutTrame = i
                ElseIf Buffer(i) = CARACTERE_FIN_TRAME Then
                    FinTrame = i
                    If Buffer(DebutTrame) = CARACTERE_DEBUT_TRAME Then
                        'Une trame est trouvée
                        MaTrame = TrameOled.ObtenirTrameOled(Buffer.ToString(DebutTrame + 1, FinTrame - DebutTrame - 2))
                        RaiseEvent TrameOledRecu(MaTrame)
                        ' Pointing DebutTrame at the line feed stops a second line feed from
                        ' reusing the same "$" until a new "$" arrives.
                        DebutTrame = i
                    End If
                End If
            Next
            'Log du message recu
            RaiseEvent LogMessage(DataRecu)
            'Efface la trame lue du buffer
            If FinTrame <> -1 Then Buffer = Buffer.Remove(0, FinTrame + 1)

        Catch ex As Exception
            FormMain.LogException(ex)
            ' On any error the whole pending buffer is discarded, so a partial frame received
            ' before the error is lost.
            If Buffer.Length > 0 Then
                Buffer = Buffer.Remove(0, Buffer.Length)
            End If
        End Try

    End Sub

    Public Sub EnvoyerData(Chaine As String)
        Dim data() As Byte
        Dim i As Integer

        ' Sent frames start with "$" and end with CR LF, which matches what DataRecu expects from
        ' the other side.
        data = System.Text.Encoding.ASCII.GetBytes("$" + Chaine + ControlChars.CrLf)

        SyncLock _MonObjetSync
            ' Goes backwards because a client whose write fails is removed from the list inside
            ' the loop.
            For i = _MesClientsConnectes.Count - 1 To 0 Step -1
                Try
                    _MesClientsConnectes(i).ClientStream.Write(data, 0, data.Length)
                Catch ex As Exception
                    FormMain.LogException(ex)
                    _MesClientsConnectes(i).ClientStream.Close()
                    _MesClientsConnectes(i).ClientTCP.Close()
                    _MesClientsConnectes(i) = Nothing
                    _MesClientsConnectes.RemoveAt(i)
                End Try
            Next
        End SyncLock

    End Sub

#End Region

#Region "Fermeture"

    Public Sub FermerConnexion()
        Dim i As Integer

        Try
            If _MonTcpListener IsNot Nothing Then
                ' The listener is stopped before the threads are aborted, which also makes a
                ' blocked AcceptTcpClient throw.
                _MonTcpListener.Stop()
                _MonTcpListener = Nothing
            End If

            If _MonThreadEcouteTCP IsNot Nothing Then
                _MonThreadEcouteTCP.Abort()
                _MonThreadEcouteTCP = Nothing
            End If

            If _MonThreadReceptionTCP IsNot Nothing Then
                _MonThreadReceptionTCP.Abort()
                _MonThreadReceptionTCP = Nothing
            End If

            SyncLock _MonObjetSync
                For i = 0 To _MesClientsConnectes.Count - 1
                    _MesClientsConnectes(i).ClientStream.Close()
                    _MesClientsConnectes(i).ClientTCP.Close()
                    _MesClientsConnectes(i) = Nothing
                Next
                _MesClientsConnectes.Clear()
            End SyncLock

        Catch ex As Exception
            FormMain.LogException(ex)
        End Try
    End Sub

#End Region

#Region "Info"

    Public Function ObtenirAdresseClients() As String
        Dim Resultat As String = ""
        Dim i As Integer
        SyncLock _MonObjetSync
            For i = 0 To _MesClientsConnectes.Count - 1
                ' Builds one "address:port" line per client, each ending with CR LF; gives an
                ' empty string when no client is connected.
                Resultat = Resultat + _MesClientsConnectes(i).ToString + ControlChars.CrLf
            Next
        End SyncLock
        Return Resultat
    End Function

#End Region

End Class

Public Class ClientsConnectes
    Public ClientTCP As TcpClient
    Public ClientStream As NetworkStream
    Public Buffer As StringBuilder
    ''' <summary>
    ''' Captured once from the socket at construction, so ToString keeps using the address from when
    ''' the client connected.
    ''' </summary>
    Private Adresse As EndPoint

    Public Sub New(ClientTCP As TcpClient, ClientStream As NetworkStream)
        Me.ClientTCP = ClientTCP
        Me.ClientStream = ClientStream
        Me.Buffer = New StringBuilder()
        Me.Adresse = ClientTCP.Client.RemoteEndPoint
    End Sub

    Public Overrides Function ToString() As String
        Dim MonAdr As System.Net.IPEndPoint = CType(Adresse, System.Net.IPEndPoint)
        Return MonAdr.Address.ToString + ":" + CStr(MonAdr.Port)
    End Function
End Class
