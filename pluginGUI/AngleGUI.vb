''' <summary>
''' Shows one float at a stream address as degrees after LoadControl and, on Enter, writes the box
''' back there as radians; the control starts disabled.
''' </summary>
Public Class AngleGUI
    Public MemoryAddress As Integer
    Dim MStream As MemoryStream.MemStream
    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemoryStream.MemStream)
        MStream = MS
        MemoryAddress = Add

        MStream.Position = MemoryAddress

     
        tb1.Text = Str(MStream.ReadFloat * 57.2958)

        enable(False)
    End Sub
    Public Sub enable(Optional ByVal bool As Boolean = True)
        LbName.Enabled = bool
        Label1.Enabled = bool
        tb1.Enabled = bool
    End Sub

    Private Sub tb1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Mstream.Position = Me.MemoryAddress + &H0
            ' Dividing by 57.2958 turns degrees into radians, e.g. 90 becomes about 1.5708.
            Mstream.WriteFloat(Val(tb1.Text) / 57.2958)
        End If
    End Sub

End Class
