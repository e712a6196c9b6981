Imports System.Xml
Imports System.Windows.Forms

''' <summary>
''' Turns the root's children of a layout document into editor controls stacked on a host container,
''' each bound to an address in a shared memory stream. Every address is the stream position at
''' entry plus the node's "offset" attribute, and each control keeps the stream so it can write
''' edits back later. The element name picks the control type. Bitmask and enum controls get the
''' node itself and a bit width, while the others take their label from the node's "name" attribute.
''' </summary>
Public Class Plug
    Public Sub LoadPlugin(ByVal xdoc As XmlDocument, ByRef BackControl As ContainerControl, ByRef MS As MemStream)
        ' The start position is captured once because each LoadControl call moves the stream, and
        ' all offsets are relative to it, so with the stream at 100 an offset of "12" gives
        ' address 112.
        Dim basepos As Integer = MS.Position
        ' Starts at (0, 0) and only its Y grows, so controls form one column with no gaps.
        Dim pos As System.Drawing.Point
        Dim tmpbitmaskGUI As bitmaskGUI
        Dim tmpenumGUI As enumGUI
        Dim tmpfloatGUI As floatGUI
        Dim tmplongGUI As longGUI
        Dim tmpshortGUI As shortGUI
        Dim tmpstring32GUI As string32GUI
        Dim i As Integer
        Dim node As xml.XmlNode
        For i = 0 To xdoc.ChildNodes(0).ChildNodes.Count - 1
            node = xdoc.ChildNodes(0).ChildNodes.Item(i)
            Select Case node.Name

                Case "bitmask8"
                    tmpbitmaskGUI = New bitmaskGUI(MS, node, 8)
                    ' Every control case keeps the same order: attach to the host, load from the
                    ' stream, create, place at pos, then advance pos by the control's height.
                    tmpbitmaskGUI.Parent = BackControl
                    ' Val reads the leading number of the attribute text, so "12" gives 12 and
                    ' non-numeric text gives 0. A node without "offset" makes GetNamedItem return
                    ' Nothing, and this line throws. The constructor took the width in bits.
                    tmpbitmaskGUI.LoadControl(basepos + Val(node.Attributes.GetNamedItem("offset").Value))
                    tmpbitmaskGUI.CreateControl()
                    tmpbitmaskGUI.Location = pos
                    pos.Y = pos.Y + tmpbitmaskGUI.Size.Height

                Case "bitmask16"
                    tmpbitmaskGUI = New bitmaskGUI(MS, node, 16)
                    tmpbitmaskGUI.Parent = BackControl
                    tmpbitmaskGUI.LoadControl(basepos + Val(node.Attributes.GetNamedItem("offset").Value))
                    tmpbitmaskGUI.CreateControl()
                    tmpbitmaskGUI.Location = pos
                    pos.Y = pos.Y + tmpbitmaskGUI.Size.Height

                Case "bitmask32"
                    tmpbitmaskGUI = New bitmaskGUI(MS, node, 32)
                    tmpbitmaskGUI.Parent = BackControl
                    tmpbitmaskGUI.LoadControl(basepos + Val(node.Attributes.GetNamedItem("offset").Value))
                    tmpbitmaskGUI.CreateControl()
                    tmpbitmaskGUI.Location = pos
                    pos.Y = pos.Y + tmpbitmaskGUI.Size.Height

                ' Adds no control and leaves pos unchanged, so a char node takes no space in the
                ' panel.
                Case "char"
                    ''nothing to load, simply a way to increment pointer!


                Case "enum16"
                    tmpenumGUI = New enumGUI()
                    tmpenumGUI.Parent = BackControl
                    tmpenumGUI.LoadControl(basepos + Val(node.Attributes.GetNamedItem("offset").Value), MS, node, 16)
                    tmpenumGUI.CreateControl()
                    tmpenumGUI.Location = pos
                    pos.Y = pos.Y + tmpenumGUI.Size.Height

                Case "enum32"
                    tmpenumGUI = New enumGUI()
                    tmpenumGUI.Parent = BackControl
                    tmpenumGUI.LoadControl(basepos + Val(node.Attributes.GetNamedItem("offset").Value), MS, node, 32)
                    tmpenumGUI.CreateControl()
                    tmpenumGUI.Location = pos
                    pos.Y = pos.Y + tmpenumGUI.Size.Height

                Case "float"
                    tmpfloatGUI = New floatGUI()
                    tmpfloatGUI.Parent = BackControl
                    tmpfloatGUI.LoadControl(basepos + Val(node.Attributes.GetNamedItem("offset").Value), MS)
                    tmpfloatGUI.CreateControl()
                    ' The label is set after CreateControl from the "name" attribute, which these
                    ' four types need.
                    tmpfloatGUI.LBname.Text = node.Attributes.GetNamedItem("name").Value
                    tmpfloatGUI.Location = pos
                    pos.Y = pos.Y + tmpfloatGUI.Size.Height
                Case "long"
                    tmplongGUI = New longGUI()
                    tmplongGUI.Parent = BackControl
                    tmplongGUI.LoadControl(basepos + Val(node.Attributes.GetNamedItem("offset").Value), MS)
                    tmplongGUI.CreateControl()
                    tmplongGUI.LBname.Text = node.Attributes.GetNamedItem("name").Value
                    tmplongGUI.Location = pos
                    pos.Y = pos.Y + tmplongGUI.Size.Height
                Case "short"
                    tmpshortGUI = New shortGUI()
                    tmpshortGUI.Parent = BackControl
                    tmpshortGUI.LoadControl(basepos + Val(node.Attributes.GetNamedItem("offset").Value), MS)
                    tmpshortGUI.CreateControl()
                    tmpshortGUI.LBname.Text = node.Attributes.GetNamedItem("name").Value
                    tmpshortGUI.Location = pos
                    pos.Y = pos.Y + tmpshortGUI.Size.Height
                Case "string32"
                    tmpstring32GUI = New string32GUI(MS, node)
                    tmpstring32GUI.Parent = BackControl
                    tmpstring32GUI.LoadControl(basepos + Val(node.Attributes.GetNamedItem("offset").Value))
                    tmpstring32GUI.CreateControl()
                    tmpstring32GUI.Location = pos
                    pos.Y = pos.Y + tmpstring32GUI.Size.Height


                Case Else
                    ' An unrecognized element name reaches Stop, which breaks into an attached
                    ' debugger, and no control is added for it.
                    Stop
            End Select
        Next
    End Sub
End Class
