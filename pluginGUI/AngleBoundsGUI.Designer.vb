<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AngleBoundsGUI
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tb2 = New System.Windows.Forms.TextBox()
        Me.lb1 = New System.Windows.Forms.Label()
        Me.tb1 = New System.Windows.Forms.TextBox()
        Me.LbName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'tb2
        '
        Me.tb2.Location = New System.Drawing.Point(280, 3)
        Me.tb2.Name = "tb2"
        Me.tb2.Size = New System.Drawing.Size(56, 20)
        Me.tb2.TabIndex = 8
        '
        'lb1
        '
        Me.lb1.AutoSize = True
        Me.lb1.Location = New System.Drawing.Point(261, 6)
        Me.lb1.Name = "lb1"
        Me.lb1.Size = New System.Drawing.Size(16, 13)
        Me.lb1.TabIndex = 7
        Me.lb1.Text = "to"
        '
        'tb1
        '
        Me.tb1.Location = New System.Drawing.Point(200, 3)
        Me.tb1.Name = "tb1"
        Me.tb1.Size = New System.Drawing.Size(56, 20)
        Me.tb1.TabIndex = 6
        '
        'LbName
        '
        Me.LbName.AutoSize = True
        Me.LbName.Location = New System.Drawing.Point(3, 6)
        Me.LbName.Name = "LbName"
        Me.LbName.Size = New System.Drawing.Size(89, 13)
        Me.LbName.TabIndex = 5
        Me.LbName.Text = "AngleBoundsGUI"
        '
        'AngleBoundsGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tb2)
        Me.Controls.Add(Me.lb1)
        Me.Controls.Add(Me.tb1)
        Me.Controls.Add(Me.LbName)
        Me.Name = "AngleBoundsGUI"
        Me.Size = New System.Drawing.Size(475, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb2 As System.Windows.Forms.TextBox
    Friend WithEvents lb1 As System.Windows.Forms.Label
    Friend WithEvents tb1 As System.Windows.Forms.TextBox
    Friend WithEvents LbName As System.Windows.Forms.Label

End Class
