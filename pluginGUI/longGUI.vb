''' <summary>
''' Edits one unsigned 32-bit integer at an address in the shared memory stream. LoadControl reads
''' and shows it, Enter writes it back, and the box is red while the text differs from the last
''' value read or written.
''' </summary>
Public Class longGUI
    Public MemoryAddress As Integer
    Dim MStream As MemoryStream.MemStream
    Dim lastSave As UInteger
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
        tb1.Text = Str(MStream.ReadUInt32)
        lastSave = Val(tb1.Text)
        tb1.BackColor = Color.White
        enable()
    End Sub
    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        tb1.Enabled = bool
    End Sub

    Private Sub tb1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        ' Enter does nothing when Val falls below 0 or above UInteger.MaxValue; typing "-1", for
        ' instance, writes nothing and leaves the box red.
        If e.KeyCode = Keys.Enter AndAlso Val(tb1.Text) >= 0 AndAlso Val(tb1.Text) <= UInteger.MaxValue Then
            MStream.Position = MemoryAddress + 0
            MStream.WriteUInt32(Val(tb1.Text))
            lastSave = Val(tb1.Text)
            tb1.BackColor = Color.White
        End If
    End Sub

    Private Sub tb1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb1.TextChanged

        ' Text with no leading number gives Val 0, so such text shows white only when the last
        ' saved value is 0.
        If lastSave <> Val(tb1.Text) Then
            tb1.BackColor = Color.Red
        Else
            tb1.BackColor = Color.White
        End If

    End Sub
End Class
