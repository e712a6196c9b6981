<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TagWindow
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.TagBackground = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'TagBackground
        '
        Me.TagBackground.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TagBackground.AutoScroll = True
        Me.TagBackground.Location = New System.Drawing.Point(0, 0)
        Me.TagBackground.Name = "TagBackground"
        Me.TagBackground.Size = New System.Drawing.Size(543, 724)
        Me.TagBackground.TabIndex = 0
        '
        'TagWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(542, 723)
        Me.Controls.Add(Me.TagBackground)
        Me.Name = "TagWindow"
        Me.Text = "Tag Window"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TagBackground As System.Windows.Forms.Panel
End Class
