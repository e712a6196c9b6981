Public Class floatGUI

    Public MemoryAddress As Integer
    Private MStream As MemStream
    
    ''' <summary>
    ''' Must run before Enter is pressed, since the key handler writes through MStream.
    ''' </summary>
    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemStream)

        MStream = MS
        MemoryAddress = Add

        'buscamos posicion inicial
        MStream.Position = MemoryAddress

        ' Str uses a period as the decimal point and a leading space for non-negative values, both
        ' of which Val reads back.
        tb1.Text = Str(MStream.ReadFloat)

    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        tb1.Enabled = bool
    End Sub


    Private Sub tb1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Val stops at the first character it can't parse, so "1.5x" writes 1.5 and text with
            ' no number writes 0.
            MStream.Position = MemoryAddress + 0
            MStream.WriteFloat(Val(tb1.Text))
        End If
    End Sub

End Class
