<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormVerrouillage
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
        Me.btAjouter = New System.Windows.Forms.Button()
        Me.btSupprimer = New System.Windows.Forms.Button()
        Me.btOk = New System.Windows.Forms.Button()
        Me.btAnnuler = New System.Windows.Forms.Button()
        Me.lvOledVerrouille = New ListViewCustom()
        Me.colOLED = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SuspendLayout()
        '
        'btAjouter
        '
        Me.btAjouter.Location = New System.Drawing.Point(12, 12)
        Me.btAjouter.Name = "btAjouter"
        Me.btAjouter.Size = New System.Drawing.Size(75, 23)
        Me.btAjouter.TabIndex = 51
        Me.btAjouter.Text = "btAjouter"
        Me.btAjouter.UseVisualStyleBackColor = True
        '
        'btSupprimer
        '
        Me.btSupprimer.Location = New System.Drawing.Point(93, 12)
        Me.btSupprimer.Name = "btSupprimer"
        Me.btSupprimer.Size = New System.Drawing.Size(75, 23)
        Me.btSupprimer.TabIndex = 52
        Me.btSupprimer.Text = "btSupprimer"
        Me.btSupprimer.UseVisualStyleBackColor = True
        '
        'btOk
        '
        Me.btOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOk.Location = New System.Drawing.Point(131, 262)
        Me.btOk.Name = "btOk"
        Me.btOk.Size = New System.Drawing.Size(75, 23)
        Me.btOk.TabIndex = 53
        Me.btOk.Text = "btOk"
        Me.btOk.UseVisualStyleBackColor = True
        '
        'btAnnuler
        '
        Me.btAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btAnnuler.Location = New System.Drawing.Point(212, 262)
        Me.btAnnuler.Name = "btAnnuler"
        Me.btAnnuler.Size = New System.Drawing.Size(75, 23)
        Me.btAnnuler.TabIndex = 53
        Me.btAnnuler.Text = "btAnnuler"
        Me.btAnnuler.UseVisualStyleBackColor = True
        '
        'lvOledVerrouille
        '
        Me.lvOledVerrouille.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colOLED})
        Me.lvOledVerrouille.FullRowSelect = True
        Me.lvOledVerrouille.Location = New System.Drawing.Point(12, 41)
        Me.lvOledVerrouille.Name = "lvOledVerrouille"
        Me.lvOledVerrouille.Size = New System.Drawing.Size(275, 206)
        Me.lvOledVerrouille.TabIndex = 2
        Me.lvOledVerrouille.UseCompatibleStateImageBehavior = False
        Me.lvOledVerrouille.View = System.Windows.Forms.View.Details
        '
        'colOLED
        '
        Me.colOLED.Text = "colOLED"
        Me.colOLED.Width = 271
        '
        'FormVerrouillage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btAnnuler
        Me.ClientSize = New System.Drawing.Size(299, 294)
        Me.Controls.Add(Me.btAnnuler)
        Me.Controls.Add(Me.btOk)
        Me.Controls.Add(Me.btSupprimer)
        Me.Controls.Add(Me.lvOledVerrouille)
        Me.Controls.Add(Me.btAjouter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormVerrouillage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormVerrouillage"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btAjouter As Button
    Friend WithEvents lvOledVerrouille As ListViewCustom
    Friend WithEvents btSupprimer As Button
    Friend WithEvents btOk As Button
    Friend WithEvents btAnnuler As Button
    Friend WithEvents colOLED As ColumnHeader
End Class
