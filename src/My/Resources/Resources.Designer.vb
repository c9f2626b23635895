Namespace My.Resources

    '''<summary>
    '''  The images of the main window; blank placeholders of their size.
    '''</summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("OledMessenger.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Ack16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ack16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AnnulerPenalite24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AnnulerPenalite24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CoordonneesGps24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CoordonneesGps24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CoordonneesGpsSupprimer24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CoordonneesGpsSupprimer24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DonneesGps24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DonneesGps24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DonneesGpsSupprimer24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DonneesGpsSupprimer24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DrapeauBlanc24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DrapeauBlanc24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DrapeauJaune24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DrapeauJaune24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DrapeauJauneRouge24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DrapeauJauneRouge24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DrapeauNoir24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DrapeauNoir24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DrapeauNoirBlanc24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DrapeauNoirBlanc24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DrapeauNoirOrange24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DrapeauNoirOrange24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DrapeauRouge24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DrapeauRouge24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DrapeauVert24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DrapeauVert24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DriveThrough24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DriveThrough24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Enregistrer24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Enregistrer24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Message24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Message24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MessageSupprimer24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MessageSupprimer24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Nack16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Nack16x16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SafetyCar24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SafetyCar24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SecteurJaune24x24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SecteurJaune24x24"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
