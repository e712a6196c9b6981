''' <summary>
''' Shows two consecutive floats at a stream address as a pair of angles in degrees and stores edits
''' back as radians. LoadControl sets the stream and address, fills both boxes and disables the
''' control; pressing Enter in a box writes that box's float at offset 0 or 4.
''' </summary>
Public Class AngleBoundsGUI
    Public MemoryAddress As Integer
    Dim MStream As MemoryStream.MemStream
    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemoryStream.MemStream)
        MStream = MS
        MemoryAddress = Add

        MStream.Position = MemoryAddress

        tb1.Text = Str(MStream.ReadFloat * 57.2958)
        tb2.Text = Str(MStream.ReadFloat * 57.2958)

        enable(False)
    End Sub
    Public Sub enable(Optional ByVal bool As Boolean = True)
        LbName.Enabled = bool
        lb1.Enabled = bool
        tb1.Enabled = bool
        tb2.Enabled = bool
    End Sub

    Private Sub tb1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Mstream.Position = Me.MemoryAddress + &H0
            Mstream.WriteFloat(Val(tb1.Text) / 57.2958)
        End If
    End Sub

    Private Sub tb2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Mstream.Position = Me.MemoryAddress + &H4
            ' Val reads only a leading number and gives 0 otherwise, so text like "abc" stores 0.
            Mstream.WriteFloat(Val(tb2.Text) / 57.2958)

        End If
    End Sub
End Class
