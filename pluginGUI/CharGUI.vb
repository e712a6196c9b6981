Imports System.Windows.Forms
Imports HaloMap
Imports MemoryStream
Imports System.ComponentModel
Imports System.Xml

''' <summary>
''' Shows one byte as a number and writes it back when Enter is pressed.
''' </summary>
Public Class CharGUI
    Public MemoryAddress As Integer
    Dim MStream As MemStream
    ''' <summary>
    ''' Last value read or written; the box turns red while its text differs from it.
    ''' </summary>
    Dim LastSave As Integer

    Public node As Xml.XmlNode
    Public Sub New(ByRef MS As MemStream, ByRef Xnode As XmlNode)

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
        LastSave = MStream.ReadInt8
        ' LastSave is set first so the TextChanged this causes finds no change.
        tb1.Text = Str(LastSave)
        enable(True)
    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        tb1.Enabled = bool
    End Sub

    Private Sub tb1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tb1.KeyDown
        'Check if enter is hit

        If (e.KeyCode = Windows.Forms.Keys.Enter) AndAlso Val(tb1.Text) >= 0 AndAlso Val(tb1.Text) <= Byte.MaxValue Then
            MStream.Position = MemoryAddress + 0
            ' Val gives 0 for text that is not a number.
            MStream.WriteInt8(Val(tb1.Text))

            ' Updated so the next TextChanged compares against what was just written.
            LastSave = Val(tb1.Text)
            tb1.BackColor = Color.White
        End If

    End Sub

    Private Sub tb1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb1.TextChanged
        'Check to see if weve saved our text yet, if not color it red
        If LastSave <> Val(tb1.Text) Then
            tb1.BackColor = Color.Red
        Else
            tb1.BackColor = Color.White
        End If
    End Sub
End Class
