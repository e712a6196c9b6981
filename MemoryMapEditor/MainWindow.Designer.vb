<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainWindow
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
        Me.TagTree = New System.Windows.Forms.TreeView()
        Me.SuspendLayout()
        '
        'TagTree
        '
        Me.TagTree.Dock = System.Windows.Forms.DockStyle.Left
        Me.TagTree.Location = New System.Drawing.Point(0, 0)
        Me.TagTree.Name = "TagTree"
        Me.TagTree.Size = New System.Drawing.Size(250, 760)
        Me.TagTree.TabIndex = 0
        '
        'MainWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 760)
        Me.Controls.Add(Me.TagTree)
        Me.IsMdiContainer = True
        Me.Name = "MainWindow"
        Me.Text = "Memory Map Editor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TagTree As System.Windows.Forms.TreeView
End Class
