<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class floatGUI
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
        Me.tb1 = New System.Windows.Forms.TextBox()
        Me.LBname = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'tb1
        '
        Me.tb1.Location = New System.Drawing.Point(200, 3)
        Me.tb1.Name = "tb1"
        Me.tb1.Size = New System.Drawing.Size(55, 20)
        Me.tb1.TabIndex = 7
        '
        'LBname
        '
        Me.LBname.AutoSize = True
        Me.LBname.Location = New System.Drawing.Point(3, 6)
        Me.LBname.Name = "LBname"
        Me.LBname.Size = New System.Drawing.Size(46, 13)
        Me.LBname.TabIndex = 6
        Me.LBname.Text = "floatGUI"
        '
        'floatGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tb1)
        Me.Controls.Add(Me.LBname)
        Me.Name = "floatGUI"
        Me.Size = New System.Drawing.Size(475, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb1 As System.Windows.Forms.TextBox
    Friend WithEvents LBname As System.Windows.Forms.Label

End Class
