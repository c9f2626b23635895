<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTestModule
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
        Me.components = New System.ComponentModel.Container()
        Me.gbTestModule = New System.Windows.Forms.GroupBox()
        Me.numOled = New System.Windows.Forms.NumericUpDown()
        Me.btTester = New System.Windows.Forms.Button()
        Me.lblOled = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.gbTestModule.SuspendLayout()
        CType(Me.numOled, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbTestModule
        '
        Me.gbTestModule.Controls.Add(Me.numOled)
        Me.gbTestModule.Controls.Add(Me.btTester)
        Me.gbTestModule.Controls.Add(Me.lblOled)
        Me.gbTestModule.Location = New System.Drawing.Point(12, 12)
        Me.gbTestModule.Name = "gbTestModule"
        Me.gbTestModule.Size = New System.Drawing.Size(216, 85)
        Me.gbTestModule.TabIndex = 0
        Me.gbTestModule.TabStop = False
        Me.gbTestModule.Text = "GroupBox1"
        '
        'numOled
        '
        Me.numOled.Location = New System.Drawing.Point(123, 19)
        Me.numOled.Maximum = New Decimal(New Integer() {65534, 0, 0, 0})
        Me.numOled.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numOled.Name = "numOled"
        Me.numOled.Size = New System.Drawing.Size(75, 20)
        Me.numOled.TabIndex = 52
        Me.numOled.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btTester
        '
        Me.btTester.Location = New System.Drawing.Point(123, 51)
        Me.btTester.Name = "btTester"
        Me.btTester.Size = New System.Drawing.Size(75, 23)
        Me.btTester.TabIndex = 51
        Me.btTester.Text = "btTester"
        Me.btTester.UseVisualStyleBackColor = True
        '
        'lblOled
        '
        Me.lblOled.Location = New System.Drawing.Point(9, 21)
        Me.lblOled.Margin = New System.Windows.Forms.Padding(3)
        Me.lblOled.Name = "lblOled"
        Me.lblOled.Size = New System.Drawing.Size(108, 26)
        Me.lblOled.TabIndex = 50
        Me.lblOled.Text = "lblOled"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'FormTestModule
        '
        Me.AcceptButton = Me.btTester
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(244, 106)
        Me.Controls.Add(Me.gbTestModule)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTestModule"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormTestModule"
        Me.gbTestModule.ResumeLayout(False)
        CType(Me.numOled, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbTestModule As GroupBox
    Friend WithEvents lblOled As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents btTester As Button
    Friend WithEvents numOled As NumericUpDown
End Class
