' Binds a combo box to an enumeration stored as a 16- or 32-bit integer in a memory stream. The
' option names come, in order, from the name attributes of the XML node's children. LoadControl
' reads the stored integer and uses it as the list index. Each selection change writes the index
' back at the same address, with the width set by the constructor's tint.
Imports System.Xml
Public Class enumGUI
    Public MemoryAddress As Integer
    Private MStream As MemoryStream.MemStream
    Private EType As Integer
    Public node As XmlNode
    Public Sub New(ByRef MS As MemoryStream.MemStream, ByRef Xnode As XmlNode, ByVal tint As Integer)
        EType = tint
        MStream = MS
        node = Xnode
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        LBname.Text = node.Attributes.GetNamedItem("name").Value
        Dim tnode As XmlNode
        For x As Integer = 0 To node.ChildNodes.Count - 1
            tnode = node.ChildNodes(x)
            ComboBox1.Items.Add(tnode.Attributes.GetNamedItem("name").Value)
        Next
        ' Add any initialization after the InitializeComponent() call.
        enable(False)
    End Sub

    Public Sub LoadControl(ByVal Add As Integer)
        MemoryAddress = Add
        MStream.Position = MemoryAddress
        ' Widths other than 16 or 32 read nothing. A stored value outside the option range makes
        ' the SelectedIndex assignment throw, and setting a valid index raises
        ' SelectedIndexChanged, which writes the same value back.
        Select Case EType
            Case 16
                ComboBox1.SelectedIndex = MStream.ReadInt16
            Case 32
                ComboBox1.SelectedIndex = MStream.ReadInt32
        End Select
        enable()
    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        ComboBox1.Enabled = bool
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        MStream.Position = MemoryAddress
        ' As in LoadControl, other widths write nothing.
        Select Case EType
            Case 16
                MStream.WriteInt16(CType(ComboBox1.SelectedIndex, Short))
            Case 32
                MStream.WriteInt32(ComboBox1.SelectedIndex)
        End Select
    End Sub
End Class
