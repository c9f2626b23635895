' Models one frame exchanged with OLED displays and converts it between object form and
' semicolon-separated text. ObtenirTrameOled parses one received line whose first three fields are
' address, number and frame type, then reads the fields that belong to that type.
' ConvertirTrameServeur builds an outgoing "$"-prefixed, CRLF-terminated line, but only for some
' frame types. ObtenirTramesOled and ConvertirTrameClient handle a separate "|"-separated format
' that carries penalty, percentage, message and acknowledgment. ConvertirTemps turns signed
' milliseconds into the text used for times and gaps.
Imports Syvivex.MyFunctions.GPS

Public Class TrameOled
    ' Constantes
    Public Const ADRESSE_BROADCAST As Integer = 65535

    ' Propriétés
    Public MonTypeTrame As TypeTrame
    Public Numero As String = ""
    Public OLED As Integer = 0

    ''' <summary>
    ''' The parser keeps this below 128 with Mod, so 130 becomes 2.
    ''' </summary>
    Public Position As Integer = 0

    ''' <summary>
    ''' Numéro de tour (Inutilisé sur les OLED)
    ''' </summary>
    Public Tours As Integer = 0

    ''' <summary>
    ''' Couleur du numéro de tour (Inutilisée sur les OLED)
    ''' </summary>
    Public CouleurPositionTours As CouleurTexte = CouleurTexte.Cyan

    ''' <summary>
    ''' Milliseconds for Temps and TempsStand frames; in TempsCourse frames it may instead hold a
    ''' lap count, as marked by Tours.
    ''' </summary>
    Public Temps As Integer = 0
    ''' <summary>
    ''' The parser reduces it Mod 16, so 17 becomes 1.
    ''' </summary>
    Public NumeroSecteur As Integer = 0
    Public CouleurTemps As CouleurTexte = CouleurTexte.Blanc
    ''' <summary>
    ''' Set to True only when the received field is exactly "1".
    ''' </summary>
    Public CourseMT As Boolean = False

    ''' <summary>
    ''' Ecart en milisecondes avec le pilote précédent
    ''' </summary>
    Public EcartPrec As Integer = 0

    ''' <summary>
    ''' Couleur de l'écart avec le pilote précédent
    ''' </summary>
    Public CouleurEcartPrec As CouleurTexte = CouleurTexte.Vert

    ''' <summary>
    ''' Indique si l'écart avec le pilote précédent est exprimé en Tours
    ''' </summary>
    Public EcartPrecTour As Boolean = False

    ''' <summary>
    ''' Ecart en milisecondes avec le pilote suivant
    ''' </summary>
    Public EcartSuiv As Integer = 0

    ''' <summary>
    ''' Couleur de l'écart avec le pilote suivant
    ''' </summary>
    Public CouleurEcartSuiv As CouleurTexte = CouleurTexte.Vert

    ''' <summary>
    ''' Indique si l'écart avec le pilote suivant est exprimé en Tours
    ''' </summary>
    Public EcartSuivTour As Boolean = False

    ''' <summary>
    ''' Filled by Message1 frames and by the client format; ConvertirTrameClient writes an empty
    ''' field when it is empty.
    ''' </summary>
    Public Message As String = ""
    Public CouleurMessage As CouleurTexte = CouleurTexte.Rouge

    Public Penalite As String = ""
    Public MonTypePenalite As TypePenalite = TypePenalite.Aucune
    ''' <summary>
    ''' ConvertirTrameClient writes it as True or False text, and ObtenirTramesOled converts that
    ''' text back by implicit conversion.
    ''' </summary>
    Public MessageACK As Boolean = True

    ''' <summary>
    ''' Used only by the "|"-separated client format.
    ''' </summary>
    Public Pourcentage As Integer = 0

    ''' <summary>
    ''' Heure locale de réception de la trame
    ''' </summary>
    Public Heure As String = ""

    ''' <summary>
    ''' Temps au format chaine de caractères
    ''' </summary>
    Public TempsChaine As String = ""

    ''' <summary>
    ''' Ecart avec le pilote précédent au format chaine de caractères
    ''' </summary>
    Public EcartPrecChaine As String = ""

    ''' <summary>
    ''' Ecart avec le pilote suivant au format chaine de caractères
    ''' </summary>
    Public EcartSuivChaine As String = ""

    ''' <summary>
    ''' Copie exacte de la chaine recu sur le port serie pour affichage en validation / débug
    ''' </summary>
    Public ChaineRecu As String = ""

    ''' <summary>
    ''' Coordonnées GPS
    ''' </summary>
    Public CoordonneesGPS As Coordonnee

    ''' <summary>
    ''' Réponse aux coordonnees GPS sur Google maps
    ''' </summary>
    Public ReponseCoordonneesGPS As String = ""

    ''' <summary>
    ''' Chaine de caractères indiquant la vitesse en Km/h
    ''' </summary>
    Public VitesseGPS As String = ""

    ''' <summary>
    ''' Position de la voiture sur l'afficheur Led
    ''' </summary>
    Public AfficheurLed As Integer = 0

    ''' <summary>
    ''' Couleur Affichée sur l'afficheur led
    ''' </summary>
    Public AfficheurLedCouleur As Byte = 0

    ''' <summary>
    ''' Luminosité de l'ecran LED, sur 2 caractères. Ex: 75% --> 75
    ''' </summary>
    Public AfficheurLedLuminosite As Byte = 0

    ' Constructeur
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Leaves every other field at its declared default.
    ''' </summary>
    Public Sub New(Numero As String, OLED As Integer, Type As TypeTrame)
        Me.Numero = Numero
        Me.OLED = OLED
        Me.MonTypeTrame = Type
    End Sub

    Public Sub New(Numero As String, OLED As Integer, AfficheurLed As Integer, Type As TypeTrame)
        Me.New(Numero, OLED, Type)
        Me.AfficheurLed = AfficheurLed
    End Sub

    Public Sub New(Numero As String, OLED As Integer, Type As TypeTrame, Coordonnees As Coordonnee)
        Me.New(Numero, OLED, Type)
        Me.CoordonneesGPS = Coordonnees
    End Sub

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy, so changing a number or reassigning a string on the
    ''' clone leaves the original as it was.
    ''' </summary>
    Public Function Clone() As TrameOled
        Return MemberwiseClone()
    End Function

    ' Méthodes shared
    Public Shared Function ObtenirTrameOled(Chaine As String) As TrameOled
        ' The line must hold at least as many fields as its type reads; a shorter line makes an
        ' index fall out of range.
        Dim tt As String() = Chaine.Split(";")
        Dim TmpTrame As New TrameOled

        TmpTrame.ChaineRecu = Chaine

        ' TryParse sets the target to 0 when the text is not a number, so a bad address becomes 0.
        Integer.TryParse(tt(0), TmpTrame.OLED)
        TmpTrame.Numero = tt(1)
        Dim tmpTypeTrameInt As Integer
        Integer.TryParse(tt(2), tmpTypeTrameInt)
        ' The integer goes straight into the enum; a value that matches no Case below leaves only
        ' address, number and type set.
        TmpTrame.MonTypeTrame = tmpTypeTrameInt

        Select Case TmpTrame.MonTypeTrame
            Case TypeTrame.Temps
                Integer.TryParse(tt(3), TmpTrame.Position)
                TmpTrame.Position = TmpTrame.Position Mod 128

                Integer.TryParse(tt(4), TmpTrame.Tours)
                TmpTrame.Tours = TmpTrame.Tours Mod 1000

                ' A color code above 5, the last CouleurTexte value, leaves the field at its
                ' default color; the same rule applies to every color field below.
                Integer.TryParse(tt(5), tmpTypeTrameInt)
                If tmpTypeTrameInt > 5 Then
                    tmpTypeTrameInt = 0
                Else
                    TmpTrame.CouleurPositionTours = tmpTypeTrameInt
                End If

                Integer.TryParse(tt(6), TmpTrame.Temps)

                Integer.TryParse(tt(7), TmpTrame.NumeroSecteur)
                TmpTrame.NumeroSecteur = TmpTrame.NumeroSecteur Mod 16

                Integer.TryParse(tt(8), tmpTypeTrameInt)
                If tmpTypeTrameInt > 5 Then
                    tmpTypeTrameInt = 0
                Else
                    TmpTrame.CouleurTemps = tmpTypeTrameInt
                End If

                ' ConvertirTemps always puts "+" or "-" first, and Substring(1) drops it: 83456
                ' gives "+1:23.456", which becomes "1:23.456".
                TmpTrame.TempsChaine = TmpTrame.ConvertirTemps(TmpTrame.Temps).Substring(1)

                If tt(9) = "1" Then
                    TmpTrame.CourseMT = True
                Else
                    TmpTrame.CourseMT = False
                End If

                ' A gap containing "L" is a lap count: Val reads the leading number, so "2L" gives
                ' 2, kept below 60, and the raw text is shown. Otherwise it is signed
                ' milliseconds, so -1500 shows as "-1.500".
                If tt(10).IndexOf("L"c) = -1 Then
                    TmpTrame.EcartPrecTour = False
                    Integer.TryParse(tt(10), TmpTrame.EcartPrec)
                    TmpTrame.EcartPrecChaine = TmpTrame.ConvertirTemps(TmpTrame.EcartPrec)
                Else
                    TmpTrame.EcartPrecTour = True
                    TmpTrame.EcartPrec = CInt(Val(tt(10))) Mod 60
                    TmpTrame.EcartPrecChaine = tt(10)
                End If


                Integer.TryParse(tt(11), tmpTypeTrameInt)
                If tmpTypeTrameInt > 5 Then
                    tmpTypeTrameInt = 0
                Else
                    TmpTrame.CouleurEcartPrec = tmpTypeTrameInt
                End If

                If tt(12).IndexOf("L"c) = -1 Then
                    TmpTrame.EcartSuivTour = False
                    Integer.TryParse(tt(12), TmpTrame.EcartSuiv)
                    TmpTrame.EcartSuivChaine = TmpTrame.ConvertirTemps(TmpTrame.EcartSuiv)
                Else
                    TmpTrame.EcartSuivTour = True
                    TmpTrame.EcartSuiv = CInt(Val(tt(12))) Mod 60
                    TmpTrame.EcartSuivChaine = tt(12)
                End If

                Integer.TryParse(tt(13), tmpTypeTrameInt)
                If tmpTypeTrameInt > 5 Then
                    tmpTypeTrameInt = 0
                Else
                    TmpTrame.CouleurEcartSuiv = tmpTypeTrameInt
                End If

                'Affichage position Led
                Integer.TryParse(tt(14), TmpTrame.AfficheurLed)
                ' Byte.TryParse gives 0 for text outside 0 to 255 or for text that is not a
                ' number.
                Byte.TryParse(tt(15), TmpTrame.AfficheurLedCouleur)
                Byte.TryParse(tt(16), TmpTrame.AfficheurLedLuminosite)

            ' An Ecart frame carries only the next-driver gap in field 3 and its color in field 4,
            ' read with the same rules as in a Temps frame.
            Case TypeTrame.Ecart

                If tt(3).IndexOf("L"c) = -1 Then
                    TmpTrame.EcartSuivTour = False
                    Integer.TryParse(tt(3), TmpTrame.EcartSuiv)
                    TmpTrame.EcartSuivChaine = TmpTrame.ConvertirTemps(TmpTrame.EcartSuiv)
                Else
                    TmpTrame.EcartSuivTour = True
                    TmpTrame.EcartSuiv = CInt(Val(tt(3))) Mod 60
                    TmpTrame.EcartSuivChaine = tt(3)
                End If

                Integer.TryParse(tt(4), tmpTypeTrameInt)
                If tmpTypeTrameInt > 5 Then
                    tmpTypeTrameInt = 0
                Else
                    TmpTrame.CouleurEcartSuiv = tmpTypeTrameInt
                End If

            Case TypeTrame.Message1
                TmpTrame.Message = tt(3)

            Case TypeTrame.TempsStand
                Integer.TryParse(tt(3), TmpTrame.Temps)

            ' Tours is reused here as a kind code: 1 for a positive time, 2 when the text starts
            ' with "-", 3 for a lap value. "-5000" gives Temps -5000 and Tours 2, and "3L" gives
            ' Temps 3 and Tours 3.
            Case TypeTrame.TempsCourse
                If tt(3).IndexOf("L"c) = -1 Then
                    Integer.TryParse(tt(3), TmpTrame.Temps)
                    If tt(3).StartsWith("-") Then
                        TmpTrame.Tours = 2
                    Else
                        TmpTrame.Tours = 1
                    End If
                Else
                    TmpTrame.Temps = CInt(Val(tt(3)))
                    TmpTrame.Tours = 3
                End If

        End Select

        Return TmpTrame
    End Function

    Public Overrides Function ToString() As String
        If OLED <> ADRESSE_BROADCAST Then
            ' The "D5" format pads the address to five digits, so 42 shows as "00042".
            Return Numero & " (OLED " & OLED.ToString("D5") & ")" & " --> " & MonTypeTrame.ToString
        Else
            Return MonTypeTrame.ToString
        End If
    End Function

    ' Méthodes
    Public Function ConvertirTrameServeur() As String
        ' Enum fields joined with & are written as their numeric values. Frame types with no Case
        ' here, such as TempsCourse, return an empty string.
        Dim St As New System.Text.StringBuilder
        Select Case MonTypeTrame
            Case TrameOled.TypeTrame.Temps
                St = St.Append("$" & OLED & ";" & Me.Numero & ";" & MonTypeTrame & ";")
                St = St.Append(Me.Position & ";" & Me.Tours & ";" & CouleurPositionTours & ";")
                St = St.Append(Me.Temps & ";" & Me.CouleurTemps & ";")
                ' A lap-count gap gets an "L" suffix, so EcartPrec 2 is written "2L", the same
                ' marker the parser looks for.
                If EcartPrecTour = False Then
                    St = St.Append(Me.EcartPrec & ";" & Me.CouleurEcartPrec & ";")
                Else
                    St = St.Append(Me.EcartPrec & "L;" & Me.CouleurEcartPrec & ";")
                End If
                If EcartSuivTour = False Then
                    St = St.Append(Me.EcartSuiv & ";" & Me.CouleurEcartSuiv & vbCrLf)
                Else
                    St = St.Append(Me.EcartSuiv & "L;" & Me.CouleurEcartSuiv & vbCrLf)
                End If

            Case TrameOled.TypeTrame.Ecart
                St = St.Append("$" & OLED & ";" & Me.Numero & ";" & MonTypeTrame & ";")
                If EcartSuivTour = False Then
                    St = St.Append(Me.EcartSuiv & ";" & Me.CouleurEcartSuiv & vbCrLf)
                Else
                    St = St.Append(Me.EcartSuiv & "L" & ";" & Me.CouleurEcartSuiv & vbCrLf)
                End If

            ' Flag and penalty commands carry only address, number and type.
            Case TrameOled.TypeTrame.DrapeauVert, TrameOled.TypeTrame.DrapeauJaune,
                 TrameOled.TypeTrame.SafetyCar, TrameOled.TypeTrame.DrapeauRouge, TrameOled.TypeTrame.StopAndGo,
                 TrameOled.TypeTrame.DriveThrough, TrameOled.TypeTrame.AnnulerPenalite,
                 TrameOled.TypeTrame.SecteurJaune,
                 TrameOled.TypeTrame.DrapeauNoir, TrameOled.TypeTrame.DrapeauNoirOrange,
                 TrameOled.TypeTrame.DrapeauNoirBlanc, TrameOled.TypeTrame.DrapeauRougeJaune,
                 TrameOled.TypeTrame.DrapeauBlanc, TrameOled.TypeTrame.ArreterEnvoiDrapeau

                St = St.Append("$" & OLED & ";" & Me.Numero & ";" & Me.MonTypeTrame & vbCrLf)

            Case TrameOled.TypeTrame.Message1
                St = St.Append("$" & OLED & ";" & Me.Numero & ";" & Me.MonTypeTrame & ";" & Message & vbCrLf)
        End Select

        Return St.ToString
    End Function

    Public Function ConvertirTrameClient() As String
        ' A message whose first character is Chr(0), which is Nothing for Char, is treated as
        ' empty. Both branches write six fields, and the empty-message branch writes an empty
        ' fifth field.
        If Me.Message <> "" AndAlso Me.Message(0) <> Nothing Then
            Return "|" & OLED & ";" & Me.Numero & ";" & Me.MonTypePenalite & ";" & Me.Pourcentage & ";" & Me.Message & ";" & Me.MessageACK
        Else
            Return "|" & OLED & ";" & Me.Numero & ";" & Me.MonTypePenalite & ";" & Me.Pourcentage & ";;" & Me.MessageACK
        End If

    End Function

    Public Shared Function ObtenirTramesOled(Chaine As String) As TrameOled()
        ' The text before the first "|" is the frame type, and each later piece is
        ' OLED;Numero;penalty;percentage;message;ack. "3|5;12;1;50;Box;True" gives two frames, and
        ' the first one carries only MonTypeTrame.
        Dim t As String() = Chaine.Split("|"c)
        Dim tt As String()
        Dim TypeTrame As Integer
        Dim TmpTrame As TrameOled
        Dim Liste As New List(Of TrameOled)

        TmpTrame = New TrameOled
        ' A type that is not a number parses as 0, which is TypeTrame.Temps.
        Integer.TryParse(t(0), TypeTrame)
        TmpTrame.MonTypeTrame = TypeTrame
        Liste.Add(TmpTrame)

        For i As Integer = 1 To t.Length - 1
            ' Each piece needs six fields, or the indexes below fall out of range.
            tt = t(i).Split(";")
            TmpTrame = New TrameOled
            Integer.TryParse(tt(0), TmpTrame.OLED)
            TmpTrame.Numero = tt(1)
            Integer.TryParse(tt(2), TypeTrame)
            TmpTrame.MonTypePenalite = TypeTrame
            Integer.TryParse(tt(3), TmpTrame.Pourcentage)
            TmpTrame.Message = tt(4)
            ' The text is converted to Boolean implicitly, so it must be True/False text such as
            ' ConvertirTrameClient writes.
            TmpTrame.MessageACK = tt(5)

            Liste.Add(TmpTrame)

        Next

        Return Liste.ToArray
    End Function

    ''' <summary>
    ''' Convertit le temps en une chaine de caractères, formatée pour un affichage adapté
    ''' </summary>
    ''' <param name="Temps">Temps en milisecondes, il ne faut pas que ce temps soit trop grand (36000000 = 10 heures est suffisant)</param>
    Public Function ConvertirTemps(Temps As Integer) As String
        Dim s As String
        Dim h As Integer
        Dim mn As Integer
        Dim sec As Integer
        Dim mils As Integer
        Dim Prefixe As String

        ' The sign is kept apart and the rest works on the absolute value, so -1500 gives
        ' "-1.500".
        If Temps >= 0 Then
            Prefixe = "+"
        Else
            Prefixe = "-"
            Temps *= -1
        End If

        ' For 3723004: h = 1, the remainder 123004 gives mn = 2, 3723004 Mod 60000 = 3004 gives
        ' sec = 3, and mils = 4, so the result is "+1:02:03.004".
        h = Temps \ 3600000
        mn = (Temps Mod 3600000) \ 60000
        sec = (Temps Mod 60000) \ 1000
        mils = Temps Mod 1000

        ' Units above zero are dropped and the leading unit is not padded: 61000 gives "+1:01.000"
        ' and 999 gives "+0.999".
        If h <> 0 Then
            s = String.Format(Prefixe & "{0}:{1:D2}:{2:D2}.{3:D3}", h, mn, sec, mils)
        Else
            If mn <> 0 Then
                s = String.Format(Prefixe & "{0}:{1:D2}.{2:D3}", mn, sec, mils)
            Else
                s = String.Format(Prefixe & "{0}.{1:D3}", sec, mils)
            End If
        End If

        Return s
    End Function
    ''' <summary>
    ''' Values run from 0 to 5, which is why the parser refuses color codes above 5.
    ''' </summary>
    Public Enum CouleurTexte
        Blanc
        Cyan
        Jaune
        Violet
        Rouge
        Vert
    End Enum
    ''' <summary>
    ''' Sent as its numeric value in the client format and read back from that number.
    ''' </summary>
    Public Enum TypePenalite
        Aucune
        StopAndGo
        StopAndGoACK
        DriveThrough
        DriveThroughACK
        DrapeauNoir
        DrapeauNoirACK
        DrapeauNoirBlanc
        DrapeauNoirBlancAck
        DrapeauNoirOrange
        DrapeauNoirOrangeAck
        CancelPenality

    End Enum

    ''' <summary>
    ''' The numeric value of each member is the type code in field 2 of a line, so reordering
    ''' members changes what every frame means.
    ''' </summary>
    Public Enum TypeTrame
        Temps
        Ecart
        DrapeauVert
        DrapeauJaune
        SafetyCar
        DrapeauRouge
        StopAndGo
        DriveThrough
        AnnulerPenalite
        Message1
        SecteurJaune
        DrapeauNoir
        DrapeauNoirOrange
        DrapeauNoirBlanc
        DrapeauRougeJaune
        DrapeauBlanc
        TempsCourse
        TempsStand
        Message2
        CoordonneesGps
        VitesseGps
        ArreterEnvoiDrapeau
        ArreterEnvoiDrapeauInfo
        DrapeauEssence
    End Enum
End Class
