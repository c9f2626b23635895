<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
  Inherits System.Windows.Forms.Form

  'Form remplace la méthode Dispose pour nettoyer la liste des composants.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Requise par le Concepteur Windows Form
  Private components As System.ComponentModel.IContainer

  'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
  'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
  'Ne la modifiez pas à l'aide de l'éditeur de code.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
    Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
    Me.tsmiAffichage = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmiEspionReseau = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmiEspionRadio = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmiOutils = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmiParametres = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsmiMessageGeneral = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsmiTesterOLED = New System.Windows.Forms.ToolStripMenuItem()
    Me.tsmiTesterAfficheurLed = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.tsbDrapeauVert = New System.Windows.Forms.ToolStripButton()
    Me.tsbSecteurJaune = New System.Windows.Forms.ToolStripButton()
    Me.tsbDrapeauJaune = New System.Windows.Forms.ToolStripButton()
    Me.tsbSafetyCar = New System.Windows.Forms.ToolStripButton()
    Me.tsbDrapeauRouge = New System.Windows.Forms.ToolStripButton()
    Me.tsbArreterEnvoiDrapeau = New System.Windows.Forms.ToolStripButton()
    Me.tsbSeparateur1 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsbStopAndGo = New System.Windows.Forms.ToolStripButton()
    Me.tsbDriveThrough = New System.Windows.Forms.ToolStripButton()
    Me.tsbDrapeauNoirBlanc = New System.Windows.Forms.ToolStripButton()
    Me.tsbDrapeauNoir = New System.Windows.Forms.ToolStripButton()
    Me.tsbDrapeauNoirOrange = New System.Windows.Forms.ToolStripButton()
    Me.tsbAnnulerPenalite = New System.Windows.Forms.ToolStripButton()
    Me.tsbSeparateur2 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsbDrapeauRougeJaune = New System.Windows.Forms.ToolStripButton()
    Me.tsbDrapeauBlanc = New System.Windows.Forms.ToolStripButton()
    Me.tsbArreterEnvoiDrapeauInfo = New System.Windows.Forms.ToolStripButton()
    Me.tsbSeparateur3 = New System.Windows.Forms.ToolStripSeparator()
    Me.tsbVitessesGps = New System.Windows.Forms.ToolStripButton()
    Me.tsbCoordonneesGps = New System.Windows.Forms.ToolStripButton()
    Me.tslLatitude = New System.Windows.Forms.ToolStripLabel()
    Me.tstbLatitude = New System.Windows.Forms.ToolStripTextBox()
    Me.tslLongitude = New System.Windows.Forms.ToolStripLabel()
    Me.tstbLongitude = New System.Windows.Forms.ToolStripTextBox()
    Me.tsbSupprimerVitessesGps = New System.Windows.Forms.ToolStripButton()
    Me.tsbSupprimerCoordonneesGps = New System.Windows.Forms.ToolStripButton()
    Me.tsbEnregistrer = New System.Windows.Forms.ToolStripButton()
    Me.tsbMessage = New System.Windows.Forms.ToolStripButton()
    Me.tsbAnnulerMessage = New System.Windows.Forms.ToolStripButton()
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.tsslNbOLED = New System.Windows.Forms.ToolStripStatusLabel()
    Me.tsslHeurePC = New System.Windows.Forms.ToolStripStatusLabel()
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
    Me.tsslModems = New System.Windows.Forms.ToolStripStatusLabel()
    Me.tsslAdresseIP = New System.Windows.Forms.ToolStripStatusLabel()
    Me.tsslNombreConnecte = New System.Windows.Forms.ToolStripStatusLabel()
    Me.tsslMessageGeneral = New System.Windows.Forms.ToolStripStatusLabel()
    Me.tsslMessageGeneralValeur = New System.Windows.Forms.ToolStripStatusLabel()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.Button2 = New System.Windows.Forms.Button()
    Me.Button3 = New System.Windows.Forms.Button()
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.lvListeOled = New OledMessenger.ListViewCustom()
    Me.colNumero = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colOled = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colAfficheurLed = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colPosition = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colTours = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colTemps = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colEcartPrec = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colEcartSuiv = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colPenalite = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colMessage = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colAck = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colHeure = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colCoordonneesGPS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.colVitesseGPS = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
    Me.MenuStrip1.SuspendLayout
    Me.ToolStrip1.SuspendLayout
    Me.StatusStrip1.SuspendLayout
    Me.SuspendLayout
    '
    'MenuStrip1
    '
    Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAffichage, Me.tsmiOutils})
    Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
    Me.MenuStrip1.Name = "MenuStrip1"
    Me.MenuStrip1.Size = New System.Drawing.Size(1301, 24)
    Me.MenuStrip1.TabIndex = 10
    Me.MenuStrip1.Text = "MenuStrip1"
    '
    'tsmiAffichage
    '
    Me.tsmiAffichage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiEspionReseau, Me.tsmiEspionRadio})
    Me.tsmiAffichage.Name = "tsmiAffichage"
    Me.tsmiAffichage.Size = New System.Drawing.Size(93, 20)
    Me.tsmiAffichage.Text = "tsmiAffichage"
    '
    'tsmiEspionReseau
    '
    Me.tsmiEspionReseau.CheckOnClick = true
    Me.tsmiEspionReseau.Name = "tsmiEspionReseau"
    Me.tsmiEspionReseau.Size = New System.Drawing.Size(169, 22)
    Me.tsmiEspionReseau.Text = "tsmiEspionReseau"
    '
    'tsmiEspionRadio
    '
    Me.tsmiEspionRadio.CheckOnClick = true
    Me.tsmiEspionRadio.Name = "tsmiEspionRadio"
    Me.tsmiEspionRadio.Size = New System.Drawing.Size(169, 22)
    Me.tsmiEspionRadio.Text = "tsmiEspionRadio"
    '
    'tsmiOutils
    '
    Me.tsmiOutils.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiParametres, Me.ToolStripSeparator1, Me.tsmiMessageGeneral, Me.ToolStripMenuItem1, Me.tsmiTesterOLED, Me.tsmiTesterAfficheurLed})
    Me.tsmiOutils.Name = "tsmiOutils"
    Me.tsmiOutils.Size = New System.Drawing.Size(73, 20)
    Me.tsmiOutils.Text = "tsmiOutils"
    '
    'tsmiParametres
    '
    Me.tsmiParametres.Name = "tsmiParametres"
    Me.tsmiParametres.Size = New System.Drawing.Size(195, 22)
    Me.tsmiParametres.Text = "tsmiParametres"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(192, 6)
    Me.ToolStripSeparator1.Visible = false
    '
    'tsmiMessageGeneral
    '
    Me.tsmiMessageGeneral.Name = "tsmiMessageGeneral"
    Me.tsmiMessageGeneral.Size = New System.Drawing.Size(195, 22)
    Me.tsmiMessageGeneral.Text = "tsmiMessageGeneral"
    Me.tsmiMessageGeneral.Visible = true
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    Me.ToolStripMenuItem1.Size = New System.Drawing.Size(192, 6)
    '
    'tsmiTesterOLED
    '
    Me.tsmiTesterOLED.Name = "tsmiTesterOLED"
    Me.tsmiTesterOLED.Size = New System.Drawing.Size(195, 22)
    Me.tsmiTesterOLED.Text = "tsmiTesterOLED"
    '
    'tsmiTesterAfficheurLed
    '
    Me.tsmiTesterAfficheurLed.Name = "tsmiTesterAfficheurLed"
    Me.tsmiTesterAfficheurLed.Size = New System.Drawing.Size(195, 22)
    Me.tsmiTesterAfficheurLed.Text = "tsmiTesterAfficheurLed"
    '
    'ToolStrip1
    '
    Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDrapeauVert, Me.tsbSecteurJaune, Me.tsbDrapeauJaune, Me.tsbSafetyCar, Me.tsbDrapeauRouge, Me.tsbArreterEnvoiDrapeau, Me.tsbSeparateur1, Me.tsbStopAndGo, Me.tsbDriveThrough, Me.tsbDrapeauNoirBlanc, Me.tsbDrapeauNoir, Me.tsbDrapeauNoirOrange, Me.tsbAnnulerPenalite, Me.tsbSeparateur2, Me.tsbDrapeauRougeJaune, Me.tsbDrapeauBlanc, Me.tsbArreterEnvoiDrapeauInfo, Me.tsbSeparateur3, Me.tsbVitessesGps, Me.tsbCoordonneesGps, Me.tslLatitude, Me.tstbLatitude, Me.tslLongitude, Me.tstbLongitude, Me.tsbSupprimerVitessesGps, Me.tsbSupprimerCoordonneesGps, Me.tsbEnregistrer, Me.tsbMessage, Me.tsbAnnulerMessage})
    Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
    Me.ToolStrip1.Name = "ToolStrip1"
    Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
    Me.ToolStrip1.Size = New System.Drawing.Size(1301, 46)
    Me.ToolStrip1.TabIndex = 11
    Me.ToolStrip1.Text = "ToolStrip1"
    '
    'tsbDrapeauVert
    '
    Me.tsbDrapeauVert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbDrapeauVert.Image = My.Resources.Resources.DrapeauVert24x24
    Me.tsbDrapeauVert.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbDrapeauVert.Name = "tsbDrapeauVert"
    Me.tsbDrapeauVert.Size = New System.Drawing.Size(28, 28)
    Me.tsbDrapeauVert.Text = "tsbDrapeauVert"
    Me.tsbDrapeauVert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbSecteurJaune
    '
    Me.tsbSecteurJaune.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbSecteurJaune.Image = My.Resources.Resources.SecteurJaune24x24
    Me.tsbSecteurJaune.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbSecteurJaune.Name = "tsbSecteurJaune"
    Me.tsbSecteurJaune.Size = New System.Drawing.Size(28, 28)
    Me.tsbSecteurJaune.Text = "tsbSecteurJaune"
    Me.tsbSecteurJaune.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbDrapeauJaune
    '
    Me.tsbDrapeauJaune.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbDrapeauJaune.Image = My.Resources.Resources.DrapeauJaune24x24
    Me.tsbDrapeauJaune.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbDrapeauJaune.Name = "tsbDrapeauJaune"
    Me.tsbDrapeauJaune.Size = New System.Drawing.Size(28, 28)
    Me.tsbDrapeauJaune.Text = "tsbDrapeauJaune"
    Me.tsbDrapeauJaune.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbSafetyCar
    '
    Me.tsbSafetyCar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbSafetyCar.Image = My.Resources.Resources.SafetyCar24x24
    Me.tsbSafetyCar.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbSafetyCar.Name = "tsbSafetyCar"
    Me.tsbSafetyCar.Size = New System.Drawing.Size(28, 28)
    Me.tsbSafetyCar.Text = "tsbSafetyCar"
    Me.tsbSafetyCar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbDrapeauRouge
    '
    Me.tsbDrapeauRouge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbDrapeauRouge.Image = My.Resources.Resources.DrapeauRouge24x24
    Me.tsbDrapeauRouge.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbDrapeauRouge.Name = "tsbDrapeauRouge"
    Me.tsbDrapeauRouge.Size = New System.Drawing.Size(28, 28)
    Me.tsbDrapeauRouge.Text = "tsbDrapeauRouge"
    Me.tsbDrapeauRouge.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbArreterEnvoiDrapeau
    '
    Me.tsbArreterEnvoiDrapeau.Checked = true
    Me.tsbArreterEnvoiDrapeau.CheckState = System.Windows.Forms.CheckState.Checked
    Me.tsbArreterEnvoiDrapeau.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbArreterEnvoiDrapeau.Image = My.Resources.Resources.AnnulerPenalite24x24
    Me.tsbArreterEnvoiDrapeau.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbArreterEnvoiDrapeau.Name = "tsbArreterEnvoiDrapeau"
    Me.tsbArreterEnvoiDrapeau.Size = New System.Drawing.Size(28, 28)
    Me.tsbArreterEnvoiDrapeau.Text = "tsbAnnulerPenalite"
    Me.tsbArreterEnvoiDrapeau.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbSeparateur1
    '
    Me.tsbSeparateur1.Name = "tsbSeparateur1"
    Me.tsbSeparateur1.Size = New System.Drawing.Size(6, 31)
    '
    'tsbStopAndGo
    '
    Me.tsbStopAndGo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbStopAndGo.Image = CType(resources.GetObject("tsbStopAndGo.Image"),System.Drawing.Image)
    Me.tsbStopAndGo.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbStopAndGo.Name = "tsbStopAndGo"
    Me.tsbStopAndGo.Size = New System.Drawing.Size(28, 43)
    Me.tsbStopAndGo.Text = "tsbStopAndGo"
    Me.tsbStopAndGo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbDriveThrough
    '
    Me.tsbDriveThrough.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbDriveThrough.Image = My.Resources.Resources.DriveThrough24x24
    Me.tsbDriveThrough.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbDriveThrough.Name = "tsbDriveThrough"
    Me.tsbDriveThrough.Size = New System.Drawing.Size(28, 28)
    Me.tsbDriveThrough.Text = "tsbDriveThrough"
    Me.tsbDriveThrough.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbDrapeauNoirBlanc
    '
    Me.tsbDrapeauNoirBlanc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbDrapeauNoirBlanc.Image = My.Resources.Resources.DrapeauNoirBlanc24x24
    Me.tsbDrapeauNoirBlanc.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbDrapeauNoirBlanc.Name = "tsbDrapeauNoirBlanc"
    Me.tsbDrapeauNoirBlanc.Size = New System.Drawing.Size(28, 28)
    Me.tsbDrapeauNoirBlanc.Text = "tsbDrapeauNoirBlanc"
    Me.tsbDrapeauNoirBlanc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbDrapeauNoir
    '
    Me.tsbDrapeauNoir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbDrapeauNoir.Image = My.Resources.Resources.DrapeauNoir24x24
    Me.tsbDrapeauNoir.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbDrapeauNoir.Name = "tsbDrapeauNoir"
    Me.tsbDrapeauNoir.Size = New System.Drawing.Size(28, 28)
    Me.tsbDrapeauNoir.Text = "tsbDrapeauNoir"
    Me.tsbDrapeauNoir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbDrapeauNoirOrange
    '
    Me.tsbDrapeauNoirOrange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbDrapeauNoirOrange.Image = My.Resources.Resources.DrapeauNoirOrange24x24
    Me.tsbDrapeauNoirOrange.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbDrapeauNoirOrange.Name = "tsbDrapeauNoirOrange"
    Me.tsbDrapeauNoirOrange.Size = New System.Drawing.Size(28, 28)
    Me.tsbDrapeauNoirOrange.Text = "tsbDrapeauNoirOrange"
    Me.tsbDrapeauNoirOrange.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbAnnulerPenalite
    '
    Me.tsbAnnulerPenalite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbAnnulerPenalite.Image = My.Resources.Resources.AnnulerPenalite24x24
    Me.tsbAnnulerPenalite.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbAnnulerPenalite.Name = "tsbAnnulerPenalite"
    Me.tsbAnnulerPenalite.Size = New System.Drawing.Size(28, 28)
    Me.tsbAnnulerPenalite.Text = "tsbAnnulerPenalite"
    Me.tsbAnnulerPenalite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbSeparateur2
    '
    Me.tsbSeparateur2.Name = "tsbSeparateur2"
    Me.tsbSeparateur2.Size = New System.Drawing.Size(6, 31)
    '
    'tsbDrapeauRougeJaune
    '
    Me.tsbDrapeauRougeJaune.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbDrapeauRougeJaune.Image = My.Resources.Resources.DrapeauJauneRouge24x24
    Me.tsbDrapeauRougeJaune.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbDrapeauRougeJaune.Name = "tsbDrapeauRougeJaune"
    Me.tsbDrapeauRougeJaune.Size = New System.Drawing.Size(28, 28)
    Me.tsbDrapeauRougeJaune.Text = "tsbDrapeauRougeJaune"
    Me.tsbDrapeauRougeJaune.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbDrapeauBlanc
    '
    Me.tsbDrapeauBlanc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbDrapeauBlanc.Image = My.Resources.Resources.DrapeauBlanc24x24
    Me.tsbDrapeauBlanc.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbDrapeauBlanc.Name = "tsbDrapeauBlanc"
    Me.tsbDrapeauBlanc.Size = New System.Drawing.Size(28, 28)
    Me.tsbDrapeauBlanc.Text = "tsbDrapeauBlanc"
    Me.tsbDrapeauBlanc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'tsbArreterEnvoiDrapeauInfo
    '
    Me.tsbArreterEnvoiDrapeauInfo.Checked = true
    Me.tsbArreterEnvoiDrapeauInfo.CheckState = System.Windows.Forms.CheckState.Checked
    Me.tsbArreterEnvoiDrapeauInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbArreterEnvoiDrapeauInfo.Image = My.Resources.Resources.AnnulerPenalite24x24
    Me.tsbArreterEnvoiDrapeauInfo.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbArreterEnvoiDrapeauInfo.Name = "tsbArreterEnvoiDrapeauInfo"
    Me.tsbArreterEnvoiDrapeauInfo.Size = New System.Drawing.Size(28, 43)
    Me.tsbArreterEnvoiDrapeauInfo.Text = "tsbArreterEnvoiDrapeauInfo"
    Me.tsbArreterEnvoiDrapeauInfo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.tsbArreterEnvoiDrapeauInfo.Visible = true
    '
    'tsbSeparateur3
    '
    Me.tsbSeparateur3.Name = "tsbSeparateur3"
    Me.tsbSeparateur3.Size = New System.Drawing.Size(6, 31)
    '
    'tsbVitessesGps
    '
    Me.tsbVitessesGps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbVitessesGps.Image = My.Resources.Resources.DonneesGps24x24
    Me.tsbVitessesGps.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbVitessesGps.Name = "tsbVitessesGps"
    Me.tsbVitessesGps.Size = New System.Drawing.Size(28, 28)
    Me.tsbVitessesGps.Text = "ToolStripButton1"
    '
    'tsbCoordonneesGps
    '
    Me.tsbCoordonneesGps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbCoordonneesGps.Image = My.Resources.Resources.CoordonneesGps24x24
    Me.tsbCoordonneesGps.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbCoordonneesGps.Name = "tsbCoordonneesGps"
    Me.tsbCoordonneesGps.Size = New System.Drawing.Size(28, 28)
    Me.tsbCoordonneesGps.Text = "ToolStripButton1"
    '
    'tslLatitude
    '
    Me.tslLatitude.Name = "tslLatitude"
    Me.tslLatitude.Size = New System.Drawing.Size(62, 28)
    Me.tslLatitude.Text = "tslLatitude"
    '
    'tstbLatitude
    '
    Me.tstbLatitude.Name = "tstbLatitude"
    Me.tstbLatitude.Size = New System.Drawing.Size(80, 31)
    '
    'tslLongitude
    '
    Me.tslLongitude.Name = "tslLongitude"
    Me.tslLongitude.Size = New System.Drawing.Size(73, 28)
    Me.tslLongitude.Text = "tslLongitude"
    '
    'tstbLongitude
    '
    Me.tstbLongitude.Name = "tstbLongitude"
    Me.tstbLongitude.Size = New System.Drawing.Size(80, 31)
    '
    'tsbSupprimerVitessesGps
    '
    Me.tsbSupprimerVitessesGps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbSupprimerVitessesGps.Image = My.Resources.Resources.DonneesGpsSupprimer24x24
    Me.tsbSupprimerVitessesGps.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbSupprimerVitessesGps.Name = "tsbSupprimerVitessesGps"
    Me.tsbSupprimerVitessesGps.Size = New System.Drawing.Size(28, 28)
    Me.tsbSupprimerVitessesGps.Text = "ToolStripButton1"
    '
    'tsbSupprimerCoordonneesGps
    '
    Me.tsbSupprimerCoordonneesGps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbSupprimerCoordonneesGps.Image = My.Resources.Resources.CoordonneesGpsSupprimer24x24
    Me.tsbSupprimerCoordonneesGps.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbSupprimerCoordonneesGps.Name = "tsbSupprimerCoordonneesGps"
    Me.tsbSupprimerCoordonneesGps.Size = New System.Drawing.Size(28, 28)
    Me.tsbSupprimerCoordonneesGps.Text = "ToolStripButton1"
    '
    'tsbEnregistrer
    '
    Me.tsbEnregistrer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsbEnregistrer.Image = My.Resources.Resources.Enregistrer24x24
    Me.tsbEnregistrer.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbEnregistrer.Name = "tsbEnregistrer"
    Me.tsbEnregistrer.Size = New System.Drawing.Size(28, 28)
    Me.tsbEnregistrer.Text = "ToolStripButton1"
    '
    'tsbMessage
    '
    Me.tsbMessage.Image = My.Resources.Resources.Message24x24
    Me.tsbMessage.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbMessage.Name = "tsbMessage"
    Me.tsbMessage.Size = New System.Drawing.Size(73, 43)
    Me.tsbMessage.Text = "tsbMessage"
    Me.tsbMessage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.tsbMessage.Visible = true
    '
    'tsbAnnulerMessage
    '
    Me.tsbAnnulerMessage.Image = My.Resources.Resources.MessageSupprimer24x24
    Me.tsbAnnulerMessage.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsbAnnulerMessage.Name = "tsbAnnulerMessage"
    Me.tsbAnnulerMessage.Size = New System.Drawing.Size(115, 43)
    Me.tsbAnnulerMessage.Text = "tsbAnnulerMessage"
    Me.tsbAnnulerMessage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.tsbAnnulerMessage.Visible = true
    '
    'Timer1
    '
    Me.Timer1.Interval = 1000
    '
    'tsslNbOLED
    '
    Me.tsslNbOLED.Margin = New System.Windows.Forms.Padding(10, 3, 0, 2)
    Me.tsslNbOLED.Name = "tsslNbOLED"
    Me.tsslNbOLED.Size = New System.Drawing.Size(72, 17)
    Me.tsslNbOLED.Text = " tsslNbOLED"
    '
    'tsslHeurePC
    '
    Me.tsslHeurePC.Margin = New System.Windows.Forms.Padding(25, 3, 0, 2)
    Me.tsslHeurePC.Name = "tsslHeurePC"
    Me.tsslHeurePC.Size = New System.Drawing.Size(71, 17)
    Me.tsslHeurePC.Text = "tsslHeurePC"
    '
    'StatusStrip1
    '
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslNbOLED, Me.tsslModems, Me.tsslAdresseIP, Me.tsslNombreConnecte, Me.tsslHeurePC, Me.tsslMessageGeneral, Me.tsslMessageGeneralValeur})
    Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
    Me.StatusStrip1.Location = New System.Drawing.Point(0, 584)
    Me.StatusStrip1.Name = "StatusStrip1"
    Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
    Me.StatusStrip1.Size = New System.Drawing.Size(1301, 22)
    Me.StatusStrip1.SizingGrip = false
    Me.StatusStrip1.Stretch = false
    Me.StatusStrip1.TabIndex = 12
    Me.StatusStrip1.Text = "StatusStrip1"
    '
    'tsslModems
    '
    Me.tsslModems.Image = My.Resources.Resources.Nack16x16
    Me.tsslModems.Margin = New System.Windows.Forms.Padding(25, 3, 0, 2)
    Me.tsslModems.Name = "tsslModems"
    Me.tsslModems.Size = New System.Drawing.Size(87, 17)
    Me.tsslModems.Text = "tsslModems"
    Me.tsslModems.Visible = true
    '
    'tsslAdresseIP
    '
    Me.tsslAdresseIP.Margin = New System.Windows.Forms.Padding(25, 3, 0, 2)
    Me.tsslAdresseIP.Name = "tsslAdresseIP"
    Me.tsslAdresseIP.Size = New System.Drawing.Size(75, 17)
    Me.tsslAdresseIP.Text = "tsslAdresseIP"
    '
    'tsslNombreConnecte
    '
    Me.tsslNombreConnecte.Name = "tsslNombreConnecte"
    Me.tsslNombreConnecte.Size = New System.Drawing.Size(119, 17)
    Me.tsslNombreConnecte.Text = "tsslNombreConnecte"
    '
    'tsslMessageGeneral
    '
    Me.tsslMessageGeneral.Margin = New System.Windows.Forms.Padding(25, 3, 0, 2)
    Me.tsslMessageGeneral.Name = "tsslMessageGeneral"
    Me.tsslMessageGeneral.Size = New System.Drawing.Size(110, 17)
    Me.tsslMessageGeneral.Text = "tsslMessageGeneral"
    '
    'tsslMessageGeneralValeur
    '
    Me.tsslMessageGeneralValeur.Name = "tsslMessageGeneralValeur"
    Me.tsslMessageGeneralValeur.Size = New System.Drawing.Size(142, 17)
    Me.tsslMessageGeneralValeur.Text = "tsslMessageGeneralValeur"
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(1098, 53)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(75, 23)
    Me.Button1.TabIndex = 13
    Me.Button1.Text = "STAND"
    Me.Button1.UseVisualStyleBackColor = true
    Me.Button1.Visible = false
    '
    'Button2
    '
    Me.Button2.Location = New System.Drawing.Point(985, 53)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(107, 23)
    Me.Button2.TabIndex = 14
    Me.Button2.Text = "TEMPS COURSE"
    Me.Button2.UseVisualStyleBackColor = true
    Me.Button2.Visible = false
    '
    'Button3
    '
    Me.Button3.Location = New System.Drawing.Point(1179, 53)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(110, 23)
    Me.Button3.TabIndex = 15
    Me.Button3.Text = "Vitesse GPS ?"
    Me.Button3.UseVisualStyleBackColor = true
    Me.Button3.Visible = false
    '
    'lvListeOled
    '
    Me.lvListeOled.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right,System.Windows.Forms.AnchorStyles)
    Me.lvListeOled.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colNumero, Me.colOled, Me.colAfficheurLed, Me.colPosition, Me.colTours, Me.colTemps, Me.colEcartPrec, Me.colEcartSuiv, Me.colPenalite, Me.colMessage, Me.colAck, Me.colHeure, Me.colCoordonneesGPS, Me.colVitesseGPS})
    Me.lvListeOled.FullRowSelect = true
    Me.lvListeOled.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lvListeOled.HideSelection = false
    Me.lvListeOled.Location = New System.Drawing.Point(12, 82)
    Me.lvListeOled.Name = "lvListeOled"
    Me.lvListeOled.Size = New System.Drawing.Size(1277, 499)
    Me.lvListeOled.TabIndex = 0
    Me.lvListeOled.UseCompatibleStateImageBehavior = false
    Me.lvListeOled.View = System.Windows.Forms.View.Details
    '
    'colNumero
    '
    Me.colNumero.Text = "colNumero"
    Me.colNumero.Width = 44
    '
    'colOled
    '
    Me.colOled.Text = "colOled"
    Me.colOled.Width = 45
    '
    'colAfficheurLed
    '
    Me.colAfficheurLed.Text = "colAfficheurLed"
    Me.colAfficheurLed.Width = 45
    '
    'colPosition
    '
    Me.colPosition.Text = "colPosition"
    Me.colPosition.Width = 50
    '
    'colTours
    '
    Me.colTours.Text = "colNbTour"
    Me.colTours.Width = 50
    '
    'colTemps
    '
    Me.colTemps.Text = "colTemps"
    Me.colTemps.Width = 80
    '
    'colEcartPrec
    '
    Me.colEcartPrec.Text = "colEcartPrec"
    Me.colEcartPrec.Width = 80
    '
    'colEcartSuiv
    '
    Me.colEcartSuiv.Text = "colEcartSuiv"
    Me.colEcartSuiv.Width = 80
    '
    'colPenalite
    '
    Me.colPenalite.Text = "colPenalite"
    Me.colPenalite.Width = 100
    '
    'colMessage
    '
    Me.colMessage.Text = "colMessage"
    Me.colMessage.Width = 130
    '
    'colAck
    '
    Me.colAck.Text = "colAck"
    Me.colAck.Width = 50
    '
    'colHeure
    '
    Me.colHeure.Text = "colHeure"
    Me.colHeure.Width = 70
    '
    'colCoordonneesGPS
    '
    Me.colCoordonneesGPS.Text = "colCoordonneesGPS"
    Me.colCoordonneesGPS.Width = 69
    '
    'colVitesseGPS
    '
    Me.colVitesseGPS.Text = "colVitesseGPS"
    Me.colVitesseGPS.Width = 290
    '
    'FormMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1301, 606)
    Me.Controls.Add(Me.Button3)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me.lvListeOled)
    Me.Controls.Add(Me.ToolStrip1)
    Me.Controls.Add(Me.MenuStrip1)
    Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
    Me.KeyPreview = true
    Me.MainMenuStrip = Me.MenuStrip1
    Me.Name = "FormMain"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "OledMessenger"
    Me.MenuStrip1.ResumeLayout(false)
    Me.MenuStrip1.PerformLayout
    Me.ToolStrip1.ResumeLayout(false)
    Me.ToolStrip1.PerformLayout
    Me.StatusStrip1.ResumeLayout(false)
    Me.StatusStrip1.PerformLayout
    Me.ResumeLayout(false)
    Me.PerformLayout

