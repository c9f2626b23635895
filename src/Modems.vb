''' <summary>
''' The settings of the four radio modems, kept in Settings.xml inside Parametres.
''' </summary>
Public Class Modems

    ''' <summary>
    ''' Classique is the id of the ATIM type in Syvivex.MyNetwork.TypeModem.
    ''' </summary>
    Enum TypeModemEnum
        Classique
    End Enum

    Public Modem(3) As Syvivex.MyNetwork.ParametresModem

    Public Sub New()
        For i As Integer = 0 To Modem.Length - 1
            Modem(i).UtiliserPortCom = True
            Modem(i).PortCom = "COM1"
            Modem(i).AdresseIp = "127.0.0.1"
            Modem(i).PortDistant = 1
        Next
    End Sub

    ''' <summary>
    ''' A deep copy: the modem settings are structures, so copying the array copies them.
    ''' </summary>
    Public Function Clone() As Modems
        Dim Copie As Modems = MemberwiseClone()
        Copie.Modem = Modem.Clone()
        Return Copie
    End Function

End Class
