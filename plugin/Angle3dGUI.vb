''' <summary>
''' Edits three angles stored as consecutive floats in radians and shows them in degrees. Pressing
''' Enter in a box writes only that box's angle back.
''' </summary>
Public Class Angle3dGUI
    Public MemoryAddress As Integer
    Private MStream As MemStream
    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemStream)
        MStream = MS
        MemoryAddress = Add
        MStream.Position = MemoryAddress
        ' Multiplying by 57.2958 turns radians into degrees, so 1.5708 shows as about 90. The
        ' three reads run back to back from the address.
        tb1.Text = Str(MStream.ReadFloat() * 57.2958)
        tb2.Text = Str(MStream.ReadFloat() * 57.2958)
        tb3.Text = Str(MStream.ReadFloat() * 57.2958)
    End Sub

    ''' <summary>
    ''' Enables or disables all child controls together, and with no argument it enables them.
    ''' </summary>
    Sub enable(Optional ByVal bool As Boolean = True)
        LbName.Enabled = bool
        Label1.Enabled = bool
        Label2.Enabled = bool
        Label3.Enabled = bool
        tb1.Enabled = bool
        tb2.Enabled = bool
        tb3.Enabled = bool
    End Sub

    Private Sub tb1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The boxes map to slots at +0, +4 and +8. "90" is divided back to about 1.5708, and
            ' non-numeric text writes 0.
            MStream.Position = MemoryAddress + 0
            MStream.WriteFloat(Val(tb1.Text) / 57.2958)
        End If
    End Sub

    Private Sub tb2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb2.KeyDown
        If e.KeyCode = Keys.Enter Then
            MStream.Position = MemoryAddress + 4
            MStream.WriteFloat(Val(tb2.Text) / 57.2958)
        End If
    End Sub

    Private Sub tb3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb3.KeyDown
        If e.KeyCode = Keys.Enter Then
            MStream.Position = MemoryAddress + 8
            MStream.WriteFloat(Val(tb3.Text) / 57.2958)
        End If
    End Sub

    Private Sub Angle3dGUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
