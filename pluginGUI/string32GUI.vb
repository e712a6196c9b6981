' Edits a fixed 32-byte text field in the shared stream: LoadControl reads 32 characters at the
' given address, Enter writes the box's text back padded to 32 with zeros, and the box turns red
' while its text differs from the last saved value.
Imports MemoryStream
Public Class string32GUI

    Public MemoryAddress As Integer
    Dim MStream As MemStream
    Dim lastSave As String
    Public node As Xml.XmlNode
    Public Sub New(ByRef MS As MemoryStream.MemStream, ByRef Xnode As Xml.XmlNode)

        ' This call is required by the Windows Form Designer.
        MStream = MS
        node = Xnode
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LBname.Text = node.Attributes.GetNamedItem("name").Value
        ' Disabled until LoadControl supplies an address.
        enable(False)
    End Sub
    Public Sub LoadControl(ByVal Add As Integer)
        MemoryAddress = Add
        MStream.Position = MemoryAddress
        TextBox1.Text = MStream.ReadString(32)
        lastSave = TextBox1.Text
        ' Reset to white because setting the text fires TextChanged while lastSave still holds the
        ' previous value, which may turn the box red.
        TextBox1.BackColor = Color.White
        enable(True)
    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        TextBox1.Enabled = bool
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        Dim temp As String = TextBox1.Text
        If temp.Length > 32 Then
            temp = temp.Remove(31, 1)

        End If
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        Dim temp As String = TextBox1.Text
        ' Text longer than 32 characters is cut to its first 32 before writing, so the write never
        ' runs past the field; 40 characters, for example, become 32.
        If temp.Length > 32 Then
            temp = temp.Remove(32)
        End If
        If e.KeyCode = Keys.Enter Then
            MStream.Position = MemoryAddress
            ' Zeros fill the rest of the 32 bytes, so no tail of an older, longer text stays.
            MStream.WriteString(temp.PadRight(32, Chr(0)))
            lastSave = temp
            TextBox1.BackColor = Color.White
        End If
    End Sub


    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If lastSave <> TextBox1.Text Then
            TextBox1.BackColor = Color.Red
        Else
            TextBox1.BackColor = Color.White

        End If
    End Sub
End Class
