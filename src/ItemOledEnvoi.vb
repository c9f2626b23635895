''' <summary>
''' Turns one TrameOled into the bytes of a radio message in MessageRadio. GenererMessageRadio can
''' emit two blocks back to back. The first is an LED-display block, built when AfficheurLed is set
''' or when a broadcast OLED frame carries a green, yellow, safety-car or red flag. The second is an
''' OLED block, built when OLED is non-zero. Each block is a fixed preamble, a big-endian address, a
''' payload built from millisecond values with ObtenirNombreTemps, and a CalculerCRC16 checksum sent
''' high byte first.
''' </summary>
Public Class ItemOledEnvoi

    'ENUMERATION
    Enum CodeAsciiTemps
        Heure
        Minute
        Seconde
        Centieme
        Millieme
    End Enum

    'MEMBRES
    Public MaTrameOled As TrameOled
    Public CompteurEnvoi As Integer
    Public NbEnvoi As Integer
    ''' <summary>
    ''' This is the result of GenererMessageRadio: an empty array when neither block applies, and
    ''' Nothing when building failed.
    ''' </summary>
    Public MessageRadio() As Byte
    ''' <summary>
    ''' It is read only for broadcast OLED frames, and the constructor leaves it at its default, so
    ''' set it before calling GenererMessageRadio.
    ''' </summary>
    Public DrapeauEnCours As TrameOled.TypeTrame


    'CONSTRUCTEURS
    Public Sub New(MaTrameOled As TrameOled)
        Me.MaTrameOled = MaTrameOled
        Me.CompteurEnvoi = 0
        Me.NbEnvoi = 1
    End Sub

    'METHODES PUBLIQUES
    Public Sub GenererMessageRadio()

        Dim Tmp As UInt32
        Dim ListByte As New List(Of Byte)

        Try

            ' When AfficheurLed is 0, this block is built only for a broadcast frame that carries
            ' one of the four listed flags.
            If (Me.MaTrameOled.AfficheurLed <> 0 OrElse (Me.MaTrameOled.OLED = TrameOled.ADRESSE_BROADCAST AndAlso (DrapeauEnCours = TrameOled.TypeTrame.DrapeauVert OrElse DrapeauEnCours = TrameOled.TypeTrame.DrapeauJaune OrElse DrapeauEnCours = TrameOled.TypeTrame.SafetyCar OrElse DrapeauEnCours = TrameOled.TypeTrame.DrapeauRouge))) Then

                Dim DebutCRC As Integer
                Dim FinCRC As Integer
                Dim ValeurPosition As Byte

                ' The preamble is 255, 255, 126, 126, 126. DebutCRC then points past it, so the
                ' checksum covers only the address onward, up to the brightness byte.
                ListByte.Add(255)
                ListByte.Add(255)
                ListByte.Add(126)
                ListByte.Add(126)
                ListByte.Add(126)
                DebutCRC = ListByte.Count


                If (Me.MaTrameOled.AfficheurLed <> 0) Then
                    ' The address is sent high byte first, so 300 gives 1 and 44. Without an LED
                    ' address, 255, 255 is sent instead.
                    ListByte.Add(Me.MaTrameOled.AfficheurLed \ 256)
                    ListByte.Add(Me.MaTrameOled.AfficheurLed Mod 256)
                Else
                    ListByte.Add(255)
                    ListByte.Add(255)
                End If

                ValeurPosition = 0

                If Me.MaTrameOled.OLED = TrameOled.ADRESSE_BROADCAST Then

                    ' A broadcast sends a flag code in place of the colour byte, and
                    ' ValeurPosition stays 0. The &H10 code also covers any other flag when
                    ' AfficheurLed is set.
                    If (DrapeauEnCours = TrameOled.TypeTrame.DrapeauJaune) Then
                        ListByte.Add(&H30)
                    ElseIf DrapeauEnCours = TrameOled.TypeTrame.SafetyCar Then
                        ListByte.Add(&H31)
                    ElseIf (DrapeauEnCours = TrameOled.TypeTrame.DrapeauRouge) Then
                        ListByte.Add(&H20)
                    Else
                        ListByte.Add(&H10)
                    End If

                Else
                    ListByte.Add(Me.MaTrameOled.AfficheurLedCouleur)
                    ' The decimal digits of the position become hex nibbles, so position 12 gives
                    ' "12", read as &H12 = 18. A position whose text exceeds FF, such as 100,
                    ' raises OverflowException and ends in the Catch.
                    ValeurPosition = Convert.ToByte((Me.MaTrameOled.Position Mod 256).ToString, 16)
                End If

                ListByte.Add(ValeurPosition)
                ListByte.Add(Me.MaTrameOled.AfficheurLedLuminosite)
                FinCRC = ListByte.Count - 1

                'Calculer le code CRC de contrôle
                Tmp = ItemOledEnvoi.CalculerCRC16(ListByte.ToArray, DebutCRC, FinCRC)
                ListByte.Add(Tmp \ 256)
                ListByte.Add(Tmp Mod 256)

            End If

            ' This block is appended after the LED block, if there is one, so one message can
            ' carry both.
            If (Me.MaTrameOled.OLED <> 0) Then

                Dim DebutCRCOled As Integer = 0
                Dim FinCRCOled As Integer = 0

                ' The OLED preamble is 255, 255, 170, 170, 212, 212, and like the LED preamble it
                ' is left out of the checksum.
                ListByte.Add(255)
                ListByte.Add(255)
                ListByte.Add(170)
                ListByte.Add(170)
                ListByte.Add(212)
                ListByte.Add(212)
                DebutCRCOled = ListByte.Count

                ListByte.Add(Me.MaTrameOled.OLED \ 256)
                ListByte.Add(Me.MaTrameOled.OLED Mod 256)
                ListByte.Add(Me.MaTrameOled.MonTypeTrame)

                Select Case Me.MaTrameOled.MonTypeTrame

                    Case TrameOled.TypeTrame.Temps

                        ' Bit 9 of Tours moves into bit 7 of the position byte (512 >> 2 = 128),
                        ' and the next byte holds the low 8 bits of Tours. Bit 8 goes into bit 7
                        ' of the previous gap's second byte, so laps up to 1023 fit if Position
                        ' stays below 128.
                        ListByte.Add(Me.MaTrameOled.Position Or ((Me.MaTrameOled.Tours And 512) >> 2))
                        ListByte.Add(Me.MaTrameOled.Tours Mod 256)
                        ListByte.Add(Me.MaTrameOled.CouleurPositionTours)

                        ' The sign byte is ASCII '+' (&H2B) or '-' (&H2D), and the digits that
                        ' follow use the absolute value.
                        If Me.MaTrameOled.EcartPrec >= 0 Then
                            ListByte.Add(&H2B)
                        Else
                            ListByte.Add(&H2D)
                        End If

                        If Not Me.MaTrameOled.EcartPrecTour Then
                            ' A gap in time is sent as minutes, seconds, hundredths, then
                            ' thousandths times 10 plus the colour. For EcartPrec = 3456 with
                            ' colour 2, the bytes are 0, 3, 45, 62.
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartPrec, ItemOledEnvoi.CodeAsciiTemps.Minute))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartPrec, ItemOledEnvoi.CodeAsciiTemps.Seconde) Or ((Me.MaTrameOled.Tours And 256) >> 1))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartPrec, ItemOledEnvoi.CodeAsciiTemps.Centieme))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartPrec, ItemOledEnvoi.CodeAsciiTemps.Millieme) * 10 + Me.MaTrameOled.CouleurEcartPrec)
                        Else
                            ' A gap in laps is sent as the &H80 marker, the lap count with Tours
                            ' bit 8 as bit 7, &H4C (ASCII 'L'), then the colour.
                            ListByte.Add(&H80)
                            ListByte.Add(Math.Abs(Me.MaTrameOled.EcartPrec) Or ((Me.MaTrameOled.Tours And 256) >> 1))
                            ListByte.Add(&H4C)
                            ListByte.Add(Me.MaTrameOled.CouleurEcartPrec)
                        End If

                        ' The sector number bits are spread into free high bits of the time bytes.
                        ' Sector 11 (1011) sets bit 7 of minutes (8 << 4), bit 6 of seconds (2 <<
                        ' 5) and bit 7 of hundredths (1 << 7).
                        ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Minute) Or ((Me.MaTrameOled.NumeroSecteur And 8) << 4))
                        ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Seconde) Or ((Me.MaTrameOled.NumeroSecteur And 6) << 5))
                        ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Centieme) Or ((Me.MaTrameOled.NumeroSecteur And 1) << 7))
                        ' In VB, + binds tighter than Or, so 128 flags the whole
                        ' thousandths-and-colour byte when CourseMT is set.
                        If Me.MaTrameOled.CourseMT Then
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Millieme) * 10 + Me.MaTrameOled.CouleurTemps Or 128)
                        Else
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Millieme) * 10 + Me.MaTrameOled.CouleurTemps)
                        End If

                        ' The next gap uses the same layout as the previous one, but it carries no
                        ' Tours bits.
                        If Me.MaTrameOled.EcartSuiv >= 0 Then
                            ListByte.Add(&H2B)
                        Else
                            ListByte.Add(&H2D)
                        End If

                        If Not Me.MaTrameOled.EcartSuivTour Then
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartSuiv, ItemOledEnvoi.CodeAsciiTemps.Minute))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartSuiv, ItemOledEnvoi.CodeAsciiTemps.Seconde))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartSuiv, ItemOledEnvoi.CodeAsciiTemps.Centieme))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartSuiv, ItemOledEnvoi.CodeAsciiTemps.Millieme) * 10 + Me.MaTrameOled.CouleurEcartSuiv)
                        Else
                            ListByte.Add(&H80)
                            ListByte.Add(Math.Abs(Me.MaTrameOled.EcartSuiv))
                            ListByte.Add(&H4C)
                            ListByte.Add(Me.MaTrameOled.CouleurEcartSuiv)
                        End If

                    Case TrameOled.TypeTrame.Ecart

                        If Me.MaTrameOled.EcartSuiv >= 0 Then
                            ListByte.Add(&H2B)
                        Else
                            ListByte.Add(&H2D)
                        End If

                        If Not Me.MaTrameOled.EcartSuivTour Then
                            'alors l'écart est en temps
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartSuiv, ItemOledEnvoi.CodeAsciiTemps.Minute))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartSuiv, ItemOledEnvoi.CodeAsciiTemps.Seconde))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartSuiv, ItemOledEnvoi.CodeAsciiTemps.Centieme))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.EcartSuiv, ItemOledEnvoi.CodeAsciiTemps.Millieme) * 10 + Me.MaTrameOled.CouleurEcartSuiv)
                        Else
                            'alors l'écart est en tours
                            ListByte.Add(&H80)
                            ListByte.Add(Math.Abs(Me.MaTrameOled.EcartSuiv))
                            ListByte.Add(&H4C)
                            ListByte.Add(Me.MaTrameOled.CouleurEcartSuiv)
                        End If

                    Case TrameOled.TypeTrame.Message1

                        ' Each character becomes one byte from Asc, its code in the current ANSI
                        ' code page, followed by the colour, with no length byte.
                        For i = 0 To Me.MaTrameOled.Message.Length - 1
                            ListByte.Add(Asc(Me.MaTrameOled.Message(i)))
                        Next

                        ListByte.Add(Me.MaTrameOled.CouleurMessage)

                    Case TrameOled.TypeTrame.TempsStand

                        ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Minute))
                        ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Seconde))
                        ListByte.Add(0)

                    Case TrameOled.TypeTrame.TempsCourse

                        'Si on est en course de point
                        If Me.MaTrameOled.Tours <> 3 Then
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Heure))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Minute))
                            ListByte.Add(ObtenirNombreTemps(Me.MaTrameOled.Temps, ItemOledEnvoi.CodeAsciiTemps.Seconde))
                        Else
                            ' When Tours is 3, Temps is sent as a 16-bit count, high byte first,
                            ' so 1000 gives 3 and 232, followed by a 0 pad.
                            ListByte.Add(Me.MaTrameOled.Temps \ 256)
                            ListByte.Add((Me.MaTrameOled.Temps Mod 256))
                            ListByte.Add(0)
                        End If

                        ListByte.Add(Me.MaTrameOled.Tours)

                    Case TrameOled.TypeTrame.CoordonneesGps

                        'LATITUDE
                        Dim LatitudeByte() As Byte = BitConverter.GetBytes(CSng(Me.MaTrameOled.CoordonneesGPS.Latitude))
                        ' Each coordinate is sent as a 4-byte Single and reversed on big-endian
                        ' hosts, so the bytes are always little-endian.
                        If Not BitConverter.IsLittleEndian Then Array.Reverse(LatitudeByte)
                        ListByte.AddRange(LatitudeByte)

                        'LONGITUDE
                        Dim LongitudeByte() As Byte = BitConverter.GetBytes(CSng(Me.MaTrameOled.CoordonneesGPS.Longitude))
                        If Not BitConverter.IsLittleEndian Then Array.Reverse(LongitudeByte)
                        ListByte.AddRange(LongitudeByte)

                    ' VitesseGps and ArreterEnvoiDrapeau add no payload, so their block is only
                    ' the address, the type byte and the CRC.
                    Case TrameOled.TypeTrame.VitesseGps

                    Case TrameOled.TypeTrame.ArreterEnvoiDrapeau

                End Select

                FinCRCOled = ListByte.Count - 1

                'Calcule le code CRC de contrôle
                Tmp = ItemOledEnvoi.CalculerCRC16(ListByte.ToArray, DebutCRCOled, FinCRCOled)
                ListByte.Add(Tmp \ 256)
                ListByte.Add(Tmp Mod 256)

            End If

            Me.MessageRadio = ListByte.ToArray

        Catch ex As Exception

            FormMain.LogException(ex)
            ' Any exception, including an Integer too large for a Byte in Add, leaves MessageRadio
            ' as Nothing instead of a partial message.
            Me.MessageRadio = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Computes a bitwise, LSB-first CRC-16 with the reflected form of polynomial &amp;H1021, start
    ''' value &amp;HFFFF and no final XOR, over Data(Debut) to Data(Fin) inclusive. A single
    ''' &amp;H00 byte gives &amp;H0F87, and an empty range where Fin &lt; Debut returns &amp;HFFFF.
    ''' </summary>
    Public Shared Function CalculerCRC16(Data() As Byte, Debut As Integer, Fin As Integer) As UInt32

        Dim Generator As UInt32 = &H8408
        Dim Crc As UInt32 = &HFFFF
        Dim j As Integer

        'Calculer le code CRC de contrôle
        For i As Integer = Debut To Fin
            Crc = Crc Xor Data(i)
            For j = 0 To 7
                If (Crc And 1) = 1 Then
                    Crc = (Crc >> 1) Xor Generator
                Else
                    Crc >>= 1
                End If
            Next
        Next

        Return Crc

    End Function

#Region "METHODES PRIVEES"

    ''' <summary>
    ''' Splits the absolute value of a millisecond count into one unit. For 3723456 ms it gives
    ''' Heure 1, Minute 2, Seconde 3, Centieme 45 and Millieme 6. Minutes and seconds stay at or
    ''' below 59, which leaves the high bits free for the flags packed by GenererMessageRadio.
    ''' </summary>
    Private Function ObtenirNombreTemps(ByVal Temps As Integer, ByVal CodeTemps As CodeAsciiTemps) As Integer

        Dim ValeurRetournee As Integer

        ' The sign is dropped here, and the Temps and Ecart frames send it as a separate '+' or
        ' '-' byte.
        If Temps < 0 Then Temps = Temps * -1

        Select Case CodeTemps
            Case CodeAsciiTemps.Heure
                ValeurRetournee = Math.Floor((Temps) / 3600000)
            Case CodeAsciiTemps.Minute
                ValeurRetournee = (Temps Mod 3600000) \ 60000
            Case CodeAsciiTemps.Seconde
                ValeurRetournee = (Temps Mod 60000) \ 1000
            Case CodeAsciiTemps.Centieme
                ValeurRetournee = (Temps Mod 1000) \ 10
            Case CodeAsciiTemps.Millieme
                ValeurRetournee = (Temps Mod 10)
        End Select

        Return ValeurRetournee

    End Function

#End Region

End Class
