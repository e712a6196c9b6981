Public Class colorByteRGB

    ''' <summary>
    ''' Start offset of this field in the shared stream; the three edited bytes sit at
    ''' MemoryAddress+1 to +3, and the byte at MemoryAddress itself is never read or written here.
    ''' </summary>
    Public MemoryAddress As Integer
    Private MStream As MemStream

    ''' <summary>
    ''' Must run before any Enter press, since the key handlers write through MStream. Example: Add
    ''' = 100 fills TextBox1, TextBox2, TextBox3 from offsets 101, 102, 103.
    ''' </summary>
    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemStream)

        MStream = MS
        MemoryAddress = Add

        'buscamos posicion inicial
        MStream.Position = MemoryAddress + 1

        ' Str puts a leading space before non-negative values; Val skips it when the text is
        ' written back.
        TextBox1.Text = Str(MStream.ReadInt8)
        TextBox2.Text = Str(MStream.ReadInt8)
        TextBox3.Text = Str(MStream.ReadInt8)

    End Sub

    ''' <summary>
    ''' Greys out or re-enables the whole row; calling it with no argument enables it.
    ''' </summary>
    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        TextBox1.Enabled = bool
        TextBox2.Enabled = bool
        TextBox3.Enabled = bool
        Label1.Enabled = bool
        Label2.Enabled = bool
        Label3.Enabled = bool
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Val(TextBox1.Text) >= 0 AndAlso Val(TextBox1.Text) <= Byte.MaxValue Then
            ' Position is reset before every write because the stream is shared and sits wherever
            ' the last read or write left it. Text Val can't parse writes 0.
            MStream.Position = MemoryAddress + 1
            MStream.WriteInt8(Val(TextBox1.Text))
        End If
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Val(TextBox2.Text) >= 0 AndAlso Val(TextBox2.Text) <= Byte.MaxValue Then
            ' Offset +2, the second byte read in LoadControl.
            MStream.Position = MemoryAddress + 2
            MStream.WriteInt8(Val(TextBox2.Text))
        End If
    End Sub

    Private Sub TextBox3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Val(TextBox3.Text) >= 0 AndAlso Val(TextBox3.Text) <= Byte.MaxValue Then
            ' Offset +3, the third byte read in LoadControl.
            MStream.Position = MemoryAddress + 3
            MStream.WriteInt8(Val(TextBox3.Text))
        End If
    End Sub

    Private Sub colorByteRGB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
