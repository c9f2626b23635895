<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEspion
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkDefilementAutomatique = New System.Windows.Forms.CheckBox()
        Me.lvLog = New OledMessenger.ListViewCustom()
        Me.colTexte = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkDefilementAutomatique)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 241)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(284, 23)
        Me.Panel1.TabIndex = 8
        '
        'chkDefilementAutomatique
        '
        Me.chkDefilementAutomatique.AutoSize = True
        Me.chkDefilementAutomatique.Checked = True
        Me.chkDefilementAutomatique.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefilementAutomatique.Location = New System.Drawing.Point(3, 3)
        Me.chkDefilementAutomatique.Name = "chkDefilementAutomatique"
        Me.chkDefilementAutomatique.Size = New System.Drawing.Size(153, 17)
        Me.chkDefilementAutomatique.TabIndex = 0
        Me.chkDefilementAutomatique.Text = "chkDefilementAutomatique"
        Me.chkDefilementAutomatique.UseVisualStyleBackColor = True
        '
        'lvLog
        '
        Me.lvLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colTexte})
        Me.lvLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvLog.Location = New System.Drawing.Point(0, 0)
        Me.lvLog.Name = "lvLog"
        Me.lvLog.Size = New System.Drawing.Size(284, 241)
        Me.lvLog.TabIndex = 9
        Me.lvLog.UseCompatibleStateImageBehavior = False
        Me.lvLog.View = System.Windows.Forms.View.Details
        '
        'colTexte
        '
        Me.colTexte.Text = "colTexte"
        '
        'FormEspion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 264)
        Me.Controls.Add(Me.lvLog)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormEspion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormEspion"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkDefilementAutomatique As System.Windows.Forms.CheckBox
    Friend WithEvents lvLog As ListViewCustom
    Friend WithEvents colTexte As System.Windows.Forms.ColumnHeader
End Class
