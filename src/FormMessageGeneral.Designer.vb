<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMessageGeneral
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le concepteur du formulaire
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le concepteur du formulaire
    'Elle peut être modifiée à l'aide du concepteur du formulaire.
    ' ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOk = New System.Windows.Forms.Button()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.rbMessageGeneral = New System.Windows.Forms.RadioButton()
        Me.rbTempsRestant = New System.Windows.Forms.RadioButton()
        Me.dtTempsRestant = New System.Windows.Forms.DateTimePicker()
        Me.chkActiverMessage = New System.Windows.Forms.CheckBox()
        Me.btSupprimer = New System.Windows.Forms.Button()
        Me.btAjouter = New System.Windows.Forms.Button()
        Me.cbMessage = New System.Windows.Forms.ComboBox()
        Me.gbCouleurs = New System.Windows.Forms.GroupBox()
        Me.rbVert = New System.Windows.Forms.RadioButton()
        Me.rbMajenta = New System.Windows.Forms.RadioButton()
        Me.rbRouge = New System.Windows.Forms.RadioButton()
        Me.rbBleu = New System.Windows.Forms.RadioButton()
        Me.rbJaune = New System.Windows.Forms.RadioButton()
        Me.rbBlanc = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbCouleurs.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btAnnuler
        '
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.Location = New System.Drawing.Point(269, 238)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(75, 23)
        Me.btAnnuler.TabIndex = 55
        Me.btAnnuler.Text = "btAnnuler"
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'btOk
        '
        Me.btOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOk.Location = New System.Drawing.Point(188, 238)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(75, 23)
        Me.btOk.TabIndex = 54
        Me.btOk.Text = "btOk"
        Me.btOk.UseVisualStyleBackColor = True
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(233, 54)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New System.Drawing.Size(84, 20)
        Me.txtMessage.TabIndex = 57
        '
        'rbMessageGeneral
        '
        Me.rbMessageGeneral.AutoSize = True
        Me.rbMessageGeneral.Checked = True
        Me.rbMessageGeneral.Location = New System.Drawing.Point(15, 20)
        Me.rbMessageGeneral.Name = "rbMessageGeneral"
        Me.rbMessageGeneral.Size = New System.Drawing.Size(114, 17)
        Me.rbMessageGeneral.TabIndex = 58
        Me.rbMessageGeneral.TabStop = True
        Me.rbMessageGeneral.Text = "rbMessageGeneral"
        Me.rbMessageGeneral.UseVisualStyleBackColor = True
        '
        'rbTempsRestant
        '
        Me.rbTempsRestant.AutoSize = True
        Me.rbTempsRestant.Location = New System.Drawing.Point(15, 57)
        Me.rbTempsRestant.Name = "rbTempsRestant"
        Me.rbTempsRestant.Size = New System.Drawing.Size(103, 17)
        Me.rbTempsRestant.TabIndex = 59
        Me.rbTempsRestant.Text = "rbTempsRestant"
        Me.rbTempsRestant.UseVisualStyleBackColor = True
        '
        'dtTempsRestant
        '
        Me.dtTempsRestant.CustomFormat = "HH : mm : ss"
        Me.dtTempsRestant.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtTempsRestant.Location = New System.Drawing.Point(141, 55)
        Me.dtTempsRestant.Name = "dtTempsRestant"
        Me.dtTempsRestant.ShowUpDown = True
        Me.dtTempsRestant.Size = New System.Drawing.Size(86, 20)
        Me.dtTempsRestant.TabIndex = 60
        '
        'chkActiverMessage
        '
        Me.chkActiverMessage.AutoSize = True
        Me.chkActiverMessage.Location = New System.Drawing.Point(12, 12)
        Me.chkActiverMessage.Name = "chkActiverMessage"
        Me.chkActiverMessage.Size = New System.Drawing.Size(120, 17)
        Me.chkActiverMessage.TabIndex = 61
        Me.chkActiverMessage.Text = "chkActiverMessage"
        Me.chkActiverMessage.UseVisualStyleBackColor = True
        '
        'btSupprimer
        '
        Me.btSupprimer.Location = New System.Drawing.Point(254, 175)
        Me.btSupprimer.Name = "btSupprimer"
        Me.btSupprimer.Size = New System.Drawing.Size(75, 23)
        Me.btSupprimer.TabIndex = 68
        Me.btSupprimer.Text = "btSupprimer"
        Me.btSupprimer.UseVisualStyleBackColor = True
        '
        'btAjouter
        '
        Me.btAjouter.Location = New System.Drawing.Point(254, 146)
        Me.btAjouter.Name = "btAjouter"
        Me.btAjouter.Size = New System.Drawing.Size(75, 23)
        Me.btAjouter.TabIndex = 67
        Me.btAjouter.Text = "btAjouter"
        Me.btAjouter.UseVisualStyleBackColor = True
        '
        'cbMessage
        '
        Me.cbMessage.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbMessage.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbMessage.FormattingEnabled = True
        Me.cbMessage.Location = New System.Drawing.Point(141, 19)
        Me.cbMessage.Name = "cbMessage"
        Me.cbMessage.Size = New System.Drawing.Size(176, 21)
        Me.cbMessage.TabIndex = 66
        '
        'gbCouleurs
        '
        Me.gbCouleurs.Controls.Add(Me.rbVert)
        Me.gbCouleurs.Controls.Add(Me.rbMajenta)
        Me.gbCouleurs.Controls.Add(Me.rbRouge)
        Me.gbCouleurs.Controls.Add(Me.rbBleu)
        Me.gbCouleurs.Controls.Add(Me.rbJaune)
        Me.gbCouleurs.Controls.Add(Me.rbBlanc)
        Me.gbCouleurs.Location = New System.Drawing.Point(12, 127)
        Me.gbCouleurs.Name = "gbCouleurs"
        Me.gbCouleurs.Size = New System.Drawing.Size(216, 93)
        Me.gbCouleurs.TabIndex = 65
        Me.gbCouleurs.TabStop = False
        Me.gbCouleurs.Text = "gbCouleurs"
        '
        'rbVert
        '
        Me.rbVert.AutoSize = True
        Me.rbVert.Location = New System.Drawing.Point(117, 65)
        Me.rbVert.Name = "rbVert"
        Me.rbVert.Size = New System.Drawing.Size(53, 17)
        Me.rbVert.TabIndex = 1
        Me.rbVert.Text = "rbVert"
        Me.rbVert.UseVisualStyleBackColor = True
        '
        'rbMajenta
        '
        Me.rbMajenta.AutoSize = True
        Me.rbMajenta.Location = New System.Drawing.Point(117, 19)
        Me.rbMajenta.Name = "rbMajenta"
        Me.rbMajenta.Size = New System.Drawing.Size(72, 17)
        Me.rbMajenta.TabIndex = 1
        Me.rbMajenta.Text = "rbMajenta"
        Me.rbMajenta.UseVisualStyleBackColor = True
        '
        'rbRouge
        '
        Me.rbRouge.AutoSize = True
        Me.rbRouge.Location = New System.Drawing.Point(117, 42)
        Me.rbRouge.Name = "rbRouge"
        Me.rbRouge.Size = New System.Drawing.Size(66, 17)
        Me.rbRouge.TabIndex = 0
        Me.rbRouge.Text = "rbRouge"
        Me.rbRouge.UseVisualStyleBackColor = True
        '
        'rbBleu
        '
        Me.rbBleu.AutoSize = True
        Me.rbBleu.Location = New System.Drawing.Point(15, 42)
        Me.rbBleu.Name = "rbBleu"
        Me.rbBleu.Size = New System.Drawing.Size(55, 17)
        Me.rbBleu.TabIndex = 1
        Me.rbBleu.Text = "rbBleu"
        Me.rbBleu.UseVisualStyleBackColor = True
        '
        'rbJaune
        '
        Me.rbJaune.AutoSize = True
        Me.rbJaune.Location = New System.Drawing.Point(15, 65)
        Me.rbJaune.Name = "rbJaune"
        Me.rbJaune.Size = New System.Drawing.Size(63, 17)
        Me.rbJaune.TabIndex = 0
        Me.rbJaune.Text = "rbJaune"
        Me.rbJaune.UseVisualStyleBackColor = True
        '
        'rbBlanc
        '
        Me.rbBlanc.AutoSize = True
        Me.rbBlanc.Checked = True
        Me.rbBlanc.Location = New System.Drawing.Point(15, 19)
        Me.rbBlanc.Name = "rbBlanc"
        Me.rbBlanc.Size = New System.Drawing.Size(61, 17)
        Me.rbBlanc.TabIndex = 0
        Me.rbBlanc.TabStop = True
        Me.rbBlanc.Text = "rbBlanc"
        Me.rbBlanc.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbMessageGeneral)
        Me.GroupBox1.Controls.Add(Me.txtMessage)
        Me.GroupBox1.Controls.Add(Me.rbTempsRestant)
        Me.GroupBox1.Controls.Add(Me.cbMessage)
        Me.GroupBox1.Controls.Add(Me.dtTempsRestant)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(332, 86)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'FormMessageGeneral
        '
        Me.AcceptButton = Me.btOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(359, 270)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btSupprimer)
        Me.Controls.Add(Me.btAjouter)
        Me.Controls.Add(Me.gbCouleurs)
        Me.Controls.Add(Me.chkActiverMessage)
        Me.Controls.Add(Me.btAnnuler)
        Me.Controls.Add(Me.btOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMessageGeneral"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormNumero"
        Me.gbCouleurs.ResumeLayout(False)
        Me.gbCouleurs.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents btOk As System.Windows.Forms.Button
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents rbMessageGeneral As System.Windows.Forms.RadioButton
    Friend WithEvents rbTempsRestant As System.Windows.Forms.RadioButton
    Friend WithEvents dtTempsRestant As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkActiverMessage As CheckBox
    Friend WithEvents btSupprimer As Button
    Friend WithEvents btAjouter As Button
    Friend WithEvents cbMessage As ComboBox
    Friend WithEvents gbCouleurs As GroupBox
    Friend WithEvents rbVert As RadioButton
    Friend WithEvents rbMajenta As RadioButton
    Friend WithEvents rbRouge As RadioButton
    Friend WithEvents rbBleu As RadioButton
    Friend WithEvents rbJaune As RadioButton
    Friend WithEvents rbBlanc As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
End Class
