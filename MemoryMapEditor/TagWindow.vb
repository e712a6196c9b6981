''' <summary>
''' Loads the plugin file named by the tag's first class and has PluginGUI fill TagBackground with
''' fields read from the stream at the tag's offset.
''' </summary>
Public Class TagWindow

    Public Sub New(ByRef ms As MemoryStream.MemStream, ByRef tTag As HaloMap.Halo1Tag, ByRef map As HaloMap.MemoryMap)
        ' Constructor

        Dim tagPlugin As pluginGUI.PluginGUI
        InitializeComponent()

        ' Load XML Plugin
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.Load("plugins/" & tTag.Class1 & ".ent")
        tagPlugin = New pluginGUI.PluginGUI
        ' Populate the GUI
        ms.Position = tTag.TagOffset
        tagPlugin.LoadPlugin(xmlDoc, TagBackground, ms, tTag.TagOffset, map)
    End Sub

End Class
