Public Class shortGUI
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
        ' Str leaves a leading space before non-negative values, which Val skips on the way back.
        tb1.Text = Str(MStream.ReadInt16)

    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        tb1.Enabled = bool
    End Sub


    Private Sub tb1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Val(tb1.Text) >= Short.MinValue AndAlso Val(tb1.Text) <= Short.MaxValue Then
            ' Position is set again because the shared stream may have moved since loading; "7x"
            ' writes 7 and unparseable text writes 0.
            MStream.Position = MemoryAddress + 0
            MStream.WriteInt16(Val(tb1.Text))
        End If
    End Sub


End Class
