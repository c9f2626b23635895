<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormParametres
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
        Me.numPortChronometrage = New System.Windows.Forms.NumericUpDown()
        Me.lblPortConnexionChronometrage = New System.Windows.Forms.Label()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.lblTimerEnvoi = New System.Windows.Forms.Label()
        Me.numTimerEnvoi = New System.Windows.Forms.NumericUpDown()
        Me.lblNbTransmission = New System.Windows.Forms.Label()
        Me.numNbTransmission = New System.Windows.Forms.NumericUpDown()
        Me.numNbTransmissionDrapeau = New System.Windows.Forms.NumericUpDown()
        Me.lblNbTransmissionDrapeau = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpRadio = New System.Windows.Forms.TabPage()
        Me.pConnexion = New System.Windows.Forms.Panel()
        Me.ipAdresseIp = New Syvivex.MyControls.IpAddressControl()
        Me.lblTypeModem = New System.Windows.Forms.Label()
        Me.cbTypeModem = New System.Windows.Forms.ComboBox()
        Me.cbPortCom = New System.Windows.Forms.ComboBox()
        Me.rbPortCom = New System.Windows.Forms.RadioButton()
        Me.numPortDistant = New System.Windows.Forms.NumericUpDown()
        Me.rbAdresseIp = New System.Windows.Forms.RadioButton()
        Me.lblPortDistant = New System.Windows.Forms.Label()
        Me.gsSelectionModem = New GroupSeparator()
        Me.cbIndexModem = New System.Windows.Forms.ComboBox()
        Me.chkActiverModem = New System.Windows.Forms.CheckBox()
        Me.gsOptions = New GroupSeparator()
        Me.gsConnexion = New GroupSeparator()
        Me.tpReseau = New System.Windows.Forms.TabPage()
        Me.numPortDirectionCourse = New System.Windows.Forms.NumericUpDown()
        Me.lblPortConnexionDirectionCourse = New System.Windows.Forms.Label()
        Me.gsConnexionDirectionCourse = New GroupSeparator()
        Me.gsConnexionChronometrage = New GroupSeparator()
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.numPortChronometrage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTimerEnvoi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNbTransmission, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNbTransmissionDrapeau, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpRadio.SuspendLayout()
        Me.pConnexion.SuspendLayout()
        CType(Me.numPortDistant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpReseau.SuspendLayout()
        CType(Me.numPortDirectionCourse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'numPortChronometrage
        '
        Me.numPortChronometrage.Location = New System.Drawing.Point(211, 36)
        Me.numPortChronometrage.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.numPortChronometrage.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.numPortChronometrage.Name = "numPortChronometrage"
        Me.numPortChronometrage.Size = New System.Drawing.Size(79, 20)
        Me.numPortChronometrage.TabIndex = 0
        Me.numPortChronometrage.Value = New Decimal(New Integer() {1024, 0, 0, 0})
        '
        'lblPortConnexionChronometrage
        '
        Me.lblPortConnexionChronometrage.Location = New System.Drawing.Point(36, 38)
        Me.lblPortConnexionChronometrage.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPortConnexionChronometrage.Name = "lblPortConnexionChronometrage"
        Me.lblPortConnexionChronometrage.Size = New System.Drawing.Size(169, 26)
        Me.lblPortConnexionChronometrage.TabIndex = 9
        Me.lblPortConnexionChronometrage.Text = "lblPortConnexionChronometrage"
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(339, 406)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(75, 23)
        Me.btAnnuler.TabIndex = 2
        Me.btAnnuler.Text = "Annuler"
        Me.btAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.AutoSize = True
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(258, 406)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 1
        Me.btOK.Text = "OK"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'lblTimerEnvoi
        '
        Me.lblTimerEnvoi.Location = New System.Drawing.Point(36, 330)
        Me.lblTimerEnvoi.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTimerEnvoi.Name = "lblTimerEnvoi"
        Me.lblTimerEnvoi.Size = New System.Drawing.Size(169, 26)
        Me.lblTimerEnvoi.TabIndex = 10
        Me.lblTimerEnvoi.Text = "lblTimerEnvoi"
        '
        'numTimerEnvoi
        '
        Me.numTimerEnvoi.Location = New System.Drawing.Point(211, 328)
        Me.numTimerEnvoi.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.numTimerEnvoi.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numTimerEnvoi.Name = "numTimerEnvoi"
        Me.numTimerEnvoi.Size = New System.Drawing.Size(79, 20)
        Me.numTimerEnvoi.TabIndex = 0
        Me.numTimerEnvoi.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lblNbTransmission
        '
        Me.lblNbTransmission.Location = New System.Drawing.Point(36, 266)
        Me.lblNbTransmission.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNbTransmission.Name = "lblNbTransmission"
        Me.lblNbTransmission.Size = New System.Drawing.Size(169, 26)
        Me.lblNbTransmission.TabIndex = 10
        Me.lblNbTransmission.Text = "lblNbTransmission"
        '
        'numNbTransmission
        '
        Me.numNbTransmission.Location = New System.Drawing.Point(211, 264)
        Me.numNbTransmission.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNbTransmission.Name = "numNbTransmission"
        Me.numNbTransmission.Size = New System.Drawing.Size(79, 20)
        Me.numNbTransmission.TabIndex = 2
        Me.numNbTransmission.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'numNbTransmissionDrapeau
        '
        Me.numNbTransmissionDrapeau.Location = New System.Drawing.Point(211, 296)
        Me.numNbTransmissionDrapeau.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNbTransmissionDrapeau.Name = "numNbTransmissionDrapeau"
        Me.numNbTransmissionDrapeau.Size = New System.Drawing.Size(79, 20)
        Me.numNbTransmissionDrapeau.TabIndex = 0
        Me.numNbTransmissionDrapeau.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lblNbTransmissionDrapeau
        '
        Me.lblNbTransmissionDrapeau.Location = New System.Drawing.Point(36, 298)
        Me.lblNbTransmissionDrapeau.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNbTransmissionDrapeau.Name = "lblNbTransmissionDrapeau"
        Me.lblNbTransmissionDrapeau.Size = New System.Drawing.Size(169, 26)
        Me.lblNbTransmissionDrapeau.TabIndex = 10
        Me.lblNbTransmissionDrapeau.Text = "lblNbTransmissionDrapeau"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpRadio)
        Me.TabControl1.Controls.Add(Me.tpReseau)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(406, 388)
        Me.TabControl1.TabIndex = 11
        '
        'tpRadio
        '
        Me.tpRadio.Controls.Add(Me.pConnexion)
        Me.tpRadio.Controls.Add(Me.gsSelectionModem)
        Me.tpRadio.Controls.Add(Me.cbIndexModem)
        Me.tpRadio.Controls.Add(Me.chkActiverModem)
        Me.tpRadio.Controls.Add(Me.lblTimerEnvoi)
        Me.tpRadio.Controls.Add(Me.lblNbTransmissionDrapeau)
        Me.tpRadio.Controls.Add(Me.numNbTransmissionDrapeau)
        Me.tpRadio.Controls.Add(Me.gsOptions)
        Me.tpRadio.Controls.Add(Me.numTimerEnvoi)
        Me.tpRadio.Controls.Add(Me.gsConnexion)
        Me.tpRadio.Controls.Add(Me.lblNbTransmission)
        Me.tpRadio.Controls.Add(Me.numNbTransmission)
        Me.tpRadio.Location = New System.Drawing.Point(4, 22)
        Me.tpRadio.Name = "tpRadio"
        Me.tpRadio.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRadio.Size = New System.Drawing.Size(398, 362)
        Me.tpRadio.TabIndex = 0
        Me.tpRadio.Text = "tpRadio"
        Me.tpRadio.UseVisualStyleBackColor = True
        '
        'pConnexion
        '
        Me.pConnexion.Controls.Add(Me.ipAdresseIp)
        Me.pConnexion.Controls.Add(Me.lblTypeModem)
        Me.pConnexion.Controls.Add(Me.cbTypeModem)
        Me.pConnexion.Controls.Add(Me.cbPortCom)
        Me.pConnexion.Controls.Add(Me.rbPortCom)
        Me.pConnexion.Controls.Add(Me.numPortDistant)
        Me.pConnexion.Controls.Add(Me.rbAdresseIp)
        Me.pConnexion.Controls.Add(Me.lblPortDistant)
        Me.pConnexion.Location = New System.Drawing.Point(42, 106)
        Me.pConnexion.Name = "pConnexion"
        Me.pConnexion.Size = New System.Drawing.Size(328, 122)
        Me.pConnexion.TabIndex = 195
        '
        'ipAdresseIp
        '
        Me.ipAdresseIp.DoubleBuffered = False
        Me.ipAdresseIp.InterceptArrowKeys = False
        Me.ipAdresseIp.Location = New System.Drawing.Point(159, 67)
        Me.ipAdresseIp.Name = "ipAdresseIp"
        Me.ipAdresseIp.Size = New System.Drawing.Size(120, 20)
        Me.ipAdresseIp.TabIndex = 174
        Me.ipAdresseIp.Text = "000 . 000 . 000 . 000"
        '
        'lblTypeModem
        '
        Me.lblTypeModem.Location = New System.Drawing.Point(-3, 3)
        Me.lblTypeModem.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTypeModem.Name = "lblTypeModem"
        Me.lblTypeModem.Size = New System.Drawing.Size(156, 26)
        Me.lblTypeModem.TabIndex = 168
        Me.lblTypeModem.Text = "lblTypeModem"
        '
        'cbTypeModem
        '
        Me.cbTypeModem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTypeModem.FormattingEnabled = True
        Me.cbTypeModem.Location = New System.Drawing.Point(159, 0)
        Me.cbTypeModem.Name = "cbTypeModem"
        Me.cbTypeModem.Size = New System.Drawing.Size(132, 21)
        Me.cbTypeModem.TabIndex = 167
        '
        'cbPortCom
        '
        Me.cbPortCom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPortCom.FormattingEnabled = True
        Me.cbPortCom.Location = New System.Drawing.Point(159, 32)
        Me.cbPortCom.Name = "cbPortCom"
        Me.cbPortCom.Size = New System.Drawing.Size(62, 21)
        Me.cbPortCom.TabIndex = 169
        '
        'rbPortCom
        '
        Me.rbPortCom.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbPortCom.Checked = True
        Me.rbPortCom.Location = New System.Drawing.Point(0, 35)
        Me.rbPortCom.Name = "rbPortCom"
        Me.rbPortCom.Size = New System.Drawing.Size(153, 26)
        Me.rbPortCom.TabIndex = 170
        Me.rbPortCom.TabStop = True
        Me.rbPortCom.Text = "rbPortCom"
        Me.rbPortCom.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbPortCom.UseVisualStyleBackColor = True
        '
        'numPortDistant
        '
        Me.numPortDistant.Enabled = False
        Me.numPortDistant.Location = New System.Drawing.Point(159, 97)
        Me.numPortDistant.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.numPortDistant.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPortDistant.Name = "numPortDistant"
        Me.numPortDistant.Size = New System.Drawing.Size(62, 20)
        Me.numPortDistant.TabIndex = 173
        Me.numPortDistant.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbAdresseIp
        '
        Me.rbAdresseIp.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAdresseIp.Location = New System.Drawing.Point(0, 67)
        Me.rbAdresseIp.Name = "rbAdresseIp"
        Me.rbAdresseIp.Size = New System.Drawing.Size(153, 26)
        Me.rbAdresseIp.TabIndex = 171
        Me.rbAdresseIp.Text = "rbAdresseIp"
        Me.rbAdresseIp.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.rbAdresseIp.UseVisualStyleBackColor = True
        '
        'lblPortDistant
        '
        Me.lblPortDistant.Location = New System.Drawing.Point(18, 99)
        Me.lblPortDistant.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPortDistant.Name = "lblPortDistant"
        Me.lblPortDistant.Size = New System.Drawing.Size(135, 26)
        Me.lblPortDistant.TabIndex = 172
        Me.lblPortDistant.Text = "lblPortDistant"
        '
        'gsSelectionModem
        '
        Me.gsSelectionModem.ImageSeparator = Nothing
        Me.gsSelectionModem.Location = New System.Drawing.Point(6, 6)
        Me.gsSelectionModem.Name = "gsSelectionModem"
        Me.gsSelectionModem.Size = New System.Drawing.Size(386, 26)
        Me.gsSelectionModem.TabIndex = 194
        Me.gsSelectionModem.TextSeparator = "gsSelectionModem"
        '
        'cbIndexModem
        '
        Me.cbIndexModem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIndexModem.FormattingEnabled = True
        Me.cbIndexModem.Location = New System.Drawing.Point(201, 36)
        Me.cbIndexModem.Name = "cbIndexModem"
        Me.cbIndexModem.Size = New System.Drawing.Size(129, 21)
        Me.cbIndexModem.TabIndex = 193
        '
        'chkActiverModem
        '
        Me.chkActiverModem.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActiverModem.Checked = True
        Me.chkActiverModem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActiverModem.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActiverModem.Location = New System.Drawing.Point(42, 38)
        Me.chkActiverModem.Name = "chkActiverModem"
        Me.chkActiverModem.Size = New System.Drawing.Size(153, 30)
        Me.chkActiverModem.TabIndex = 192
        Me.chkActiverModem.Text = "chkActiverModem"
        Me.chkActiverModem.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkActiverModem.UseVisualStyleBackColor = True
        '
        'gsOptions
        '
        Me.gsOptions.ImageSeparator = Nothing
        Me.gsOptions.Location = New System.Drawing.Point(6, 234)
        Me.gsOptions.Name = "gsOptions"
        Me.gsOptions.Size = New System.Drawing.Size(386, 26)
        Me.gsOptions.TabIndex = 11
        Me.gsOptions.TextSeparator = "gsOptions"
        '
        'gsConnexion
        '
        Me.gsConnexion.ImageSeparator = Nothing
        Me.gsConnexion.Location = New System.Drawing.Point(6, 74)
        Me.gsConnexion.Name = "gsConnexion"
        Me.gsConnexion.Size = New System.Drawing.Size(386, 26)
        Me.gsConnexion.TabIndex = 0
        Me.gsConnexion.TextSeparator = "gsConnexion"
        '
        'tpReseau
        '
        Me.tpReseau.Controls.Add(Me.numPortDirectionCourse)
        Me.tpReseau.Controls.Add(Me.lblPortConnexionDirectionCourse)
        Me.tpReseau.Controls.Add(Me.numPortChronometrage)
        Me.tpReseau.Controls.Add(Me.lblPortConnexionChronometrage)
        Me.tpReseau.Controls.Add(Me.gsConnexionDirectionCourse)
        Me.tpReseau.Controls.Add(Me.gsConnexionChronometrage)
        Me.tpReseau.Location = New System.Drawing.Point(4, 22)
        Me.tpReseau.Name = "tpReseau"
        Me.tpReseau.Padding = New System.Windows.Forms.Padding(3)
        Me.tpReseau.Size = New System.Drawing.Size(398, 362)
        Me.tpReseau.TabIndex = 1
        Me.tpReseau.Text = "tpReseau"
        Me.tpReseau.UseVisualStyleBackColor = True
        '
        'numPortDirectionCourse
        '
        Me.numPortDirectionCourse.Location = New System.Drawing.Point(211, 100)
        Me.numPortDirectionCourse.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.numPortDirectionCourse.Minimum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.numPortDirectionCourse.Name = "numPortDirectionCourse"
        Me.numPortDirectionCourse.Size = New System.Drawing.Size(79, 20)
        Me.numPortDirectionCourse.TabIndex = 10
        Me.numPortDirectionCourse.Value = New Decimal(New Integer() {1024, 0, 0, 0})
        '
        'lblPortConnexionDirectionCourse
        '
        Me.lblPortConnexionDirectionCourse.Location = New System.Drawing.Point(36, 102)
        Me.lblPortConnexionDirectionCourse.Margin = New System.Windows.Forms.Padding(3)
        Me.lblPortConnexionDirectionCourse.Name = "lblPortConnexionDirectionCourse"
        Me.lblPortConnexionDirectionCourse.Size = New System.Drawing.Size(169, 26)
        Me.lblPortConnexionDirectionCourse.TabIndex = 12
        Me.lblPortConnexionDirectionCourse.Text = "lblPortConnexionDirectionCourse"
        '
        'gsConnexionDirectionCourse
        '
        Me.gsConnexionDirectionCourse.ImageSeparator = Nothing
        Me.gsConnexionDirectionCourse.Location = New System.Drawing.Point(6, 70)
        Me.gsConnexionDirectionCourse.Name = "gsConnexionDirectionCourse"
        Me.gsConnexionDirectionCourse.Size = New System.Drawing.Size(386, 26)
        Me.gsConnexionDirectionCourse.TabIndex = 11
        Me.gsConnexionDirectionCourse.TextSeparator = "gsConnexionDirectionCourse"
        '
        'gsConnexionChronometrage
        '
        Me.gsConnexionChronometrage.ImageSeparator = Nothing
        Me.gsConnexionChronometrage.Location = New System.Drawing.Point(6, 6)
        Me.gsConnexionChronometrage.Name = "gsConnexionChronometrage"
        Me.gsConnexionChronometrage.Size = New System.Drawing.Size(386, 26)
        Me.gsConnexionChronometrage.TabIndex = 1
        Me.gsConnexionChronometrage.TextSeparator = "gsConnexionChronometrage"
        '
        'SerialPort
        '
        Me.SerialPort.BaudRate = 19200
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'FormParametres
        '
        Me.AcceptButton = Me.btOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(430, 438)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btAnnuler)
        Me.Controls.Add(Me.btOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormParametres"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Paramètres"
        CType(Me.numPortChronometrage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTimerEnvoi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNbTransmission, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNbTransmissionDrapeau, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tpRadio.ResumeLayout(False)
        Me.pConnexion.ResumeLayout(False)
        CType(Me.numPortDistant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpReseau.ResumeLayout(False)
        CType(Me.numPortDirectionCourse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents numPortChronometrage As System.Windows.Forms.NumericUpDown
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents lblPortConnexionChronometrage As System.Windows.Forms.Label
    Friend WithEvents numNbTransmission As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNbTransmission As System.Windows.Forms.Label
    Friend WithEvents numNbTransmissionDrapeau As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNbTransmissionDrapeau As System.Windows.Forms.Label
    Friend WithEvents lblTimerEnvoi As System.Windows.Forms.Label
    Friend WithEvents numTimerEnvoi As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpRadio As System.Windows.Forms.TabPage
    Friend WithEvents tpReseau As System.Windows.Forms.TabPage
    Friend WithEvents gsOptions As GroupSeparator
    Friend WithEvents gsConnexion As GroupSeparator
    Friend WithEvents gsConnexionChronometrage As GroupSeparator
    Friend WithEvents numPortDirectionCourse As System.Windows.Forms.NumericUpDown
    Friend WithEvents gsConnexionDirectionCourse As GroupSeparator
    Friend WithEvents lblPortConnexionDirectionCourse As System.Windows.Forms.Label
    Friend WithEvents SerialPort As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents gsSelectionModem As GroupSeparator
    Friend WithEvents cbIndexModem As System.Windows.Forms.ComboBox
    Friend WithEvents chkActiverModem As System.Windows.Forms.CheckBox
    Friend WithEvents numPortDistant As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPortDistant As System.Windows.Forms.Label
    Friend WithEvents rbAdresseIp As System.Windows.Forms.RadioButton
    Friend WithEvents rbPortCom As System.Windows.Forms.RadioButton
    Friend WithEvents cbPortCom As System.Windows.Forms.ComboBox
    Friend WithEvents lblTypeModem As System.Windows.Forms.Label
    Friend WithEvents cbTypeModem As System.Windows.Forms.ComboBox
    Friend WithEvents pConnexion As System.Windows.Forms.Panel
    Friend WithEvents ipAdresseIp As Syvivex.MyControls.IpAddressControl
End Class
