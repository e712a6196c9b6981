<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dependencyGUI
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
        Me.LBname = New System.Windows.Forms.Label
        Me.CBclass = New System.Windows.Forms.ComboBox
        Me.BtnOpen = New System.Windows.Forms.Button
        Me.CBpath = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'LBname
        '
        Me.LBname.AutoSize = True
        Me.LBname.Location = New System.Drawing.Point(4, 4)
        Me.LBname.Name = "LBname"
        Me.LBname.Size = New System.Drawing.Size(87, 13)
        Me.LBname.TabIndex = 0
        Me.LBname.Text = "DependencyGUI"
        '
        'CBclass
        '
        Me.CBclass.FormattingEnabled = True
        Me.CBclass.Location = New System.Drawing.Point(200, 2)
        Me.CBclass.Name = "CBclass"
        Me.CBclass.Size = New System.Drawing.Size(56, 21)
        Me.CBclass.TabIndex = 1
        '
        'BtnOpen
        '
        Me.BtnOpen.Location = New System.Drawing.Point(451, 2)
        Me.BtnOpen.Name = "BtnOpen"
        Me.BtnOpen.Size = New System.Drawing.Size(21, 21)
        Me.BtnOpen.TabIndex = 3
        Me.BtnOpen.Text = "..."
        Me.BtnOpen.UseVisualStyleBackColor = True
        '
        'CBpath
        '
        Me.CBpath.FormattingEnabled = True
        Me.CBpath.Location = New System.Drawing.Point(263, 2)
        Me.CBpath.Name = "CBpath"
        Me.CBpath.Size = New System.Drawing.Size(182, 21)
        Me.CBpath.TabIndex = 4
        '
        'dependencyGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CBpath)
        Me.Controls.Add(Me.BtnOpen)
        Me.Controls.Add(Me.CBclass)
        Me.Controls.Add(Me.LBname)
        Me.Name = "dependencyGUI"
        Me.Size = New System.Drawing.Size(475, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LBname As System.Windows.Forms.Label
    Friend WithEvents CBclass As System.Windows.Forms.ComboBox
    Friend WithEvents BtnOpen As System.Windows.Forms.Button
    Friend WithEvents CBpath As System.Windows.Forms.ComboBox

End Class
