<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bitmaskGUI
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
        Me.Bits = New System.Windows.Forms.CheckedListBox()
        Me.GBName = New System.Windows.Forms.GroupBox()
        Me.GBName.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bits
        '
        Me.Bits.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Bits.FormattingEnabled = True
        Me.Bits.IntegralHeight = False
        Me.Bits.Location = New System.Drawing.Point(6, 19)
        Me.Bits.Name = "Bits"
        Me.Bits.Size = New System.Drawing.Size(288, 4)
        Me.Bits.TabIndex = 0
        '
        'GBName
        '
        Me.GBName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBName.Controls.Add(Me.Bits)
        Me.GBName.Enabled = False
        Me.GBName.Location = New System.Drawing.Point(0, 0)
        Me.GBName.Name = "GBName"
        Me.GBName.Size = New System.Drawing.Size(300, 34)
        Me.GBName.TabIndex = 1
        Me.GBName.TabStop = False
        Me.GBName.Text = "BitmaskGUI"
        '
        'bitmaskGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GBName)
        Me.Name = "bitmaskGUI"
        Me.Size = New System.Drawing.Size(300, 39)
        Me.GBName.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Bits As System.Windows.Forms.CheckedListBox
    Friend WithEvents GBName As System.Windows.Forms.GroupBox

End Class
