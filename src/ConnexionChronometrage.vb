' Receives text over UDP on its own thread, reassembles lines that start with '$' and end with a
' line feed, and raises TrameOledRecu with each line parsed by TrameOled.ObtenirTrameOled. The
' constructor binds the port and starts EcouterPortUDP, which decodes each datagram with the
' default encoding and passes it to DataRecu. _Buffer keeps unfinished text between datagrams.
' Both events are raised on that receive thread. The Catch blocks only log to
' FormMain.LogException.
Imports System.Net.Sockets
Imports System.Threading
Public Class ConnexionChronometrage

    'DELEGATES
    Public Event TrameOledRecu(ByVal Trame As TrameOled)
    Public Event LogMessage(ByVal Texte As String)

    'MEMBRES
    Private _MonClientUDP As UdpClient
    Private _MonThreadClientUDP As Thread
    Private _Buffer As Text.StringBuilder

    'CONSTANTES
    Private Const CARACTERE_DEBUT_TRAME As Char = "$"c
    Private Const CARACTERE_FIN_TRAME As Char = Chr(10)

    'CONSTRUCTEURS
    Public Sub New(ByVal Port As Integer)

        ' If binding fails, the object still exists with no client, and FermerConnexion's Nothing
        ' check allows for that.
        Try

            Me._MonClientUDP = New UdpClient(Port)
            Me._Buffer = New Text.StringBuilder

            Me._MonThreadClientUDP = New Thread(AddressOf EcouterPortUDP)
            Me._MonThreadClientUDP.Start()

        Catch ex As Exception

            FormMain.LogException(ex)

        End Try

    End Sub


#Region "METHODES PRIVATES"

    Private Sub EcouterPortUDP()

        Try

            Dim RemoteIpEndPoint As New Net.IPEndPoint(Net.IPAddress.Any, 0)

            Do

                Dim ReceivedData() As Byte = Me._MonClientUDP.Receive(RemoteIpEndPoint)
                DataRecu(Text.Encoding.Default.GetString(ReceivedData))


            Loop

        Catch ex As Exception

            FormMain.LogException(ex)

        End Try

    End Sub

#End Region

#Region "METHODES PUBLIQUES"

    Public Sub FermerConnexion()

        Try

            If Me._MonClientUDP IsNot Nothing Then
                ' Closing first makes the blocked Receive in EcouterPortUDP fail, so its loop ends
                ' through its Catch.
                Me._MonClientUDP.Close()
                Me._MonThreadClientUDP.Abort()
                Me._MonClientUDP = Nothing
            End If

        Catch ex As Exception

            FormMain.LogException(ex)

        End Try
    End Sub

    Private Sub DataRecu(ByVal Data As String)

        Dim StartTramaPos As Integer

        Try

            Me._Buffer = Me._Buffer.Append(Data)
            Dim EndTramaPos As Integer = -1


            For i As Integer = 0 To Me._Buffer.Length - 1

                If Me._Buffer.Chars(i) = CARACTERE_DEBUT_TRAME Then
                    StartTramaPos = i
                ElseIf Me._Buffer.Chars(i) = CARACTERE_FIN_TRAME Then
                    EndTramaPos = i

                    If Me._Buffer.Chars(StartTramaPos) = CARACTERE_DEBUT_TRAME Then
                        ' The length drops the '$' and the character just before the line feed.
                        ' For "$ABC" + CR + LF at positions 0 to 5, it takes 5 - 0 - 2 = 3
                        ' characters, giving "ABC".
                        Dim MaTrame As TrameOled = TrameOled.ObtenirTrameOled(Me._Buffer.ToString(StartTramaPos + 1, EndTramaPos - StartTramaPos - 2))
                        RaiseEvent TrameOledRecu(MaTrame)
                        ' The start moves onto the line feed, so a second line feed with no new
                        ' '$' yields no frame.
                        StartTramaPos = i
                    End If

                End If

            Next

            RaiseEvent LogMessage(Data)

            If EndTramaPos <> -1 Then
                ' Only text after the last line feed is kept, so the next datagram can complete a
                ' frame that was split.
                Me._Buffer = Me._Buffer.Remove(0, EndTramaPos + 1)
            End If


        Catch ex As Exception

            FormMain.LogException(ex)
            If Me._Buffer.Length > 0 Then
                Me._Buffer = Me._Buffer.Remove(0, Me._Buffer.Length)
            End If

        End Try


    End Sub

#End Region

End Class
