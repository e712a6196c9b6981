' Shows a flag field in memory as a checked list, with one item per child of the XML node, and
' writes each tick back as a single flipped bit. The constructor fixes the field width (8, 16 or
' 32) and builds the list. LoadControl must then set the address and read the field before edits
' reach the right place. Reads and writes share MemoryAddress and the stream position, which each
' step resets first.
Imports System.Windows.Forms
Imports HaloMap
Imports MemoryStream
Imports System.ComponentModel
Imports System.Xml

Public Class bitmaskGUI
    Public MemoryAddress As Integer
    Dim MStream As MemStream
    Dim Btype As Integer

    Public node As Xml.XmlNode

    Public Sub New(ByRef MS As MemStream, ByRef Xnode As XmlNode, ByVal tint As Integer)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Btype = tint
        MStream = MS
        node = Xnode
        GBName.Text = Xnode.Attributes.GetNamedItem("name").Value


        Dim tmpnode As Xml.XmlNode
        For num As Integer = 0 To Xnode.ChildNodes.Count - 1
            tmpnode = Xnode.ChildNodes(num)

            Bits.Items.Add(tmpnode.Attributes.GetNamedItem("name").Value, False)

            ' Only the first 15 items grow the control, by 15 pixels each, so its height stops
            ' growing past that count.
            If num < 15 Then
                Me.Height = Me.Height + 15
            End If
        Next

        enable(False)
    End Sub

    Public Sub LoadControl(ByVal Add As Integer)

        MemoryAddress = Add
        MStream.Position = MemoryAddress
        Dim Content As Integer

        ' A width other than 8, 16 or 32 leaves Content at 0, so every item shows unchecked.
        Select Case Btype
            Case 8
                Content = MStream.ReadInt8
            Case 16
                Content = MStream.ReadInt16
            Case 32
                Content = MStream.ReadInt32
        End Select

        Dim tmpnode As Xml.XmlNode
        ' Showing what memory holds is no edit, so the write on check is held off meanwhile.
        RemoveHandler Bits.ItemCheck, AddressOf Bits_ItemCheck
        For num As Integer = 0 To node.ChildNodes.Count - 1
            tmpnode = node.ChildNodes(num)
            ' The bit index counts down from 31: a value of 31 maps to bit 0 and 30 to bit 1. For
            ' example, Content 5 checks value 31 (5 And 1 = 1) and leaves value 30 unchecked (5
            ' And 2 = 0).
            Bits.SetItemChecked(num, CheckBit(31 - tmpnode.Attributes.GetNamedItem("value").Value, Content))
        Next
        AddHandler Bits.ItemCheck, AddressOf Bits_ItemCheck
        enable(True)
    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        GBName.Enabled = bool
    End Sub

    Private Function CheckBit(ByVal BitNum As Integer, ByVal CheckNum As Integer) As Boolean
        Return CheckNum And 2 ^ BitNum
    End Function

    Public Function ToggleBit(ByVal MyByte, ByVal MyBit) As Integer
        Return MyByte Xor (2 ^ MyBit)
    End Function

    Private Sub Bits_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles Bits.ItemCheck
        MStream.Position = MemoryAddress
        Dim tmpint As Integer
        Select Case Btype
            Case 8
                tmpint = MStream.ReadInt8
            Case 16
                tmpint = MStream.ReadInt16
            Case 32
                tmpint = MStream.ReadInt32
        End Select
        ' Flipping, rather than setting from e.NewValue, keeps the other bits as read, but it
        ' depends on memory matching the list before the click. For example, 5 with value 30 gives
        ' 5 Xor 2 = 7.
        tmpint = ToggleBit(tmpint, 31 - node.ChildNodes(e.Index).Attributes.GetNamedItem("value").Value)

        MStream.Position = MemoryAddress
        Select Case Btype
            Case 8
                MStream.WriteInt8(tmpint)
            Case 16
                MStream.WriteInt16(tmpint)
            Case 32
                MStream.WriteInt32(tmpint)
        End Select

    End Sub

End Class
