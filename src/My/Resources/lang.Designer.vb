Namespace My.Resources
    
    '''<summary>
    '''  Une classe de ressource fortement typée destinée, entre autres, à la consultation des chaînes localisées.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class lang
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
        End Sub
        
        '''<summary>
        '''  Retourne l'instance ResourceManager mise en cache utilisée par cette classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("OledMessenger.lang", GetType(lang).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Remplace la propriété CurrentUICulture du thread actuel pour toutes
        '''  les recherches de ressources à l'aide de cette classe de ressource fortement typée.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property Ack() As String
            Get
                Return ResourceManager.GetString("Ack", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActiverMessage() As String
            Get
                Return ResourceManager.GetString("ActiverMessage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ActiverModem() As String
            Get
                Return ResourceManager.GetString("ActiverModem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AdresseIP() As String
            Get
                Return ResourceManager.GetString("AdresseIP", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AdresseModule() As String
            Get
                Return ResourceManager.GetString("AdresseModule", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Affichage() As String
            Get
                Return ResourceManager.GetString("Affichage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AfficheurLed() As String
            Get
                Return ResourceManager.GetString("AfficheurLed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Ajouter() As String
            Get
                Return ResourceManager.GetString("Ajouter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Annuler() As String
            Get
                Return ResourceManager.GetString("Annuler", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Arreter() As String
            Get
                Return ResourceManager.GetString("Arreter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ArreterEnvoi() As String
            Get
                Return ResourceManager.GetString("ArreterEnvoi", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AvertissementAvantDrapeauNoir() As String
            Get
                Return ResourceManager.GetString("AvertissementAvantDrapeauNoir", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Blanc() As String
            Get
                Return ResourceManager.GetString("Blanc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bleu() As String
            Get
                Return ResourceManager.GetString("Bleu", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ChangementConditionPiste() As String
            Get
                Return ResourceManager.GetString("ChangementConditionPiste", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Connectes() As String
            Get
                Return ResourceManager.GetString("Connectes", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Connexion() As String
            Get
                Return ResourceManager.GetString("Connexion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ConnexionChronometrage() As String
            Get
                Return ResourceManager.GetString("ConnexionChronometrage", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ConnexionDirectionCourse() As String
            Get
                Return ResourceManager.GetString("ConnexionDirectionCourse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CoordonneesGps() As String
            Get
                Return ResourceManager.GetString("CoordonneesGps", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Couleurs() As String
            Get
                Return ResourceManager.GetString("Couleurs", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DefilementAutomatique() As String
            Get
                Return ResourceManager.GetString("DefilementAutomatique", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DrapeauBlanc() As String
            Get
                Return ResourceManager.GetString("DrapeauBlanc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DrapeauJaune() As String
            Get
                Return ResourceManager.GetString("DrapeauJaune", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DrapeauNoir() As String
            Get
                Return ResourceManager.GetString("DrapeauNoir", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DrapeauNoirBlanc() As String
            Get
                Return ResourceManager.GetString("DrapeauNoirBlanc", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DrapeauNoirOrange() As String
            Get
                Return ResourceManager.GetString("DrapeauNoirOrange", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DrapeauRouge() As String
            Get
                Return ResourceManager.GetString("DrapeauRouge", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DrapeauRougeJaune() As String
            Get
                Return ResourceManager.GetString("DrapeauRougeJaune", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DrapeauVert() As String
            Get
                Return ResourceManager.GetString("DrapeauVert", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DriveThrough() As String
            Get
                Return ResourceManager.GetString("DriveThrough", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EcartPrecedent() As String
            Get
                Return ResourceManager.GetString("EcartPrecedent", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EcartSuivant() As String
            Get
                Return ResourceManager.GetString("EcartSuivant", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Enregistrer() As String
            Get
                Return ResourceManager.GetString("Enregistrer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Envoyer() As String
            Get
                Return ResourceManager.GetString("Envoyer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Erreur() As String
            Get
                Return ResourceManager.GetString("Erreur", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Espion() As String
            Get
                Return ResourceManager.GetString("Espion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EspionRadio() As String
            Get
                Return ResourceManager.GetString("EspionRadio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property EspionReseau() As String
            Get
                Return ResourceManager.GetString("EspionReseau", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FichierTexte() As String
            Get
                Return ResourceManager.GetString("FichierTexte", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Heure() As String
            Get
                Return ResourceManager.GetString("Heure", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Information() As String
            Get
                Return ResourceManager.GetString("Information", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Jaune() As String
            Get
                Return ResourceManager.GetString("Jaune", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Latitude() As String
            Get
                Return ResourceManager.GetString("Latitude", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Longitude() As String
            Get
                Return ResourceManager.GetString("Longitude", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Majenta() As String
            Get
                Return ResourceManager.GetString("Majenta", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Message() As String
            Get
                Return ResourceManager.GetString("Message", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageGeneral() As String
            Get
                Return ResourceManager.GetString("MessageGeneral", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageModemDetecte() As String
            Get
                Return ResourceManager.GetString("MessageModemDetecte", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MessageModemPasDetecte() As String
            Get
                Return ResourceManager.GetString("MessageModemPasDetecte", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Modem() As String
            Get
                Return ResourceManager.GetString("Modem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Modems() As String
            Get
                Return ResourceManager.GetString("Modems", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgConfirmation() As String
            Get
                Return ResourceManager.GetString("MsgConfirmation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgErreurDongle() As String
            Get
                Return ResourceManager.GetString("MsgErreurDongle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgErreurDongle2() As String
            Get
                Return ResourceManager.GetString("MsgErreurDongle2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgErreurDongle3() As String
            Get
                Return ResourceManager.GetString("MsgErreurDongle3", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgMessageCourse() As String
            Get
                Return ResourceManager.GetString("MsgMessageCourse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgNumeroCourse() As String
            Get
                Return ResourceManager.GetString("MsgNumeroCourse", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MsgNumeroOled() As String
            Get
                Return ResourceManager.GetString("MsgNumeroOled", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NbTransmissionDrapeau() As String
            Get
                Return ResourceManager.GetString("NbTransmissionDrapeau", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NbTransmissionTemps() As String
            Get
                Return ResourceManager.GetString("NbTransmissionTemps", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Numero() As String
            Get
                Return ResourceManager.GetString("Numero", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OLED() As String
            Get
                Return ResourceManager.GetString("OLED", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Options() As String
            Get
                Return ResourceManager.GetString("Options", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Outils() As String
            Get
                Return ResourceManager.GetString("Outils", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Parametres() As String
            Get
                Return ResourceManager.GetString("Parametres", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Penalite() As String
            Get
                Return ResourceManager.GetString("Penalite", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PortCom() As String
            Get
                Return ResourceManager.GetString("PortCom", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PortComModem() As String
            Get
                Return ResourceManager.GetString("PortComModem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PortDistant() As String
            Get
                Return ResourceManager.GetString("PortDistant", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PortReseau() As String
            Get
                Return ResourceManager.GetString("PortReseau", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Position() As String
            Get
                Return ResourceManager.GetString("Position", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ProblemeMecanique() As String
            Get
                Return ResourceManager.GetString("ProblemeMecanique", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Radio() As String
            Get
                Return ResourceManager.GetString("Radio", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Reseau() As String
            Get
                Return ResourceManager.GetString("Reseau", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Rouge() As String
            Get
                Return ResourceManager.GetString("Rouge", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SafetyCar() As String
            Get
                Return ResourceManager.GetString("SafetyCar", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SecteurJaune() As String
            Get
                Return ResourceManager.GetString("SecteurJaune", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SelectionModem() As String
            Get
                Return ResourceManager.GetString("SelectionModem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StopAndGo() As String
            Get
                Return ResourceManager.GetString("StopAndGo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Supprimer() As String
            Get
                Return ResourceManager.GetString("Supprimer", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SupprimerCoordonneesGps() As String
            Get
                Return ResourceManager.GetString("SupprimerCoordonneesGps", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SupprimerVitessesGps() As String
            Get
                Return ResourceManager.GetString("SupprimerVitessesGps", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Temps() As String
            Get
                Return ResourceManager.GetString("Temps", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TempsRestant() As String
            Get
                Return ResourceManager.GetString("TempsRestant", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Tester() As String
            Get
                Return ResourceManager.GetString("Tester", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TesterAfficheurLed() As String
            Get
                Return ResourceManager.GetString("TesterAfficheurLed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TesterOLED() As String
            Get
                Return ResourceManager.GetString("TesterOLED", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TimerEnvoi() As String
            Get
                Return ResourceManager.GetString("TimerEnvoi", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Tour() As String
            Get
                Return ResourceManager.GetString("Tour", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Tous() As String
            Get
                Return ResourceManager.GetString("Tous", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property TypeModem() As String
            Get
                Return ResourceManager.GetString("TypeModem", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property VehiculeLentPiste() As String
            Get
                Return ResourceManager.GetString("VehiculeLentPiste", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property VerrouillerOLED() As String
            Get
                Return ResourceManager.GetString("VerrouillerOLED", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Vert() As String
            Get
                Return ResourceManager.GetString("Vert", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property VitessesGps() As String
            Get
                Return ResourceManager.GetString("VitessesGps", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
