''' <summary>
''' Shows three consecutive floats at a stream address as degrees in three text boxes and writes
''' edited values back as radians. LoadControl must run first: it stores the shared stream and
''' address, reads the floats in order, and leaves the control disabled until enable is called with
''' True. Each box's Enter handler seeks to its own offset (0, 4 or 8 bytes) and rewrites only that
''' float.
''' </summary>
Public Class Angle3dGUI
    Public MemoryAddress As Integer
    Dim MStream As MemoryStream.MemStream
    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemoryStream.MemStream)
        MStream = MS
        MemoryAddress = Add

        MStream.Position = MemoryAddress
       
        ' Each ReadFloat advances the position, so these three reads take the floats in order;
        ' 57.2958 (about 180/π) turns radians into degrees, e.g. 1.5708 shows as about 90.
        tb1.Text = Str(MStream.ReadFloat * 57.2958)
        tb2.Text = Str(MStream.ReadFloat * 57.2958)
        tb3.Text = Str(MStream.ReadFloat * 57.2958)
        enable(False)
    End Sub
    Public Sub enable(Optional ByVal bool As Boolean = True)
        LbName.Enabled = bool
        Label1.Enabled = bool
        Label2.Enabled = bool
        Label3.Enabled = bool
        tb1.Enabled = bool
        tb2.Enabled = bool
        tb3.Enabled = bool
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
            Mstream.WriteFloat(Val(tb2.Text) / 57.2958)
        End If
    End Sub

    Private Sub tb3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb3.KeyDown
        If e.KeyCode = Keys.Enter Then
            Mstream.Position = Me.MemoryAddress + &H8
            Mstream.WriteFloat(Val(tb3.Text) / 57.2958)
        End If
    End Sub
End Class
