''' <summary>
''' Edits one 32-bit float at an address in the shared memory stream. LoadControl reads and shows
''' it, Enter writes the typed value back, and the box is red while its text differs from the last
''' value read or written.
''' </summary>
Public Class floatGUI
    Public MemoryAddress As Integer
    Dim MStream As MemoryStream.MemStream
    Dim lastSave As Single
    Public node As Xml.XmlNode
    Public Sub New(ByRef MS As MemoryStream.MemStream, ByRef Xnode As Xml.XmlNode)

        ' This call is required by the designer.
        MStream = MS
        node = Xnode
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LBname.Text = node.Attributes.GetNamedItem("name").Value
        enable(False)
    End Sub
    Public Sub LoadControl(ByVal Add As Integer)
        MemoryAddress = Add
        MStream.Position = MemoryAddress
        ' Setting the text fires TextChanged before lastSave is updated, which can paint the box
        ' red; resetting lastSave and the colour right after clears that.
        tb1.Text = Str(MStream.ReadFloat())

        lastSave = Val(tb1.Text)
        tb1.BackColor = Color.White
        enable()
    End Sub
    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        tb1.Enabled = bool
    End Sub

    Private Sub tb1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        If e.KeyCode = Keys.Enter Then
            MStream.Position = MemoryAddress + 0
            MStream.WriteFloat(Val(tb1.Text))
            lastSave = Val(tb1.Text)
            tb1.BackColor = Color.White
        End If
    End Sub

    Private Sub tb1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb1.TextChanged
        ' The parsed text is cast to Single first, so it is compared at the same precision as the
        ' stored value.
        If lastSave <> CSng(Val(tb1.Text)) Then
            tb1.BackColor = Color.Red
        Else
            tb1.BackColor = Color.White
        End If
    End Sub
End Class
