<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReflexiveGUI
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
        Me.GBname = New System.Windows.Forms.GroupBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.BackPanel = New System.Windows.Forms.Panel()
        Me.GBname.SuspendLayout()
        Me.SuspendLayout()
        '
        'GBname
        '
        Me.GBname.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBname.Controls.Add(Me.ComboBox1)
        Me.GBname.Controls.Add(Me.BackPanel)
        Me.GBname.Location = New System.Drawing.Point(4, 4)
        Me.GBname.Name = "GBname"
        Me.GBname.Size = New System.Drawing.Size(543, 79)
        Me.GBname.TabIndex = 0
        Me.GBname.TabStop = False
        Me.GBname.Text = "ReflexiveGUI"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(6, 19)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(237, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'BackPanel
        '
        Me.BackPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BackPanel.Location = New System.Drawing.Point(6, 46)
        Me.BackPanel.Name = "BackPanel"
        Me.BackPanel.Size = New System.Drawing.Size(530, 25)
        Me.BackPanel.TabIndex = 0
        '
        'ReflexiveGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GBname)
        Me.Name = "ReflexiveGUI"
        Me.Size = New System.Drawing.Size(550, 86)
        Me.GBname.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GBname As System.Windows.Forms.GroupBox
    Friend WithEvents BackPanel As System.Windows.Forms.Panel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox

End Class
