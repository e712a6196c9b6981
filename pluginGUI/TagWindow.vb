''' <summary>
''' Shows one tag in a window: the XML plugin named after the tag's class drives PluginGUI, which
''' builds editing controls on the background from the stream at the tag's offset.
''' </summary>
Public Class TagWindow
    Dim HaloTag As HaloMap.Halo1Tag
    Public Sub New(ByRef ms As MemoryStream.MemStream, ByRef tTag As HaloMap.Halo1Tag, ByRef map As HaloMap.MemoryMap)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        Dim plugin As New Xml.XmlDocument
        plugin.Load("plugins/" + tTag.Class1 + ".ent")
        ms.Position = tTag.TagOffset

        Dim GUI As PluginGUI = New PluginGUI()
        GUI.LoadPlugin(plugin, Me.TagBackground, ms, tTag.TagOffset, map)
        HaloTag = tTag
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub TagWindow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim hash As Dictionary(Of String, Form) = MdiParent.Tag
        ' Remove only takes effect if the parent stored this window under the same class;name key.
        hash.Remove(HaloTag.Class1 + ";" + HaloTag.Name)

    End Sub
End Class