End Sub
  Friend WithEvents lvListeOled As OledMessenger.ListViewCustom
  Friend WithEvents colOled As System.Windows.Forms.ColumnHeader
  Friend WithEvents colPosition As System.Windows.Forms.ColumnHeader
  Friend WithEvents colTours As System.Windows.Forms.ColumnHeader
  Friend WithEvents colTemps As System.Windows.Forms.ColumnHeader
  Friend WithEvents colEcartPrec As System.Windows.Forms.ColumnHeader
  Friend WithEvents colEcartSuiv As System.Windows.Forms.ColumnHeader
  Friend WithEvents colMessage As System.Windows.Forms.ColumnHeader
  Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
  Friend WithEvents tsmiAffichage As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmiEspionReseau As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmiEspionRadio As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmiOutils As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tsmiParametres As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsmiTesterOLED As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
  Friend WithEvents tsbDrapeauVert As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbDrapeauJaune As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbSafetyCar As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbDrapeauRouge As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbSeparateur3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsbStopAndGo As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbDriveThrough As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbAnnulerPenalite As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbMessage As System.Windows.Forms.ToolStripButton
  Friend WithEvents colPenalite As System.Windows.Forms.ColumnHeader
  Friend WithEvents tsbAnnulerMessage As System.Windows.Forms.ToolStripButton
  Friend WithEvents Timer1 As System.Windows.Forms.Timer
  Friend WithEvents tsslNbOLED As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents tsslHeurePC As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
  Friend WithEvents colNumero As System.Windows.Forms.ColumnHeader
  Friend WithEvents colAck As System.Windows.Forms.ColumnHeader
  Friend WithEvents colHeure As System.Windows.Forms.ColumnHeader
  Friend WithEvents tsslAdresseIP As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents tsslMessageGeneralValeur As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents tsmiMessageGeneral As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsslMessageGeneral As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents tsbSeparateur1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsslNombreConnecte As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents tsbDrapeauNoir As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbDrapeauNoirOrange As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbDrapeauNoirBlanc As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbDrapeauRougeJaune As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbSecteurJaune As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbSeparateur2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tsbDrapeauBlanc As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbArreterEnvoiDrapeau As System.Windows.Forms.ToolStripButton
  Friend WithEvents tsbArreterEnvoiDrapeauInfo As System.Windows.Forms.ToolStripButton
  Friend WithEvents Button2 As Button
  Friend WithEvents Button3 As Button
  Friend WithEvents tslLatitude As ToolStripLabel
  Friend WithEvents tstbLatitude As ToolStripTextBox
  Friend WithEvents tslLongitude As ToolStripLabel
  Friend WithEvents tstbLongitude As ToolStripTextBox
  Friend WithEvents tsbCoordonneesGps As ToolStripButton
  Friend WithEvents colCoordonneesGPS As ColumnHeader
  Friend WithEvents colVitesseGPS As ColumnHeader
  Friend WithEvents tsbVitessesGps As ToolStripButton
  Friend WithEvents tsbSupprimerVitessesGps As ToolStripButton
  Friend WithEvents tsbSupprimerCoordonneesGps As ToolStripButton
  Friend WithEvents tsbEnregistrer As ToolStripButton
  Friend WithEvents SaveFileDialog1 As SaveFileDialog
  Friend WithEvents colAfficheurLed As ColumnHeader
  Friend WithEvents tsmiTesterAfficheurLed As ToolStripMenuItem
  Friend WithEvents tsslModems As ToolStripStatusLabel
  Friend WithEvents ToolTip1 As ToolTip
End Class
