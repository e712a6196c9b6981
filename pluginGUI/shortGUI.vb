' Edits one unsigned 16-bit value in the shared stream: LoadControl reads it at a given address
' and enables the box, Enter writes the typed number back, and the box turns red while its text
' differs from the last saved value.
Imports MemoryStream
Public Class shortGUI
    Public MemoryAddress As Integer
    Dim MStream As MemStream
    Dim lastSave As Integer
    Public node As Xml.XmlNode
    Public Sub New(ByRef MS As MemoryStream.MemStream, ByRef Xnode As Xml.XmlNode)

        ' This call is required by the Windows Form Designer.
        MStream = MS
        node = Xnode
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LBname.Text = node.Attributes.GetNamedItem("name").Value
        ' Controls stay disabled until LoadControl gives them an address.
        enable(False)
    End Sub
    Public Sub LoadControl(ByVal Add As Integer)
        MemoryAddress = Add
        MStream.Position = MemoryAddress
        lastSave = MStream.ReadUInt16
        tb1.Text = Str(lastSave)
        enable(True)
    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        tb1.Enabled = bool
    End Sub

    Private Sub tb1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        ' The range 0 to 65535 keeps the value within an unsigned 16-bit field; 70000, for
        ' example, is rejected and nothing is written.
        If e.KeyCode = Keys.Enter AndAlso Val(tb1.Text) >= 0 AndAlso Val(tb1.Text) <= UShort.MaxValue Then
            MStream.Position = MemoryAddress
            MStream.WriteUInt16(Val(tb1.Text))
            lastSave = Val(tb1.Text)
            tb1.BackColor = Color.White
        End If
    End Sub
    Private Sub tb1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb1.TextChanged
        If lastSave <> Val(tb1.Text) Then
            tb1.BackColor = Color.Red
        Else
            tb1.BackColor = Color.White
        End If
    End Sub
End Class
