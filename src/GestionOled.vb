' Keeps the state of a set of on-car displays and drives their radio traffic over four modem
' connections. AjouterOled takes each new frame, updates the per-display record in ListeOled and
' decides how it is queued for sending. A one-shot timer sends one queued entry per tick in round
' robin, rebroadcasts the current flag and replays frames that must be repeated until
' acknowledged. DonneesRecues parses acknowledgement frames from the modems and uses them to drop
' pending sends, mark penalties and messages as confirmed and update each display's reception
' percentage. The lists are shared between the timer thread, the modem receive handlers and
' callers; the methods here that touch them take the public VerrouListeOled lock.
Imports System.Text
Imports System.Timers
Imports Syvivex.MyTrace
Imports MyNetwork
Imports OledMessenger.FormMain

Public Class GestionOled
    ''' <summary>
    ''' Four connections, indices 0 to 3, created in the constructor and matched by position with
    ''' the entries of the Modems configuration passed to OuvrirConnexion.
    ''' </summary>
    Private ReadOnly Modems(3) As ModemConnexion
    ''' <summary>
    ''' Code page 28591 maps each character code 0 to 255 to one byte of the same value, so received
    ''' characters turn back into the raw frame bytes used for the length, position and CRC checks
    ''' in DonneesRecues.
    ''' </summary>
    Private _Encodage As Encoding = System.Text.Encoding.GetEncoding(28591)

    ''' <summary>
    ''' One-shot timer: AutoReset is False and the Elapsed handler restarts it at its end, so ticks
    ''' never overlap and the real period is the interval plus the handler's run time.
    ''' </summary>
    Private WithEvents _MonTimer As Timer
    ''' <summary>
    ''' One record per display, re-sorted with ItemOledComparer whenever a display is added or its
    ''' Numero changes.
    ''' </summary>
    Private _ListeOled As New List(Of ItemOled)
    ''' <summary>
    ''' Frames replayed every 21 ticks until acknowledged or until their CompteurSuppression runs
    ''' out; holds per-display commands and info flags.
    ''' </summary>
    Private _ListeOledEnvoi2 As New List(Of ItemOledEnvoi2)
    ''' <summary>
    ''' Last ChaineRecu per OLED for Temps and Ecart frames, so AjouterOled can ignore an unchanged
    ''' one.
    ''' </summary>
    Private ReadOnly _OledDernierMessage As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' Position in _ListeOledEnvoi of the entry the next timer tick sends.
    ''' </summary>
    Private _IndexOledEnvoi As Integer = 0
    ''' <summary>
    ''' Send queue walked round robin by the timer; each entry is sent CompteurEnvoi times and then
    ''' removed.
    ''' </summary>
    Private _ListeOledEnvoi As New List(Of ItemOledEnvoi)
    ''' <summary>
    ''' Index in _ListeOledEnvoi of the last sent entry that still has repeats left, or -1; an
    ''' acknowledgement for its OLED removes it so no further repeats go out.
    ''' </summary>
    Private _IndexOledAck As Integer = -1
    ''' <summary>
    ''' OLED number and frame type of the last non-broadcast frame sent; a short acknowledgement
    ''' carries no position, so DonneesRecues credits it to these.
    ''' </summary>
    Private _OledAck As Integer = 0
    Private _OledTypeAck As TrameOled.TypeTrame = TrameOled.TypeTrame.Temps

    Private ReadOnly _Buffer As New StringBuilder()
    ''' <summary>
    ''' Guards all lists and counters. Monitor locks are reentrant, so AjouterOled can take it again
    ''' when called from the timer handler, which already holds it.
    ''' </summary>
    Public VerrouListeOled As New Object


    Private Const TEXTE_MAX_CARACTERE = 16000
    Private Const TEXTE_SUPPRIME_CARACTERE = 2000

    ''' <summary>
    ''' The timer resends the current flag once _CompteurDrapeau exceeds 50, that is on the 51st
    ''' tick, about 5.1 s at the default 100 ms.
    ''' </summary>
    Private Const COMPTEUR_DRAPEAU = 50
    ''' <summary>
    ''' A replay entry is resent when its tick counter exceeds 20, so every 21 ticks.
    ''' </summary>
    Private Const COMPTEUR_MESSAGE = 4 * 5
    ''' <summary>
    ''' Replays given to a per-display command before it is dropped unacknowledged; 180 replays of
    ''' 21 ticks at 100 ms is about 378 s plus handler time.
    ''' </summary>
    Private Const COMPTEUR_MESSAGE_MAX = 180
    ''' <summary>
    ''' Replay rounds for info flags (DrapeauRougeJaune, DrapeauBlanc, ArreterEnvoiDrapeauInfo): 90.
    ''' </summary>
    Private Const COMPTEUR_DRAPEAU_INFO As Integer = 6 * 15

    'Trame ACK
    Private ReadOnly TRAME_ACK_OLED() As String = {ChrW(6), "k", ChrW(28)}
    ''' <summary>
    ''' Header of the long acknowledgement, which then carries its own length, type, position, data
    ''' and CRC; TRAME_ACK_OLED above is the three-character short form without position.
    ''' </summary>
    Private ReadOnly TRAME_ACK_OLED_REPONSE() As String = {Chr(170), Chr(170), Chr(212), Chr(212)}
    ''' <summary>
    ''' Ticks since the flag was last queued for broadcast; AjouterOled resets it to 0 for each
    ''' broadcast flag frame.
    ''' </summary>
    Private _CompteurDrapeau As Integer = 0
    ''' <summary>
    ''' Current flag state; while it is ArreterEnvoiDrapeau, its starting value, AjouterOled queues
    ''' no Temps, Ecart or TempsStand frame for the radio.
    ''' </summary>
    Private _Drapeau As TrameOled.TypeTrame = TrameOled.TypeTrame.ArreterEnvoiDrapeau
    Private _DongleConnecte As Boolean
    Public Event AckOledRecu(Texte As String)
    Public Event LogMessage(Texte As String)
    Public Event ConnexionModemChange()

    ''' <summary>
    ''' IndexModem must be 0 to 3.
    ''' </summary>
    Public ReadOnly Property ModemConnecte(IndexModem As Integer) As Boolean
        Get
            Return Modems(IndexModem).Connecte
        End Get
    End Property

    ''' <summary>
    ''' Paces the send queue: one entry goes out per tick.
    ''' </summary>
    Public Property TimerEnvoi As Integer
        Get
            Return _MonTimer.Interval
        End Get
        Set(value As Integer)
            _MonTimer.Interval = value
        End Set
    End Property

    ''' <summary>
    ''' Returned without taking VerrouListeOled, while the timer and receive threads change the same
    ''' list.
    ''' </summary>
    Public ReadOnly Property ListeOled As List(Of ItemOled)
        Get
            Return _ListeOled
        End Get
    End Property

    Public ReadOnly Property Drapeau As TrameOled.TypeTrame
        Get
            Return _Drapeau
        End Get
    End Property
    ''' <summary>
    ''' When False, EnvoiMessageRadio sends nothing, yet the queues still advance and entries are
    ''' still counted down and removed.
    ''' </summary>
    Public Property DongleConnecte As Boolean
        Get
            Return _DongleConnecte
        End Get
        Set(value As Boolean)
            _DongleConnecte = value
        End Set
    End Property

    ''' <summary>
    ''' The timer starts at once, so the queue is processed even before OuvrirConnexion is called.
    ''' </summary>
    Public Sub New()
        _MonTimer = New Timer(100)
        _MonTimer.AutoReset = False

        For i As Integer = 0 To Modems.Length - 1
            Modems(i) = New ModemConnexion()
        Next

        _MonTimer.Start()
    End Sub

    ''' <summary>
    ''' Opens each connection with the configuration at the same index and subscribes to its events;
    ''' an exception stops the loop, leaving later modems unopened, and is only traced.
    ''' </summary>
    Public Sub OuvrirConnexion(Modems As Modems)
        Try
            For i As Integer = 0 To Me.Modems.Length - 1
                Me.Modems(i).OuvrirConnexion(Modems.Modem(i))
                AddHandler Me.Modems(i).ConnexionChange, AddressOf ConnexionChange
                AddHandler Me.Modems(i).DonneesRecues, AddressOf DonneesRecues
            Next
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Reverses OuvrirConnexion, removing the handlers before each connection is closed.
    ''' </summary>
    Public Sub FermerConnexion()
        Try
            For i As Integer = 0 To Me.Modems.Length - 1
                RemoveHandler Me.Modems(i).ConnexionChange, AddressOf ConnexionChange
                RemoveHandler Me.Modems(i).DonneesRecues, AddressOf DonneesRecues
                Me.Modems(i).FermerConnexion()
            Next
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Relays any modem's connection change without saying which one; listeners query
    ''' ModemConnecte.
    ''' </summary>
    Private Sub ConnexionChange(sender As Object, e As EventArgs)
        RaiseEvent ConnexionModemChange()
    End Sub

    ''' <summary>
    ''' Scans the whole buffered input with one counter, CompteurAck, matched first against the long
    ''' header and otherwise against the short form; each acknowledgement found is applied and
    ''' reported, then the buffer is cut after the last one.
    ''' </summary>
    Private Sub DonneesRecues(sender As Object, e As EventArgs)
        Dim Index As Integer
        Dim MaTrameInfoFin As Integer
        Dim TypeTrame As TrameOled.TypeTrame
        Dim i As Integer
        Dim CompteurAck As Integer = 0
        Dim Position As Integer
        Dim Longueur As Integer
        Dim Texte As String
        Dim TrameAck As Boolean
        Dim Octets As Byte()
        Dim MesData As StringBuilder = Nothing
        Dim Message As String

        Dim MonModem As ModemConnexion = CType(sender, ModemConnexion)
        Message = MonModem.ObtenirBuffer()

        Try
            CompteurAck = 0
            MaTrameInfoFin = -1
            TrameAck = False
            Position = 0

            For Index = 0 To Message.Length - 1
                If Message(Index) = TRAME_ACK_OLED_REPONSE(CompteurAck) Then
                    CompteurAck += 1
                    If CompteurAck = TRAME_ACK_OLED_REPONSE.Length Then
                        ' Header complete: the next character is the length byte L and the frame
                        ' is the L+1 characters starting at it. If the length byte or the rest has
                        ' not arrived yet, the counter resets without consuming the partial frame.
                        If Index + 1 <= Message.Length - 1 Then
                            Index += 1
                            Longueur = Asc(Message(Index))

                            If Index + Longueur <= Message.Length - 1 Then
                                ' Example: L = 6 gives 7 bytes [6, type, posHi, posLo, data,
                                ' crcHi, crcLo]. The last two bytes read big-endian must equal
                                ' ItemOledEnvoi.CalculerCRC16 over the frame from offset 0 with
                                ' Octets.Length - 3 as its bound; position is posHi*256+posLo, so
                                ' 1 and 44 give 300.
                                Octets = _Encodage.GetBytes(Message.Substring(Index, Longueur + 1))

                                If Octets(Octets.Length - 2) * 256 + Octets(Octets.Length - 1) = ItemOledEnvoi.CalculerCRC16(Octets, 0, Octets.Length - 3) Then
                                    TrameAck = True
                                    TypeTrame = CType(Octets(1), TrameOled.TypeTrame)
                                    Position = Octets(2) * 256 + Octets(3)

                                    If MesData Is Nothing Then
                                        MesData = New StringBuilder()
                                    Else
                                        MesData.Remove(0, MesData.Length)
                                    End If
                                    ' Data bytes become a space-separated decimal list, with 255
                                    ' shown as "*"; for VitesseGps this text becomes the display's
                                    ' speed.
                                    For i = 4 To Octets.Length - 3
                                        If Octets(i) <> 255 Then
                                            MesData.Append(Octets(i).ToString + " ")
                                        Else
                                            MesData.Append("* ")
                                        End If
                                    Next
                                    ' Skips the rest of the frame so its bytes are not rescanned
                                    ' as header characters; MaTrameInfoFin marks the first
                                    ' character after it.
                                    Index += Longueur
                                    MaTrameInfoFin = Index + 1
                                Else
                                    ' CRC mismatch: the frame is ignored and scanning resumes
                                    ' right after its length byte.
                                    CompteurAck = 0
                                    Position = 0
                                    TrameAck = False
                                End If

                            Else
                                CompteurAck = 0
                            End If

                        Else
                            CompteurAck = 0
                        End If
                    End If
                ElseIf CompteurAck < TRAME_ACK_OLED.Length AndAlso Message(Index) = TRAME_ACK_OLED(CompteurAck) Then
                    CompteurAck += 1
                    If CompteurAck = TRAME_ACK_OLED.Length Then
                        TrameAck = True
                        MaTrameInfoFin = Index + 1
                    End If
                Else
                    ' Any mismatch restarts matching from the next character; the mismatching
                    ' character itself is not tested as a header start.
                    CompteurAck = 0
                    Position = 0
                    TrameAck = False
                End If
                If TrameAck Then
                    SyncLock VerrouListeOled
                        ' Position 0, from the short form or a long frame reporting 0, is credited
                        ' to the display and type of the last non-broadcast frame sent.
                        If Position = 0 Then
                            Position = _OledAck
                            TypeTrame = _OledTypeAck
                        End If
                        If TypeTrame = TrameOled.TypeTrame.Temps OrElse TypeTrame = TrameOled.TypeTrame.Ecart OrElse TypeTrame = TrameOled.TypeTrame.TempsStand Then
                            ' Time acknowledgements raise the rate of the display they name.
                            i = ObtenirIndexOled(Position)
                            If i <> -1 Then
                                _ListeOled(i).ImageAckRecu = 1
                                _ListeOled(i).NbAckRecu += 1
                                _ListeOled(i).MaTrameOled.Pourcentage = CalculerPourcentage(i)
                            End If
                        Else
                            ' Removes the replay entry of the same display and type, so it is not
                            ' sent again.
                            i = ObtenirIndexOledEnvoi2(Position, TypeTrame)
                            If i <> -1 Then
                                _ListeOledEnvoi2.RemoveAt(i)
                            End If
                            i = ObtenirIndexOled(Position)
                            If i <> -1 Then
                                ' The penalty and message state follows the acknowledged type.
                                Select Case TypeTrame
                                    Case TrameOled.TypeTrame.StopAndGo
                                        _ListeOled(i).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.StopAndGoACK
                                    Case TrameOled.TypeTrame.DriveThrough
                                        _ListeOled(i).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.DriveThroughACK
                                    Case TrameOled.TypeTrame.DrapeauNoir
                                        _ListeOled(i).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.DrapeauNoirACK
                                    Case TrameOled.TypeTrame.DrapeauNoirBlanc
                                        _ListeOled(i).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.DrapeauNoirBlancAck
                                    Case TrameOled.TypeTrame.DrapeauNoirOrange
                                        _ListeOled(i).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.DrapeauNoirOrangeAck
                                    Case TrameOled.TypeTrame.AnnulerPenalite
                                        _ListeOled(i).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.Aucune
                                    Case TrameOled.TypeTrame.Message1
                                        ' NUL characters at either end of the stored message are
                                        ' stripped once it is confirmed.
                                        _ListeOled(i).MaTrameOled.Message = _ListeOled(i).MaTrameOled.Message.Trim(Chr(0))
                                        _ListeOled(i).MaTrameOled.MessageACK = True
                                    Case TrameOled.TypeTrame.CoordonneesGps
                                        _ListeOled(i).MaTrameOled.ReponseCoordonneesGPS = "OK"
                                    Case TrameOled.TypeTrame.VitesseGps
                                        ' MesData is only set by a long frame; if none was parsed
                                        ' in this call, the speed stays unchanged.
                                        If MesData IsNot Nothing Then _ListeOled(i).MaTrameOled.VitesseGPS = MesData.ToString()
                                End Select
                            End If
                        End If

                        ' If the entry awaiting an acknowledgement belongs to this display,
                        ' removing it cancels its remaining repeats.
                        If _IndexOledAck <> -1 AndAlso _IndexOledAck < _ListeOledEnvoi.Count AndAlso _ListeOledEnvoi(_IndexOledAck).MaTrameOled.OLED = Position Then
                            _ListeOledEnvoi.RemoveAt(_IndexOledAck)
                            _IndexOledAck = -1
                        End If


                        ' Example: position 42 gives "00042 (ACK)".
                        Texte = Position.ToString("D5") + " (ACK)"
                    End SyncLock

                    TrameAck = False

                    CompteurAck = 0
                    Position = 0
                    ' Raised after the lock is released, once per acknowledgement, so one buffer
                    ' may fire several events.
                    RaiseEvent AckOledRecu(Texte)
                End If
            Next
            'I avait un ack
            If MaTrameInfoFin <> -1 Then
                ' Consumes everything up to the end of the last acknowledgement; anything after
                ' it, such as a partial frame, stays for the next call.
                MonModem.SupprimerBuffer(0, MaTrameInfoFin)
            Else
                'Aucun Ack
                If Message.Length > 1024 Then
                    ' Without an acknowledgement only the newest 1024 characters are kept, so a
                    ' partial frame at the end survives while noise cannot grow the buffer without
                    ' bound.
                    MonModem.SupprimerBuffer(0, Message.Length - 1024)
                End If
            End If
        Catch ex As Exception
            FormMain.LogException(ex)
            ' On any error the whole buffer read in this call is discarded.
            MonModem.SupprimerBuffer(0, Message.Length)
        End Try
    End Sub

    ''' <summary>
    ''' Linear search by OLED number, -1 when absent; each caller here already holds
    ''' VerrouListeOled.
    ''' </summary>
    Private Function ObtenirIndexOled(OLED As Integer) As Integer
        For Index As Integer = 0 To _ListeOled.Count - 1
            If _ListeOled(Index).MaTrameOled.OLED = OLED Then
                Return Index
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Used for displays with OLED 0, which are found by their AfficheurLed number instead.
    ''' </summary>
    Private Function ObtenirIndexAfficheurLed(AfficheurLed As Integer) As Integer
        For Index As Integer = 0 To _ListeOled.Count - 1
            If _ListeOled(Index).MaTrameOled.AfficheurLed = AfficheurLed Then
                Return Index
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Matches both display and frame type, so an acknowledgement of one type does not cancel a
    ''' pending frame of another.
    ''' </summary>
    Private Function ObtenirIndexOledEnvoi2(OLED As Integer, Type As TrameOled.TypeTrame) As Integer
        For Index As Integer = 0 To _ListeOledEnvoi2.Count - 1
            If _ListeOledEnvoi2(Index).MaTrameOled.OLED = OLED AndAlso _ListeOledEnvoi2(Index).MaTrameOled.MonTypeTrame = Type Then
                Return Index
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns the OLED number of the first display whose Numero equals the given one under ordinal
    ''' comparison, or -1.
    ''' </summary>
    Public Function ObtenirOled(Numero As String) As Integer
        SyncLock VerrouListeOled
            For i As Integer = 0 To _ListeOled.Count - 1
                If String.CompareOrdinal(_ListeOled(i).MaTrameOled.Numero, Numero) = 0 Then
                    Return _ListeOled(i).MaTrameOled.OLED
                End If
            Next
        End SyncLock
        Return -1
    End Function

    ''' <summary>
    ''' With TousLesOled False, lists only displays whose GPS position reply is still "", which
    ''' stays so until an acknowledgement sets "OK".
    ''' </summary>
    Public Function ObtenirOledCoordonneesGPS(TousLesOled As Boolean) As Integer()
        Dim Result As New List(Of Integer)

        SyncLock VerrouListeOled
            For i As Integer = 0 To _ListeOled.Count - 1
                If TousLesOled OrElse _ListeOled(i).MaTrameOled.ReponseCoordonneesGPS = "" Then
                    Result.Add(_ListeOled(i).MaTrameOled.OLED)
                End If
            Next
        End SyncLock

        Return Result.ToArray()
    End Function
    ''' <summary>
    ''' Same selection for speed: VitesseGPS stays "" until a VitesseGps acknowledgement fills it
    ''' with the data bytes.
    ''' </summary>
    Public Function ObtenirOledVitesseGPS(TousLesOled As Boolean) As Integer()
        Dim Result As New List(Of Integer)

        SyncLock VerrouListeOled
            For i As Integer = 0 To _ListeOled.Count - 1
                If TousLesOled OrElse _ListeOled(i).MaTrameOled.VitesseGPS = "" Then
                    Result.Add(_ListeOled(i).MaTrameOled.OLED)
                End If
            Next
        End SyncLock

        Return Result.ToArray()
    End Function

    ''' <summary>
    ''' Routes by modem type: Classique modems carry OLED 1 to 300, the others OLED above 300 and
    ''' displays with a non-zero AfficheurLed. A frame with OLED 0 and no AfficheurLed goes to none.
    ''' </summary>
    Private Sub EnvoiMessageRadio(OledEnvoi As ItemOledEnvoi)
        If OledEnvoi.MessageRadio IsNot Nothing Then
            If _DongleConnecte Then
                For i As Integer = 0 To Modems.Length - 1
                    If Modems(i).Modem.TypeModem = OledMessenger.Modems.TypeModemEnum.Classique Then
                        If OledEnvoi.MaTrameOled.OLED <> 0 AndAlso OledEnvoi.MaTrameOled.OLED <= 300 Then
                            Modems(i).EnvoyerDonnees(OledEnvoi.MessageRadio)
                        End If
                    Else
                        If OledEnvoi.MaTrameOled.OLED > 300 OrElse OledEnvoi.MaTrameOled.AfficheurLed <> 0 Then
                            Modems(i).EnvoyerDonnees(OledEnvoi.MessageRadio)
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the GPS answer of the given type on queued frames and drops every replay entry of
    ''' that type; with SupprimerTexte it also clears the answer held for each display, so
    ''' ObtenirOledCoordonneesGPS or ObtenirOledVitesseGPS with False lists them again.
    ''' </summary>
    Public Sub SupprimerOledEnvoi(TypeTrame As TrameOled.TypeTrame, SupprimerTexte As Boolean)
        Dim Index As Integer

        SyncLock VerrouListeOled
            For Index = 0 To _ListeOledEnvoi.Count - 1
                If TypeTrame = TrameOled.TypeTrame.CoordonneesGps Then
                    _ListeOledEnvoi(Index).MaTrameOled.ReponseCoordonneesGPS = ""
                ElseIf TypeTrame = TrameOled.TypeTrame.VitesseGps Then
                    _ListeOledEnvoi(Index).MaTrameOled.VitesseGPS = ""
                End If
            Next

            For Index = _ListeOledEnvoi2.Count - 1 To 0 Step -1
                If _ListeOledEnvoi2(Index).MaTrameOled.MonTypeTrame = TypeTrame Then
                    _ListeOledEnvoi2.RemoveAt(Index)
                End If
            Next
            If SupprimerTexte Then
                For Index = 0 To _ListeOled.Count - 1
                    If TypeTrame = TrameOled.TypeTrame.CoordonneesGps Then
                        _ListeOled(Index).MaTrameOled.ReponseCoordonneesGPS = ""
                    ElseIf TypeTrame = TrameOled.TypeTrame.VitesseGps Then
                        _ListeOled(Index).MaTrameOled.VitesseGPS = ""
                    End If
                Next
            End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Registers a frame and decides how it is sent. Time frames go to the send queue, merged with
    ''' a pending time entry for the same display, and are counted for the reception percentage.
    ''' Per-display commands also get a replay entry, broadcast flags share one flag entry, and info
    ''' flags get a replay entry plus one immediate send. NbEnvoiMax sets how often the queued entry
    ''' is sent; it is forced to 1 for per-display commands, which the replay list repeats.
    ''' </summary>
    Public Sub AjouterOled(MaTrameOled As TrameOled, NbEnvoiMax As Integer)
        Dim Index As Integer
        Dim Index2 As Integer
        Dim AjoutOled As Boolean = False
        Dim IndexOledEnvoi As Integer

        If MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.Temps OrElse MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.Ecart Then
            SyncLock VerrouListeOled
            ' An identical string for the same display is ignored entirely, so unchanged timing is
            ' neither counted nor resent; Exit Sub releases the lock. RemiseZero and
            ' ArreterEnvoiDrapeau broadcasts clear this cache.
            If _OledDernierMessage.ContainsKey(MaTrameOled.OLED) Then
                If String.CompareOrdinal(_OledDernierMessage(MaTrameOled.OLED), MaTrameOled.ChaineRecu) = 0 Then
                    Exit Sub
                Else
                    _OledDernierMessage(MaTrameOled.OLED) = MaTrameOled.ChaineRecu
                End If
            Else
                _OledDernierMessage.Add(MaTrameOled.OLED, MaTrameOled.ChaineRecu)
            End If
            End SyncLock
        End If

        IndexOledEnvoi = -1
        SyncLock VerrouListeOled
            Try
                ' Broadcast frames update no display record.
                If MaTrameOled.OLED <> TrameOled.ADRESSE_BROADCAST Then
                    'Chercher le numéro d'OLED
                    If MaTrameOled.OLED <> 0 Then
                        Index = ObtenirIndexOled(MaTrameOled.OLED)
                    Else
                        Index = ObtenirIndexAfficheurLed(MaTrameOled.AfficheurLed)
                    End If

                    If Index = -1 Then
                        ' A new display is created from the frame itself, and the list is
                        ' re-sorted further down.
                        _ListeOled.Add(New ItemOled(MaTrameOled))
                        Index = _ListeOled.Count - 1
                        AjoutOled = True
                    End If

                    _ListeOled(Index).MaTrameOled.MonTypeTrame = MaTrameOled.MonTypeTrame
                    ' An empty Numero never overwrites a known one; a changed one forces a
                    ' re-sort.
                    If MaTrameOled.Numero <> "" AndAlso _ListeOled(Index).MaTrameOled.Numero <> MaTrameOled.Numero Then
                        _ListeOled(Index).MaTrameOled.Numero = MaTrameOled.Numero
                        AjoutOled = True
                    End If


                    ' Ecart frames carry only the next-gap fields and TempsStand only the time, so
                    ' other stored fields are kept.
                    Select Case MaTrameOled.MonTypeTrame
                        Case TrameOled.TypeTrame.Temps
                            _ListeOled(Index).MaTrameOled.Position = MaTrameOled.Position
                            _ListeOled(Index).MaTrameOled.Tours = MaTrameOled.Tours
                            _ListeOled(Index).MaTrameOled.CouleurPositionTours = MaTrameOled.CouleurPositionTours
                            _ListeOled(Index).MaTrameOled.Temps = MaTrameOled.Temps
                            _ListeOled(Index).MaTrameOled.CouleurTemps = MaTrameOled.CouleurTemps
                            _ListeOled(Index).MaTrameOled.TempsChaine = MaTrameOled.TempsChaine
                            _ListeOled(Index).MaTrameOled.EcartPrec = MaTrameOled.EcartPrec
                            _ListeOled(Index).MaTrameOled.CouleurEcartPrec = MaTrameOled.CouleurEcartPrec
                            _ListeOled(Index).MaTrameOled.EcartPrecTour = MaTrameOled.EcartPrecTour
                            _ListeOled(Index).MaTrameOled.EcartPrecChaine = MaTrameOled.EcartPrecChaine
                            _ListeOled(Index).MaTrameOled.EcartSuiv = MaTrameOled.EcartSuiv
                            _ListeOled(Index).MaTrameOled.CouleurEcartSuiv = MaTrameOled.CouleurEcartSuiv
                            _ListeOled(Index).MaTrameOled.EcartSuivTour = MaTrameOled.EcartSuivTour
                            _ListeOled(Index).MaTrameOled.EcartSuivChaine = MaTrameOled.EcartSuivChaine
                        Case TrameOled.TypeTrame.Ecart
                            _ListeOled(Index).MaTrameOled.EcartSuiv = MaTrameOled.EcartSuiv
                            _ListeOled(Index).MaTrameOled.CouleurEcartSuiv = MaTrameOled.CouleurEcartSuiv
                            _ListeOled(Index).MaTrameOled.EcartSuivTour = MaTrameOled.EcartSuivTour
                            _ListeOled(Index).MaTrameOled.EcartSuivChaine = MaTrameOled.EcartSuivChaine
                        Case TrameOled.TypeTrame.TempsStand
                            _ListeOled(Index).MaTrameOled.Temps = MaTrameOled.Temps
                        Case TrameOled.TypeTrame.StopAndGo
                            _ListeOled(Index).MaTrameOled.Penalite = "Stop And Go"
                            _ListeOled(Index).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.StopAndGo
                        Case TrameOled.TypeTrame.DriveThrough
                            _ListeOled(Index).MaTrameOled.Penalite = "Drive Through"
                            _ListeOled(Index).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.DriveThrough
                        Case TrameOled.TypeTrame.DrapeauNoir
                            _ListeOled(Index).MaTrameOled.Penalite = "Black Flag"
                            _ListeOled(Index).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.DrapeauNoir
                        Case TrameOled.TypeTrame.DrapeauNoirBlanc
                            _ListeOled(Index).MaTrameOled.Penalite = "Black White Flag"
                            _ListeOled(Index).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.DrapeauNoirBlanc
                        Case TrameOled.TypeTrame.DrapeauNoirOrange
                            _ListeOled(Index).MaTrameOled.Penalite = "Black Orange Flag"
                            _ListeOled(Index).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.DrapeauNoirOrange
                        Case TrameOled.TypeTrame.AnnulerPenalite
                            _ListeOled(Index).MaTrameOled.Penalite = ""
                            _ListeOled(Index).MaTrameOled.MonTypePenalite = TrameOled.TypePenalite.CancelPenality
                        Case TrameOled.TypeTrame.Message1
                            _ListeOled(Index).MaTrameOled.Message = MaTrameOled.Message
                            _ListeOled(Index).MaTrameOled.MessageACK = False
                        Case TrameOled.TypeTrame.CoordonneesGps
                            _ListeOled(Index).MaTrameOled.ReponseCoordonneesGPS = ""
                        Case TrameOled.TypeTrame.VitesseGps
                            _ListeOled(Index).MaTrameOled.VitesseGPS = ""
                    End Select

                    ' Each time frame raises the expected acknowledgement count, lowering the
                    ' percentage until its acknowledgement arrives and sets ImageAckRecu back to
                    ' 1.
                    If MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.Temps OrElse MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.Ecart OrElse MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.TempsStand Then
                        _ListeOled(Index).ImageAckRecu = 0
                        _ListeOled(Index).NbAckAttendu += 1
                        _ListeOled(Index).MaTrameOled.Pourcentage = CalculerPourcentage(Index)
                        _ListeOled(Index).MaTrameOled.Heure = DateTime.Now.ToLongTimeString()
                    Else
                        IndexOledEnvoi = -1
                        ' One replay entry per display: a new command replaces the pending one
                        ' whatever its type, and the remaining rounds carry over.
                        For i As Integer = 0 To _ListeOledEnvoi2.Count - 1
                            If _ListeOledEnvoi2(i).MaTrameOled.OLED = MaTrameOled.OLED Then
                                IndexOledEnvoi = i
                                Exit For
                            End If
                        Next
                        If IndexOledEnvoi = -1 Then
                            _ListeOledEnvoi2.Add(New ItemOledEnvoi2(MaTrameOled, COMPTEUR_MESSAGE_MAX))
                        Else
                            _ListeOledEnvoi2(IndexOledEnvoi).MaTrameOled = MaTrameOled
                        End If

                        ' Sent once now; further sends come from the replay list every 21 ticks.
                        NbEnvoiMax = 1
                    End If

                    If AjoutOled Then
                        _ListeOled.Sort(New ItemOledComparer())
                    End If


                End If

                'Préparation de l'envoi à la radio
                Select Case MaTrameOled.MonTypeTrame
                    Case TrameOled.TypeTrame.Temps,
                        TrameOled.TypeTrame.Ecart,
                        TrameOled.TypeTrame.TempsStand
                        ' Time frames for OLED 0 or broadcast take the Else branch.
                        If MaTrameOled.OLED <> 0 AndAlso MaTrameOled.OLED <> TrameOled.ADRESSE_BROADCAST Then
                            'Recherche s'il n'est pas déjà à envoyer

                            IndexOledEnvoi = -1
                            For Index = 0 To _ListeOledEnvoi.Count - 1
                                If _ListeOledEnvoi(Index).MaTrameOled.OLED = MaTrameOled.OLED Then
                                    'TempStand mode Ecart !
                                    If _ListeOledEnvoi(Index).MaTrameOled.MonTypeTrame <> TrameOled.TypeTrame.TempsStand AndAlso (_ListeOledEnvoi(Index).MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.Temps OrElse _ListeOledEnvoi(Index).MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.Ecart) Then
                                        IndexOledEnvoi = Index
                                        Exit For
                                    End If
                                End If
                            Next
                            ' Merge: the queued entry takes the new values instead of a second
                            ' entry being queued. TempsStand turns it into TempsStand; Temps or
                            ' Ecart keep it Temps, with Ecart copying only the next gap.
                            If IndexOledEnvoi <> -1 Then
                                'On modifie le temps

                                If MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.TempsStand Then
                                    _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.TempsStand
                                    _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.Temps = MaTrameOled.Temps
                                Else
                                    _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.Temps
                                    If MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.Ecart Then
                                        _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.EcartSuiv = MaTrameOled.EcartSuiv
                                        _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.EcartSuivTour = MaTrameOled.EcartSuivTour
                                    Else
                                        _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.Position = MaTrameOled.Position
                                        _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.Tours = MaTrameOled.Tours
                                        _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.Temps = MaTrameOled.Temps
                                        _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.EcartPrec = MaTrameOled.EcartPrec
                                        _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.EcartPrecTour = MaTrameOled.EcartPrecTour
                                        _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.EcartSuiv = MaTrameOled.EcartSuiv
                                        _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.EcartSuivTour = MaTrameOled.EcartSuivTour
                                    End If
                                End If

                                ' The superseded frame was counted as expected but will never be
                                ' sent, so the count is taken back. Example: 3 expected and 3
                                ' received is 100%, the new frame makes it 75%, the merge restores
                                ' 100%.
                                Index2 = ObtenirIndexOled(MaTrameOled.OLED)
                                If Index2 <> -1 Then
                                    _ListeOled(Index2).NbAckAttendu -= 1
                                    _ListeOled(Index2).MaTrameOled.Pourcentage = CalculerPourcentage(Index2)
                                End If
                            Else

                                ' While the flag state is ArreterEnvoiDrapeau no time frame is
                                ' queued, though the display record above is still updated.
                                If _Drapeau <> TrameOled.TypeTrame.ArreterEnvoiDrapeau Then
                                    _ListeOledEnvoi.Add(New ItemOledEnvoi(MaTrameOled))
                                    IndexOledEnvoi = _ListeOledEnvoi.Count - 1
                                End If
                            End If
                        Else
                            ' Without a display number, only Temps frames of sector 0 go to the
                            ' radio, again only while a flag other than ArreterEnvoiDrapeau is
                            ' set.
                            If MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.Temps AndAlso MaTrameOled.NumeroSecteur = 0 Then
                                If _Drapeau <> TrameOled.TypeTrame.ArreterEnvoiDrapeau Then

                                    _ListeOledEnvoi.Add(New ItemOledEnvoi(MaTrameOled))
                                    IndexOledEnvoi = _ListeOledEnvoi.Count - 1

                                End If
                            End If
                        End If

                    Case TrameOled.TypeTrame.DrapeauJaune,
                        TrameOled.TypeTrame.DrapeauRouge,
                        TrameOled.TypeTrame.SafetyCar,
                        TrameOled.TypeTrame.SecteurJaune,
                        TrameOled.TypeTrame.DrapeauVert,
                        TrameOled.TypeTrame.ArreterEnvoiDrapeau
                        ' Only broadcast flags change the flag state; a flag addressed to one
                        ' display queues nothing.
                        If MaTrameOled.OLED = TrameOled.ADRESSE_BROADCAST Then
                            _CompteurDrapeau = 0
                            _Drapeau = MaTrameOled.MonTypeTrame
                            'Chercher s'il n'existe pas déjà un Drapeau
                            IndexOledEnvoi = -1
                            For Index = 0 To _ListeOledEnvoi.Count - 1
                                ' A pending broadcast holding a track flag, DrapeauVert to DrapeauRouge
                                ' or SecteurJaune, is reused, so only one flag entry is queued at a time.
                                If _ListeOledEnvoi(Index).MaTrameOled.OLED = MaTrameOled.OLED AndAlso
                                    ((_ListeOledEnvoi(Index).MaTrameOled.MonTypeTrame >= TrameOled.TypeTrame.DrapeauVert AndAlso
                                    _ListeOledEnvoi(Index).MaTrameOled.MonTypeTrame <= TrameOled.TypeTrame.DrapeauRouge) OrElse
                                    _ListeOledEnvoi(Index).MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.SecteurJaune) Then

                                    IndexOledEnvoi = Index
                                    Exit For
                                End If
                            Next
                            ' Stopping flags forgets the last times, so the next Temps and Ecart
                            ' frames are accepted even if unchanged.
                            If MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.ArreterEnvoiDrapeau Then
                                _OledDernierMessage.Clear()
                            End If

                            If IndexOledEnvoi <> -1 Then
                                _ListeOledEnvoi(IndexOledEnvoi).MaTrameOled.MonTypeTrame = MaTrameOled.MonTypeTrame
                            Else
                                _ListeOledEnvoi.Add(New ItemOledEnvoi(MaTrameOled))
                                IndexOledEnvoi = _ListeOledEnvoi.Count - 1
                            End If
                            ' The flag entry is sent on the very next tick, ahead of the round
                            ' robin.
                            _IndexOledEnvoi = IndexOledEnvoi
                        End If

                    Case TrameOled.TypeTrame.DrapeauRougeJaune,
                    TrameOled.TypeTrame.DrapeauBlanc,
                    TrameOled.TypeTrame.ArreterEnvoiDrapeauInfo
                        IndexOledEnvoi = -1
                        For Index = 0 To _ListeOledEnvoi2.Count - 1
                            If _ListeOledEnvoi2(Index).MaTrameOled.OLED = MaTrameOled.OLED AndAlso
                                                           (
                                                            _ListeOledEnvoi2(Index).MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.DrapeauRougeJaune OrElse
                                                            _ListeOledEnvoi2(Index).MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.DrapeauBlanc OrElse
                                                            _ListeOledEnvoi2(Index).MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.ArreterEnvoiDrapeauInfo OrElse
                                                            _ListeOledEnvoi2(Index).MaTrameOled.MonTypeTrame = TrameOled.TypeTrame.DrapeauEssence
                                                           ) Then
                                IndexOledEnvoi = Index
                                Exit For
                            End If
                        Next
                        ' An info flag replaces the pending info flag entry for the same target
                        ' and restarts its 90 rounds; the entry's own repeat restarts nothing.
                        If IndexOledEnvoi <> -1 Then
                            _ListeOledEnvoi2(IndexOledEnvoi).MaTrameOled.MonTypeTrame = MaTrameOled.MonTypeTrame
                            If _ListeOledEnvoi2(IndexOledEnvoi).MaTrameOled IsNot MaTrameOled Then _ListeOledEnvoi2(IndexOledEnvoi).CompteurSuppression = COMPTEUR_DRAPEAU_INFO
                        Else
                            _ListeOledEnvoi2.Add(New ItemOledEnvoi2(MaTrameOled, COMPTEUR_DRAPEAU_INFO))
                            IndexOledEnvoi = _ListeOledEnvoi2.Count - 1
                        End If

                        ' Besides the replay entry, one send is queued at once.
                        _ListeOledEnvoi.Add(New ItemOledEnvoi(MaTrameOled))
                        IndexOledEnvoi = _ListeOledEnvoi.Count - 1

                    Case Else
                        ' Any other type, such as a per-display command, is queued on each call;
                        ' its repeats come from the replay list.
                        _ListeOledEnvoi.Add(New ItemOledEnvoi(MaTrameOled))
                        IndexOledEnvoi = _ListeOledEnvoi.Count - 1
                End Select

                ' For a merged or reused entry this also restarts its repeat count and NbEnvoi
                ' numbering, and the radio message is rebuilt from the updated frame.
                If IndexOledEnvoi <> -1 Then
                    _ListeOledEnvoi(IndexOledEnvoi).CompteurEnvoi = NbEnvoiMax
                    _ListeOledEnvoi(IndexOledEnvoi).NbEnvoi = 1
                    _ListeOledEnvoi(IndexOledEnvoi).DrapeauEnCours = _Drapeau
                    _ListeOledEnvoi(IndexOledEnvoi).GenererMessageRadio()
                End If

            Catch ex As Exception
                FormMain.LogException(ex)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Clears displays, queues and caches; _Drapeau and _CompteurDrapeau are kept, so flag
    ''' broadcasting continues.
    ''' </summary>
    Public Sub RemiseZero()
        SyncLock VerrouListeOled
            _ListeOled.Clear()
            _IndexOledEnvoi = 0
            _ListeOledEnvoi.Clear()
            _IndexOledAck = -1
            _OledAck = 0
            _OledTypeAck = TrameOled.TypeTrame.Temps
            _ListeOledEnvoi2.Clear()
            _OledDernierMessage.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Each tick sends one queue entry, rebroadcasts the flag when due and advances the replay
    ''' counters, all under the lock.
    ''' </summary>
    Private Sub _MonTimer_Elapsed(sender As Object, e As ElapsedEventArgs) Handles _MonTimer.Elapsed
        Dim Texte As String
        Dim i As Integer
        SyncLock VerrouListeOled
            Try
                ' The index check also catches _IndexOledEnvoi left past the end after removals
                ' elsewhere; it is then reset to 0.
                If _ListeOledEnvoi.Count <> 0 AndAlso _IndexOledEnvoi <= _ListeOledEnvoi.Count - 1 Then

                    ' Example: with NbEnvoiMax 3 the entry is logged as #1, #2 and #3 on three
                    ' successive visits and then removed.
                    Texte = _ListeOledEnvoi(_IndexOledEnvoi).MaTrameOled.ToString() + " (#" & _ListeOledEnvoi(_IndexOledEnvoi).NbEnvoi & ")"

                    _ListeOledEnvoi(_IndexOledEnvoi).CompteurEnvoi -= 1
                    _ListeOledEnvoi(_IndexOledEnvoi).NbEnvoi += 1

                    EnvoiMessageRadio(_ListeOledEnvoi(_IndexOledEnvoi))

                    If _ListeOledEnvoi(_IndexOledEnvoi).MaTrameOled.OLED <> TrameOled.ADRESSE_BROADCAST Then
                        _OledAck = _ListeOledEnvoi(_IndexOledEnvoi).MaTrameOled.OLED
                        _OledTypeAck = _ListeOledEnvoi(_IndexOledEnvoi).MaTrameOled.MonTypeTrame
                    End If

                    'Sauvegarde de l'Oled à confirmer
                    If _ListeOledEnvoi(_IndexOledEnvoi).MaTrameOled.OLED <> TrameOled.ADRESSE_BROADCAST Then
                        ' Only an entry with repeats left can be cancelled by an acknowledgement;
                        ' after its last send it is removed just below anyway.
                        If _ListeOledEnvoi(_IndexOledEnvoi).CompteurEnvoi > 0 Then
                            _IndexOledAck = _IndexOledEnvoi
                        Else
                            _IndexOledAck = -1
                        End If
                    Else
                        _IndexOledAck = -1
                    End If

                    If _ListeOledEnvoi(_IndexOledEnvoi).CompteurEnvoi = 0 Then
                        ' After removal the same index already points at the following entry, so
                        ' it is not advanced.
                        _ListeOledEnvoi.RemoveAt(_IndexOledEnvoi)
                    Else
                        _IndexOledEnvoi += 1
                    End If

                    ' Wraps to the start after the last entry or when the queue became shorter.
                    If _IndexOledEnvoi > _ListeOledEnvoi.Count - 1 Then
                        _IndexOledEnvoi = 0
                    End If

                    RaiseEvent LogMessage(Texte)
                Else
                    _IndexOledEnvoi = 0
                End If
            Catch ex As Exception
                FormMain.LogException(ex)
            End Try
            _CompteurDrapeau += 1
            ' Reached 51 ticks after the last broadcast flag; AjouterOled resets the counter, so
            ' the current flag, even ArreterEnvoiDrapeau, goes out at that pace.
            If _CompteurDrapeau > COMPTEUR_DRAPEAU Then
                AjouterOled(New TrameOled("", TrameOled.ADRESSE_BROADCAST, _Drapeau), 1)
            End If

            ' Walked backwards so RemoveAt does not shift entries still to be visited.
            For i = _ListeOledEnvoi2.Count - 1 To 0 Step -1
                _ListeOledEnvoi2(i).CompteurEnvoi += 1
                If _ListeOledEnvoi2(i).CompteurEnvoi > COMPTEUR_MESSAGE Then
                    _ListeOledEnvoi2(i).CompteurEnvoi = 0
                    _ListeOledEnvoi2(i).CompteurSuppression -= 1
                    ' Replays with one send. Passing the entry's own frame keeps the remaining
                    ' rounds of an info flag, so one starting at 90 is dropped after its 90th
                    ' replay, about 90 × 21 ticks later.
                    AjouterOled(_ListeOledEnvoi2(i).MaTrameOled, 1)
                    If _ListeOledEnvoi2(i).CompteurSuppression <= 0 Then _ListeOledEnvoi2.RemoveAt(i)
                End If
            Next
        End SyncLock
        ' Restarted only after the work is done, which keeps ticks from overlapping.
        _MonTimer.Start()
    End Sub


    ''' <summary>
    ''' Share of expected time frames acknowledged, floored and capped at 100, or 0 when none is
    ''' expected. Example: 3 received of 4 expected gives 3 / 4 * 100 = 75; 5 of 4 gives 125, capped
    ''' to 100.
    ''' </summary>
    Private Function CalculerPourcentage(index As Integer) As Integer
        Dim Pourcentage As Integer

        If _ListeOled(index).NbAckAttendu <> 0 Then
            Pourcentage = Int(_ListeOled(index).NbAckRecu / _ListeOled(index).NbAckAttendu * 100)
            If Pourcentage > 100 Then Pourcentage = 100
        Else
            Pourcentage = 0
        End If

        Return Pourcentage
    End Function

End Class
