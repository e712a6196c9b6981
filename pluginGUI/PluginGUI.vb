' Builds an editor panel from an XML plugin description, with one control per recognised field
' element, each bound to the shared memory stream at the field's offset. Field offsets are read as
' hex or decimal text and added to BaseOffset, so every control addresses the stream relative to
' the same base. Controls are parented to BackControl and stacked downward in document order by a
' running location whose Y grows by each control's height. "struct" elements are handled
' differently: the stream is positioned first, and a Reflexive read from it is passed to a
' ReflexiveGUI along with the map and the panel.
Imports System.Xml
Imports System.Drawing
Imports System.Windows.Forms
Imports HaloMap
Public Class PluginGUI
    Public Sub LoadPlugin(ByVal xdoc As XmlDocument, ByRef BackControl As Panel, ByRef MS As MemoryStream.MemStream, ByVal BaseOffset As Integer, ByRef map As MemoryMap)
        ' The document's first child node supplies the field elements; with no children the count
        ' is -1 and the loop body never runs.
        Dim fieldcount As Integer = xdoc.ChildNodes(0).ChildNodes.Count - 1
        Dim field As XmlNode
        ' Starts at (0,0); only X stays fixed, so controls form a single column from the panel's
        ' top-left corner.
        Dim tagLoc As New Point
        For i = 0 To fieldcount
            field = xdoc.ChildNodes(0).ChildNodes.Item(i)
            ' Element names with no matching Case fall through silently and leave tagLoc
            ' unchanged, so unknown fields take no space.
            Select Case field.Name
                Case "bitmask8"
                    ' The width argument (8, 16 or 32) matches the element name's suffix; the same
                    ' pattern passes 16 or 32 to enumGUI.
                    Dim fieldBitmask8 As New bitmaskGUI(MS, field, 8)
                    fieldBitmask8.Parent = BackControl
                    fieldBitmask8.CreateControl()
                    ' The offset text "0x1C" becomes "&h1C", which Val reads as the hex literal
                    ' 28, so with BaseOffset 100 the control loads from 128; plain decimal text
                    ' passes through unchanged, text Val cannot parse yields 0, and a missing
                    ' offset attribute makes GetNamedItem return Nothing and throws on .Value.
                    fieldBitmask8.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldBitmask8.Location = tagLoc
                    ' The next control is placed directly below this one, using its height after
                    ' loading.
                    tagLoc.Y += fieldBitmask8.Size.Height
                Case "bitmask16"
                    Dim fieldBitmask16 As New bitmaskGUI(MS, field, 16)
                    fieldBitmask16.Parent = BackControl
                    fieldBitmask16.CreateControl()
                    fieldBitmask16.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldBitmask16.Location = tagLoc
                    tagLoc.Y += fieldBitmask16.Size.Height
                Case "bitmask32"
                    Dim fieldBitmask32 As New bitmaskGUI(MS, field, 32)
                    fieldBitmask32.Parent = BackControl
                    fieldBitmask32.CreateControl()
                    fieldBitmask32.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldBitmask32.Location = tagLoc
                    tagLoc.Y += fieldBitmask32.Size.Height
                Case "char"
                    Dim fieldchar As New CharGUI(MS, field)
                    fieldchar.Parent = BackControl
                    fieldchar.CreateControl()
                    fieldchar.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldchar.Location = tagLoc
                    tagLoc.Y += fieldchar.Size.Height
                Case "dependency"
                    Dim fieldDependency As New dependencyGUI(MS, field, map)
                    fieldDependency.Parent = BackControl
                    fieldDependency.CreateControl()
                    fieldDependency.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldDependency.Location = tagLoc
                    tagLoc.Y += fieldDependency.Size.Height
                Case "enum16"
                    Dim fieldEnum16 As New enumGUI(MS, field, 16)
                    fieldEnum16.Parent = BackControl
                    fieldEnum16.CreateControl()
                    fieldEnum16.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldEnum16.Location = tagLoc
                    tagLoc.Y += fieldEnum16.Size.Height
                Case "enum32"
                    Dim fieldEnum32 As New enumGUI(MS, field, 32)
                    fieldEnum32.Parent = BackControl
                    ' From this case on, LoadControl runs before CreateControl, the reverse of the
                    ' cases above.
                    fieldEnum32.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldEnum32.CreateControl()
                    fieldEnum32.Location = tagLoc
                    tagLoc.Y += fieldEnum32.Size.Height
                Case "float"
                    Dim fieldfloat As New floatGUI(MS, field)
                    fieldfloat.Parent = BackControl
                    fieldfloat.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldfloat.CreateControl()
                    fieldfloat.Location = tagLoc
                    tagLoc.Y += fieldfloat.Size.Height
                Case "long"
                    Dim fieldlong As New longGUI(MS, field)
                    fieldlong.Parent = BackControl
                    fieldlong.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldlong.CreateControl()
                    fieldlong.Location = tagLoc
                    tagLoc.Y += fieldlong.Size.Height
                Case "short"
                    Dim fieldshort As New shortGUI(MS, field)
                    fieldshort.Parent = BackControl
                    fieldshort.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldshort.CreateControl()
                    fieldshort.Location = tagLoc
                    tagLoc.Y += fieldshort.Size.Height
                Case "string32"
                    Dim fieldstring32 As New string32GUI(MS, field)
                    fieldstring32.Parent = BackControl
                    fieldstring32.LoadControl(CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h"))))
                    fieldstring32.CreateControl()
                    fieldstring32.Location = tagLoc
                    tagLoc.Y += fieldstring32.Size.Height
                Case "struct"
                    ' The stream must be positioned at the field's offset before the Reflexive is
                    ' constructed from MS, since its constructor receives no offset.
                    MS.Position = CInt(BaseOffset + Val(field.Attributes.GetNamedItem("offset").Value.Replace("0x", "&h")))
                    Dim reflexiveData As New HaloMap.Reflexive(MS)
                    ' Unlike the other fields, this control also receives BackControl and the map,
                    ' and is not given an offset through LoadControl.
                    Dim fieldstruct As New ReflexiveGUI(field, reflexiveData, map, MS, BackControl)
                    fieldstruct.Parent = BackControl
                    fieldstruct.CreateControl()
                    fieldstruct.Location = tagLoc
                    ' The Y advance uses the height before the width change and enable call below,
                    ' so any later height change is not reflected in the spacing.
                    tagLoc.Y += fieldstruct.Size.Height
                    ' Stretches the control to 20 pixels narrower than the panel.
                    fieldstruct.Width = BackControl.Width - 20
                    fieldstruct.enable(True)
            End Select
        Next
    End Sub
End Class
