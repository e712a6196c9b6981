''' <summary>
''' Edits a pair of angles stored as two consecutive floats in radians and shows them in degrees.
''' Pressing Enter writes back only the box that was edited.
''' </summary>
Public Class AngleBoundsGUI
    Public MemoryAddress As Integer
    Private MStream As MemStream
    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemStream)
        MStream = MS
        MemoryAddress = Add
        MStream.Position = MemoryAddress
        tb1.Text = Str(MStream.ReadFloat() * 57.2958)
        tb2.Text = Str(MStream.ReadFloat() * 57.2958)
    End Sub

    ''' <summary>
    ''' Toggles all four child controls together, and omitting the argument enables them.
    ''' </summary>
    Sub enable(Optional ByVal bool As Boolean = True)
        LbName.Enabled = bool
        lb1.Enabled = bool
        tb1.Enabled = bool
        tb2.Enabled = bool
    End Sub

    Private Sub tb1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        If e.KeyCode = Keys.Enter Then
            MStream.Position = MemoryAddress + 0
            MStream.WriteFloat(Val(tb1.Text) / 57.2958)
        End If
    End Sub

    Private Sub tb2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The second angle sits four bytes past the first. Text such as "45" is divided to
            ' about 0.785 before it is written.
            MStream.Position = MemoryAddress + 4
            MStream.WriteFloat(Val(tb2.Text) / 57.2958)
        End If
    End Sub
End Class
