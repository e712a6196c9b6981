<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Angle3dGUI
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
        Me.LbName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tb1 = New System.Windows.Forms.TextBox
        Me.tb2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tb3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LbName
        '
        Me.LbName.AutoSize = True
        Me.LbName.Location = New System.Drawing.Point(3, 6)
        Me.LbName.Name = "LbName"
        Me.LbName.Size = New System.Drawing.Size(65, 13)
        Me.LbName.TabIndex = 0
        Me.LbName.Text = "Angle3dGUI"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(182, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(12, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "y"
        '
        'tb1
        '
        Me.tb1.Location = New System.Drawing.Point(200, 3)
        Me.tb1.Name = "tb1"
        Me.tb1.Size = New System.Drawing.Size(55, 20)
        Me.tb1.TabIndex = 2
        '
        'tb2
        '
        Me.tb2.Location = New System.Drawing.Point(281, 3)
        Me.tb2.Name = "tb2"
        Me.tb2.Size = New System.Drawing.Size(55, 20)
        Me.tb2.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(262, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "p"
        '
        'tb3
        '
        Me.tb3.Location = New System.Drawing.Point(359, 3)
        Me.tb3.Name = "tb3"
        Me.tb3.Size = New System.Drawing.Size(55, 20)
        Me.tb3.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(343, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(10, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "r"
        '
        'Angle3dGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tb3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tb2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tb1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LbName)
        Me.Name = "Angle3dGUI"
        Me.Size = New System.Drawing.Size(475, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LbName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tb1 As System.Windows.Forms.TextBox
    Friend WithEvents tb2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
