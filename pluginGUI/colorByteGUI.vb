' Edits four consecutive bytes in memory, with one text box per byte. LoadControl supplies the
' stream and address and fills the boxes. It must run before any key handler, since MStream is
' only set there. Each box writes only its own byte, at the address plus 0 to 3, when Enter is
' pressed.
Imports System.Windows.Forms
Imports HaloMap
Imports MemoryStream

Public Class colorByteGUI
    Public MemoryAddress As Integer
    Dim MStream As MemStream
    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemStream)

        MStream = MS

        MemoryAddress = Add
        MStream.Position = MemoryAddress
        TextBox1.Text = Str(MStream.ReadInt8)
        TextBox2.Text = Str(MStream.ReadInt8)
        TextBox3.Text = Str(MStream.ReadInt8)
        TextBox4.Text = Str(MStream.ReadInt8)

        ' The boxes stay disabled after loading, so a caller has to call enable before edits are
        ' possible.
        enable(False)
    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        TextBox1.Enabled = bool
        TextBox2.Enabled = bool
        TextBox3.Enabled = bool
        TextBox4.Enabled = bool
        Label1.Enabled = bool
        Label2.Enabled = bool
        Label3.Enabled = bool
        Label4.Enabled = bool
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Only Enter writes, and only for values from 0 to 255; other input leaves memory
        ' unchanged. Val reads leading digits and gives 0 for text with none, so "abc" writes 0.
        If (e.KeyCode = Windows.Forms.Keys.Enter) AndAlso Val(TextBox1.Text) >= 0 AndAlso Val(TextBox1.Text) <= Byte.MaxValue Then
            MStream.Position = (MemoryAddress + 0)
            MStream.WriteInt8(Val(TextBox1.Text))
        End If
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        If (e.KeyCode = Windows.Forms.Keys.Enter) AndAlso Val(TextBox2.Text) >= 0 AndAlso Val(TextBox2.Text) <= Byte.MaxValue Then
            ' Offset 1 addresses the second byte, so each box overwrites only its own slot.
            MStream.Position = (MemoryAddress + 1)
            MStream.WriteInt8(Val(TextBox2.Text))
        End If
    End Sub

    Private Sub TextBox3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox3.KeyDown
        If (e.KeyCode = Windows.Forms.Keys.Enter) AndAlso Val(TextBox3.Text) >= 0 AndAlso Val(TextBox3.Text) <= Byte.MaxValue Then
            MStream.Position = (MemoryAddress + 2)
            MStream.WriteInt8(Val(TextBox3.Text))
        End If
    End Sub

    Private Sub TextBox4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown
        If (e.KeyCode = Windows.Forms.Keys.Enter) AndAlso Val(TextBox4.Text) >= 0 AndAlso Val(TextBox4.Text) <= Byte.MaxValue Then
            MStream.Position = (MemoryAddress + 3)
            MStream.WriteInt8(Val(TextBox4.Text))
        End If
    End Sub
End Class
