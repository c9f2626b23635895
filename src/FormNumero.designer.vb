<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNumero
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.btOk = New System.Windows.Forms.Button()
        Me.gbCouleurs = New System.Windows.Forms.GroupBox()
        Me.rbVert = New System.Windows.Forms.RadioButton()
        Me.rbMajenta = New System.Windows.Forms.RadioButton()
        Me.rbRouge = New System.Windows.Forms.RadioButton()
        Me.rbBleu = New System.Windows.Forms.RadioButton()
        Me.rbJaune = New System.Windows.Forms.RadioButton()
        Me.rbBlanc = New System.Windows.Forms.RadioButton()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.cbNumero = New System.Windows.Forms.ComboBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.cbMessage = New System.Windows.Forms.ComboBox()
        Me.btSupprimer = New System.Windows.Forms.Button()
        Me.btAjouter = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbCouleurs.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btAnnuler
        '
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.Location = New System.Drawing.Point(269, 212)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(75, 23)
        Me.btAnnuler.TabIndex = 57
        Me.btAnnuler.Text = "btAnnuler"
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'btOk
        '
        Me.btOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOk.Location = New System.Drawing.Point(188, 212)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(75, 23)
        Me.btOk.TabIndex = 56
        Me.btOk.Text = "btOk"
        Me.btOk.UseVisualStyleBackColor = True
        '
        'gbCouleurs
        '
        Me.gbCouleurs.Controls.Add(Me.rbVert)
        Me.gbCouleurs.Controls.Add(Me.rbMajenta)
        Me.gbCouleurs.Controls.Add(Me.rbRouge)
        Me.gbCouleurs.Controls.Add(Me.rbBleu)
        Me.gbCouleurs.Controls.Add(Me.rbJaune)
        Me.gbCouleurs.Controls.Add(Me.rbBlanc)
        Me.gbCouleurs.Location = New System.Drawing.Point(12, 104)
        Me.gbCouleurs.Name = "gbCouleurs"
        Me.gbCouleurs.Size = New System.Drawing.Size(216, 93)
        Me.gbCouleurs.TabIndex = 58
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
        Me.rbJaune.Location = New System.Drawing.Point(13, 65)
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
        'lblNumero
        '
        Me.lblNumero.AutoSize = True
        Me.lblNumero.Location = New System.Drawing.Point(15, 20)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.Size = New System.Drawing.Size(54, 13)
        Me.lblNumero.TabIndex = 59
        Me.lblNumero.Text = "lblNumero"
        '
        'cbNumero
        '
        Me.cbNumero.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNumero.FormattingEnabled = True
        Me.cbNumero.Location = New System.Drawing.Point(140, 17)
        Me.cbNumero.Name = "cbNumero"
        Me.cbNumero.Size = New System.Drawing.Size(76, 21)
        Me.cbNumero.TabIndex = 60
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(15, 56)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(60, 13)
        Me.lblMessage.TabIndex = 61
        Me.lblMessage.Text = "lblMessage"
        '
        'cbMessage
        '
        Me.cbMessage.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbMessage.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbMessage.FormattingEnabled = True
        Me.cbMessage.Location = New System.Drawing.Point(140, 53)
        Me.cbMessage.Name = "cbMessage"
        Me.cbMessage.Size = New System.Drawing.Size(176, 21)
        Me.cbMessage.TabIndex = 62
        '
        'btSupprimer
        '
        Me.btSupprimer.Location = New System.Drawing.Point(253, 152)
        Me.btSupprimer.Name = "btSupprimer"
        Me.btSupprimer.Size = New System.Drawing.Size(75, 23)
        Me.btSupprimer.TabIndex = 64
        Me.btSupprimer.Text = "btSupprimer"
        Me.btSupprimer.UseVisualStyleBackColor = True
        '
        'btAjouter
        '
        Me.btAjouter.Location = New System.Drawing.Point(253, 123)
        Me.btAjouter.Name = "btAjouter"
        Me.btAjouter.Size = New System.Drawing.Size(75, 23)
        Me.btAjouter.TabIndex = 63
        Me.btAjouter.Text = "btAjouter"
        Me.btAjouter.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblNumero)
        Me.GroupBox1.Controls.Add(Me.cbNumero)
        Me.GroupBox1.Controls.Add(Me.lblMessage)
        Me.GroupBox1.Controls.Add(Me.cbMessage)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(332, 86)
        Me.GroupBox1.TabIndex = 67
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'FormNumero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(357, 245)
        Me.Controls.Add(Me.btAnnuler)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btOk)
        Me.Controls.Add(Me.btSupprimer)
        Me.Controls.Add(Me.btAjouter)
        Me.Controls.Add(Me.gbCouleurs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormNumero"
        Me.Text = "FormNumero"
        Me.gbCouleurs.ResumeLayout(False)
        Me.gbCouleurs.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btAnnuler As Button
    Friend WithEvents btOk As Button
    Friend WithEvents gbCouleurs As GroupBox
    Friend WithEvents rbVert As RadioButton
    Friend WithEvents rbMajenta As RadioButton
    Friend WithEvents rbRouge As RadioButton
    Friend WithEvents rbBleu As RadioButton
    Friend WithEvents rbJaune As RadioButton
    Friend WithEvents rbBlanc As RadioButton
    Friend WithEvents lblNumero As Label
    Friend WithEvents cbNumero As ComboBox
    Friend WithEvents lblMessage As Label
    Friend WithEvents cbMessage As ComboBox
    Friend WithEvents btSupprimer As Button
    Friend WithEvents btAjouter As Button
    Friend WithEvents GroupBox1 As GroupBox
End Class
