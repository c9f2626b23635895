<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormArrivee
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
        Me.gbArrivee = New System.Windows.Forms.GroupBox()
        Me.rbArriveeTours = New System.Windows.Forms.RadioButton()
        Me.rbArriveeTemps = New System.Windows.Forms.RadioButton()
        Me.btOK = New System.Windows.Forms.Button()
        Me.numArriveeMinute = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.numArriveeSeconde = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numArriveeTours = New System.Windows.Forms.NumericUpDown()
        Me.gbArrivee.SuspendLayout()
        CType(Me.numArriveeMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numArriveeSeconde, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numArriveeTours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btAnnuler
        '
        Me.btAnnuler.AutoSize = True
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btAnnuler.Location = New System.Drawing.Point(195, 103)
        Me.btAnnuler.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(75, 23)
        Me.btAnnuler.TabIndex = 13
        Me.btAnnuler.Text = "Annuler"
        Me.btAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'gbArrivee
        '
        Me.gbArrivee.Controls.Add(Me.Label2)
        Me.gbArrivee.Controls.Add(Me.Label1)
        Me.gbArrivee.Controls.Add(Me.numArriveeSeconde)
        Me.gbArrivee.Controls.Add(Me.numArriveeTours)
        Me.gbArrivee.Controls.Add(Me.numArriveeMinute)
        Me.gbArrivee.Controls.Add(Me.rbArriveeTours)
        Me.gbArrivee.Controls.Add(Me.rbArriveeTemps)
        Me.gbArrivee.Location = New System.Drawing.Point(12, 12)
        Me.gbArrivee.Name = "gbArrivee"
        Me.gbArrivee.Size = New System.Drawing.Size(304, 76)
        Me.gbArrivee.TabIndex = 14
        Me.gbArrivee.TabStop = False
        Me.gbArrivee.Text = "Arrivée"
        '
        'rbArriveeTours
        '
        Me.rbArriveeTours.AutoSize = True
        Me.rbArriveeTours.Location = New System.Drawing.Point(9, 47)
        Me.rbArriveeTours.Name = "rbArriveeTours"
        Me.rbArriveeTours.Size = New System.Drawing.Size(117, 17)
        Me.rbArriveeTours.TabIndex = 0
        Me.rbArriveeTours.TabStop = True
        Me.rbArriveeTours.Text = "Arrivée sur les tours"
        Me.rbArriveeTours.UseVisualStyleBackColor = True
        '
        'rbArriveeTemps
        '
        Me.rbArriveeTemps.AutoSize = True
        Me.rbArriveeTemps.Checked = True
        Me.rbArriveeTemps.Location = New System.Drawing.Point(9, 21)
        Me.rbArriveeTemps.Name = "rbArriveeTemps"
        Me.rbArriveeTemps.Size = New System.Drawing.Size(117, 17)
        Me.rbArriveeTemps.TabIndex = 0
        Me.rbArriveeTemps.TabStop = True
        Me.rbArriveeTemps.Text = "Arrivée sur le temps"
        Me.rbArriveeTemps.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.AutoSize = True
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btOK.Location = New System.Drawing.Point(114, 103)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 12
        Me.btOK.Text = "OK"
        Me.btOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btOK.UseVisualStyleBackColor = True
        '
        'numArriveeMinute
        '
        Me.numArriveeMinute.Location = New System.Drawing.Point(143, 21)
        Me.numArriveeMinute.Name = "numArriveeMinute"
        Me.numArriveeMinute.Size = New System.Drawing.Size(50, 20)
        Me.numArriveeMinute.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(199, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "min"
        '
        'numArriveeSeconde
        '
        Me.numArriveeSeconde.Location = New System.Drawing.Point(228, 21)
        Me.numArriveeSeconde.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numArriveeSeconde.Name = "numArriveeSeconde"
        Me.numArriveeSeconde.Size = New System.Drawing.Size(50, 20)
        Me.numArriveeSeconde.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(284, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(12, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "s"
        '
        'numArriveeTours
        '
        Me.numArriveeTours.Location = New System.Drawing.Point(143, 47)
        Me.numArriveeTours.Name = "numArriveeTours"
        Me.numArriveeTours.Size = New System.Drawing.Size(50, 20)
        Me.numArriveeTours.TabIndex = 1
        '
        'FormArrivee
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 132)
        Me.Controls.Add(Me.btAnnuler)
        Me.Controls.Add(Me.gbArrivee)
        Me.Controls.Add(Me.btOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormArrivee"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Arrivée"
        Me.gbArrivee.ResumeLayout(False)
        Me.gbArrivee.PerformLayout()
        CType(Me.numArriveeMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numArriveeSeconde, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numArriveeTours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btAnnuler As System.Windows.Forms.Button
    Friend WithEvents gbArrivee As System.Windows.Forms.GroupBox
    Friend WithEvents rbArriveeTours As System.Windows.Forms.RadioButton
    Friend WithEvents rbArriveeTemps As System.Windows.Forms.RadioButton
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numArriveeSeconde As System.Windows.Forms.NumericUpDown
    Friend WithEvents numArriveeMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents numArriveeTours As System.Windows.Forms.NumericUpDown
End Class
