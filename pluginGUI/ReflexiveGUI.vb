''' <summary>
''' Builds an editor for a block of repeated, fixed-size entries described by one XML node. The
''' constructor creates one field editor per recognised child element, stacks them down BackPanel
''' and lists one combo item per entry. Choosing an entry works out that entry's address and has
''' every child editor load its value from that address plus the child's own offset attribute. The
''' editors share this control's memory stream and read and write it directly, and GBname stays
''' disabled until enable(True) is called.
''' </summary>
Public Class ReflexiveGUI
    ''' <summary>
    ''' Editors built from the XML children, in document order; starts empty with an upper bound of
    ''' -1.
    ''' </summary>
    Public Children(-1) As UserControl
    Private MemoryAdress As Integer
    Dim Mstream As MemoryStream.MemStream
    Dim Map As HaloMap.MemoryMap
    Public Reflexive As HaloMap.Reflexive
    Public node As Xml.XmlNode
    Public Sub New(ByRef xNode As Xml.XmlNode, ByVal tRef As HaloMap.Reflexive, ByRef tmap As HaloMap.MemoryMap, ByRef MS As MemoryStream.MemStream, ByRef Holder As Control)
        Me.Width = Holder.Width ' Initial Adjustment
        Mstream = MS
        Map = tmap
        Reflexive = tRef
        node = xNode

        ' Val reads the leading decimal digits of the size attribute; this per-entry stride is
        ' kept on the shared Reflexive and used by the selection handler to step from one entry to
        ' the next.
        Reflexive.size = Val(xNode.Attributes.GetNamedItem("size").Value)
        ' This call is required by the designer.
        InitializeComponent()
        ' One combo item per entry; Str puts a space before positive numbers, so a count of 3
        ' gives "reflexive__ 1" to "reflexive__ 3", and a count of zero leaves the list empty.
        For i As Integer = 0 To Reflexive.count - 1
            ComboBox1.Items.Add("reflexive__" & Str(i + 1))
        Next
        ' Add any initialization after the InitializeComponent() call.
        GBname.Text = xNode.Attributes.GetNamedItem("name").Value
        ' Pt starts at (0,0) and marks the top of the next child; children 20 and 30 pixels high
        ' land at Y 0 and Y 20, and this control grows by 50.
        Dim Pt As Point

        For i As Integer = 0 To xNode.ChildNodes.Count - 1
            Dim n As Xml.XmlNode = xNode.ChildNodes(i)
            ' The slot is added before the Select Case, so an element name with no matching Case
            ' leaves Nothing in it; the selection handler skips it because TypeOf Nothing is
            ' always False.
            ReDim Preserve Children(Children.Length)
            Select Case n.Name
                Case "bitmask8"
                    Dim TH As New bitmaskGUI(MS, n, 8)
                    ' Every case takes the same steps: parent the editor to BackPanel, create it,
                    ' place it at Pt, then move Pt down and grow this control by the editor's
                    ' height.
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "bitmask16"
                    Dim TH As New bitmaskGUI(MS, n, 16)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "bitmask32"
                    Dim TH As New bitmaskGUI(MS, n, 32)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "char"
                    Dim TH As New CharGUI(MS, n)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "dependency"
                    ' Dependency editors are the only ones given the map as well as the stream.
                    Dim TH As New dependencyGUI(MS, n, Map)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "enum16"
                    Dim TH As New enumGUI(MS, n, 16)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "enum32"
                    Dim TH As New enumGUI(MS, n, 32)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "float"
                    Dim TH As New floatGUI(MS, n)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "long"
                    Dim TH As New longGUI(MS, n)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "short"
                    Dim TH As New shortGUI(MS, n)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

                Case "string32"
                    Dim TH As New string32GUI(MS, n)
                    TH.Parent = BackPanel
                    TH.CreateControl()
                    TH.Location = Pt
                    Pt.Y += TH.Size.Height
                    Me.Height += TH.Size.Height
                    Children(Children.Length - 1) = TH

            End Select
        Next
        ' Only the group box is switched here; each child editor already disables itself in its
        ' own constructor until it loads a value.
        enable(False)
    End Sub
    Public Sub enable(ByVal Bool As Boolean)
        GBname.Enabled = Bool
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Entry address is the block offset plus index times stride; with offset 4096, size 16 and
        ' the third item (index 2) this gives 4128.
        Dim EntryAddress As Integer = Reflexive.offset + (ComboBox1.SelectedIndex * Reflexive.size)

        ' Children is typed as UserControl and each editor has its own LoadControl, so each type
        ' is matched and cast before it is called.
        For i As Integer = 0 To Children.Count - 1
            If TypeOf Children(i) Is bitmaskGUI Then
                Dim o As bitmaskGUI = CType(Children(i), bitmaskGUI)
                ' Offset attributes are written with a 0x prefix; swapping it for VB's &h lets
                ' CDbl read them as hex, so "0x8" becomes 8 and the editor loads from 4136 in the
                ' example above.
                o.LoadControl(EntryAddress + CDbl(o.node.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h")))
            ElseIf TypeOf Children(i) Is CharGUI Then
                Dim o As CharGUI = CType(Children(i), CharGUI)
                o.LoadControl(EntryAddress + CDbl(o.node.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h")))
            ElseIf TypeOf Children(i) Is dependencyGUI Then
                Dim o As dependencyGUI = CType(Children(i), dependencyGUI)
                o.LoadControl(EntryAddress + CDbl(o.node.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h")))
            ElseIf TypeOf Children(i) Is enumGUI Then
                Dim o As enumGUI = CType(Children(i), enumGUI)
                o.LoadControl(EntryAddress + CDbl(o.node.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h")))
            ElseIf TypeOf Children(i) Is floatGUI Then
                Dim o As floatGUI = CType(Children(i), floatGUI)
                o.LoadControl(EntryAddress + CDbl(o.node.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h")))
            ElseIf TypeOf Children(i) Is longGUI Then
                Dim o As longGUI = CType(Children(i), longGUI)
                o.LoadControl(EntryAddress + CDbl(o.node.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h")))
            ElseIf TypeOf Children(i) Is ReflexiveGUI Then
                Dim o As ReflexiveGUI = CType(Children(i), ReflexiveGUI)
                ' A nested block is not loaded as a value: the stream is moved to its header
                ' inside the current entry, a new Reflexive is built from the stream there and
                ' given to the child, and then the child is enabled.
                Mstream.Position = EntryAddress + CDbl(o.node.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))
                Dim Ref As New HaloMap.Reflexive(Mstream)
                o.Reflexive = Ref
                o.enable(True)
            ElseIf TypeOf Children(i) Is shortGUI Then
                Dim o As shortGUI = CType(Children(i), shortGUI)
                o.LoadControl(EntryAddress + CDbl(o.node.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h")))
            ElseIf TypeOf Children(i) Is string32GUI Then
                Dim o As string32GUI = CType(Children(i), string32GUI)
                o.LoadControl(EntryAddress + CDbl(o.node.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h")))
            End If

        Next
    End Sub
End Class
