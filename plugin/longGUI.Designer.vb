<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class longGUI
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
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
        Me.tb1.Size = New System.Drawing.Size(45, 20)
        Me.tb1.TabIndex = 5
        '
        'LBname
        '
        Me.LBname.AutoSize = True
        Me.LBname.Location = New System.Drawing.Point(3, 6)
        Me.LBname.Name = "LBname"
        Me.LBname.Size = New System.Drawing.Size(46, 13)
        Me.LBname.TabIndex = 4
        Me.LBname.Text = "longGUI"
        '
        'longGUI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tb1)
        Me.Controls.Add(Me.LBname)
        Me.Name = "longGUI"
        Me.Size = New System.Drawing.Size(475, 25)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb1 As System.Windows.Forms.TextBox
    Friend WithEvents LBname As System.Windows.Forms.Label

End Class
