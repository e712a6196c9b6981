''' <summary>
''' Shows and edits three byte-sized colour components held in a memory stream, one per text box.
''' LoadControl must run first: it keeps the stream and base address, reads the bytes at offsets 1,
''' 2 and 3 past that address into the boxes, and disables the controls. Pressing Enter in a box
''' writes its value back to that box's own offset, but only when Val yields 0 through 255. The byte
''' at the address itself is never read or written.
''' </summary>
Public Class colorByteRGB
    Public MemoryAddress As Integer
    Private MStream As MemoryStream.MemStream


    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemoryStream.MemStream)
        MStream = MS
        MemoryAddress = Add
        MStream.Position = MemoryAddress + 1
        TextBox1.Text = Str(MStream.ReadInt8)
        TextBox2.Text = Str(MStream.ReadInt8)
        TextBox3.Text = Str(MStream.ReadInt8)

        enable(False)
    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        TextBox1.Enabled = bool
        TextBox2.Enabled = bool
        TextBox3.Enabled = bool
        Label1.Enabled = bool
        Label2.Enabled = bool
        Label3.Enabled = bool
    End Sub


    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Val parses only leading numeric text, so "12abc" gives 12 and non-numeric text gives 0,
        ' which passes the range check and is written.
        If e.KeyCode = Keys.Enter AndAlso Val(TextBox1.Text) >= 0 AndAlso Val(TextBox1.Text) <= Byte.MaxValue Then
            MStream.Position = MemoryAddress + 1
            MStream.WriteInt8(Val(TextBox1.Text))
        End If
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Val(TextBox2.Text) >= 0 AndAlso Val(TextBox2.Text) <= Byte.MaxValue Then
            MStream.Position = MemoryAddress + 2
            MStream.WriteInt8(Val(TextBox2.Text))
        End If
    End Sub
    Private Sub TextBox3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Val(TextBox3.Text) >= 0 AndAlso Val(TextBox3.Text) <= Byte.MaxValue Then
            MStream.Position = MemoryAddress + 3
            MStream.WriteInt8(Val(TextBox3.Text))
        End If
    End Sub
End Class
