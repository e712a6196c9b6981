''' <summary>
''' The program's window: lists the running game's tags by class and holds one tag window per open
''' tag. Its Tag is the Dictionary of those windows, keyed "class;name".
''' </summary>
Public Class MainWindow
    Public MStream As MemoryStream.MemStream
    Public Map As HaloMap.MemoryMap

    Private Sub MainWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = New Dictionary(Of String, Form)
        Dim games() As Process = Process.GetProcessesByName("haloce")
        If games.Length = 0 Then
            MsgBox("Halo is not running.", MsgBoxStyle.Critical, Me.Text)
            Me.Close()
            Return
        End If
        MStream = New MemoryStream.MemStream(games(0))
        Map = New HaloMap.MemoryMap(0, MStream)
        For Each tClass As String In Map.TagClassess
            Dim classNode As TreeNode = TagTree.Nodes.Add(tClass)
            For Each tName As String In Map.TagsByClass(tClass)
                classNode.Nodes.Add(tName)
            Next
        Next
    End Sub

    Private Sub TagTree_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TagTree.NodeMouseDoubleClick
        If e.Node.Parent IsNot Nothing Then OpenTag(e.Node.Parent.Text, e.Node.Text)
    End Sub

    ''' <summary>
    ''' Opens a window for the tag when plugins/&lt;class&gt;.ent exists and none is open for it;
    ''' an open one is brought to the front instead.
    ''' </summary>
    Public Sub OpenTag(ByVal tClass As String, ByVal tName As String)
        Dim openForms As Dictionary(Of String, Form) = Me.Tag
        Dim key As String = tClass + ";" + tName
        If openForms.ContainsKey(key) Then
            openForms(key).Activate()
        ElseIf IO.File.Exists("plugins/" + tClass + ".ent") Then
            Dim ttag As HaloMap.Halo1Tag = Map.TagCache(Map.TagsByName(key))
            Dim tmpfrm As New pluginGUI.TagWindow(MStream, ttag, Map)
            tmpfrm.MdiParent = Me
            tmpfrm.Text = ttag.Name + "." + ttag.Class1
            tmpfrm.Show()
            openForms.Add(key, tmpfrm)
        End If
    End Sub
End Class
