Imports System.Xml
Public Class enumGUI
    Public MemoryAddress As Integer
    Private MStream As MemStream
    ''' <summary>
    ''' Width of the stored index in bits; only 16 and 32 read or write anything, and any other
    ''' value leaves the list unselected and makes changes write nothing.
    ''' </summary>
    Private EType As Integer

    ''' <summary>
    ''' The list is filled from Xnode's children in order, so the stored number is a zero-based
    ''' child position; Xnode and every child need a "name" attribute. Example: three children and a
    ''' stored 2 select the third.
    ''' </summary>
    Public Sub LoadControl(ByVal Add As Integer, ByRef MS As MemStream, ByVal Xnode As Xml.XmlNode, ByVal tint As Integer)

        MStream = MS
        MemoryAddress = Add

        'buscamos posicion inicial
        MStream.Position = MemoryAddress
        EType = tint

        LBname.Text = Xnode.Attributes.GetNamedItem("name").Value

        For X As Integer = 0 To Xnode.ChildNodes.Count - 1
            Dim Node As XmlNode = Xnode.ChildNodes(X)
            ComboBox1.Items.Add(Node.Attributes.GetNamedItem("name").Value)
        Next


        Select Case EType
            Case 16
                ' Setting SelectedIndex raises SelectedIndexChanged, which writes the same value
                ' straight back; a stored value outside the list's range throws.
                ComboBox1.SelectedIndex = MStream.ReadInt16
            Case 32
                ComboBox1.SelectedIndex = MStream.ReadInt32
        End Select
    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        ComboBox1.Enabled = bool
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        MStream.Position = MemoryAddress
        Select Case EType
            Case 16
                MStream.WriteInt16(ComboBox1.SelectedIndex)
            Case 32
                MStream.WriteInt32(ComboBox1.SelectedIndex)
        End Select

    End Sub

End Class
