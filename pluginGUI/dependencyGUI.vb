' Shows and edits a 16-byte tag reference in map memory: a four-character class passed through
' map.reverse, a name offset, a zero field and an ident. The constructor must run before
' LoadControl. LoadControl reads the reference and selects the matching class and, where possible,
' the path. Choosing a class refills the path list. Choosing a path writes a complete reference
' for that tag back at the same address. The open button shows the chosen tag in a TagWindow,
' tracking windows by "class;name" keys in a dictionary stored in the MDI parent's Tag.
Imports System.Xml

Public Class dependencyGUI
    Public MemoryAddress As Integer
    Private MStream As MemoryStream.MemStream
    Private map As HaloMap.MemoryMap
    Public node As XmlNode
    Public Sub New(ByRef MS As MemoryStream.MemStream, ByRef Xnode As XmlNode, ByRef tmap As HaloMap.MemoryMap)
        MStream = MS
        map = tmap
        node = Xnode
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        LBname.Text = node.Attributes.GetNamedItem("name").Value
        ' Add any initialization after the InitializeComponent() call.
        enable(False)
    End Sub


    Public Sub LoadControl(ByVal Add As Integer)
        Dim fclass As String

        MemoryAddress = Add
        MStream.Position = MemoryAddress
        ' The four raw class characters go through map.reverse before they are compared with class
        ' names in TagsByClass.
        fclass = map.reverse(MStream.ReadString(4))
        Dim fNameOffset As Integer
        Dim fname As String
        Dim fZero As Integer
        Dim fIdent As Integer

        fNameOffset = MStream.ReadInt32
        fZero = MStream.ReadInt32
        fIdent = MStream.ReadInt32

        ' The name offset is used directly as an absolute stream position.
        MStream.Position = fNameOffset
        fname = MStream.Read0String
        ' There are three cases: a known ident selects both class and path, a known class alone
        ' selects only the class, and otherwise no class is selected.
        If map.TagsByIdent.ContainsKey(fIdent) = True Then
            Dim tTag As HaloMap.Halo1Tag
            tTag = map.TagCache(map.TagsByIdent(fIdent))
            Dim temp As Dictionary(Of String, Integer)
            temp = New Dictionary(Of String, Integer)

            For x As Integer = 0 To map.TagClassess.Length - 1
                CBclass.Items.Add(map.TagClassess(x))
                temp.Add(map.TagClassess(x), x)
            Next
            ' temp maps each class name to its list index so the selection can be set by name.
            ' Setting it raises CBclass_SelectedIndexChanged.
            CBclass.SelectedIndex = temp(tTag.Class1)
            temp.Clear()
            Dim temparray As String()
            temparray = map.TagsByClass(tTag.Class1)
            ' Selecting the class has already listed its tags in CBpath.
            For x As Integer = 0 To temparray.Length - 1
                temp.Add(temparray(x), x)
            Next
            ' Setting the path raises CBpath_SelectedIndexChanged, which rewrites the reference
            ' from the tag cache at MemoryAddress.
            CBpath.SelectedIndex = temp(tTag.Name)

            enable(False)
        ElseIf map.TagsByClass.ContainsKey(fclass) Then
            Dim temp2 As Dictionary(Of String, Integer)
            temp2 = New Dictionary(Of String, Integer)

            For x As Integer = 0 To map.TagClassess.Length - 1
                CBclass.Items.Add(map.TagClassess(x))
                temp2.Add(map.TagClassess(x), x)
            Next
            CBclass.SelectedIndex = temp2(fclass)
            temp2.Clear()
        Else
            For x As Integer = 0 To map.TagClassess.Length - 1
                CBclass.Items.Add(map.TagClassess(x))

            Next
            CBclass.SelectedIndex = -1
        End If
        ' Every branch reaches this call, so the controls end up enabled even after the first
        ' branch's enable(False).
        enable()
    End Sub

    Public Sub enable(Optional ByVal bool As Boolean = True)
        LBname.Enabled = bool
        CBclass.Enabled = bool
        CBpath.Enabled = bool
        BtnOpen.Enabled = bool
    End Sub

    Private Sub CBclass_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBclass.SelectedIndexChanged
        Dim temparray() As String
        temparray = map.TagsByClass(CBclass.Text)
        CBpath.Items.Clear()

        For x As Integer = 0 To temparray.Length - 1
            CBpath.Items.Add(temparray(x))
        Next
        CBpath.SelectedIndex = -1

    End Sub

    Private Sub BtnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpen.Click
        Dim openForms As Dictionary(Of String, Form)
        ' The control must sit on a form whose MdiParent's Tag holds the shared dictionary of open
        ' tag windows.
        openForms = CType(Me.ParentForm.MdiParent.Tag, Dictionary(Of String, Form))
        ' A new window opens only if the tag exists, plugins/<class>.ent exists relative to the
        ' working directory, and no window is open for the key. Otherwise an open one is brought
        ' to the front.
        If map.TagsByName.ContainsKey(CBclass.Text + ";" + CBpath.Text) And FileIO.FileSystem.FileExists("plugins/" + CBclass.Text + ".ent") And openForms.ContainsKey(CBclass.Text + ";" + CBpath.Text) = False Then
            Dim ttag As HaloMap.Halo1Tag
            ttag = map.TagCache(map.TagsByName(CBclass.Text + ";" + CBpath.Text))
            Dim tmpfrm As New TagWindow(MStream, ttag, map)
            tmpfrm.MdiParent = Me.ParentForm.MdiParent
            tmpfrm.Text = ttag.Name + "." + ttag.Class1
            tmpfrm.CreateControl()
            tmpfrm.Show()
            ' The key is built as class;name, the same form as the CBclass;CBpath keys checked
            ' above.
            openForms.Add(ttag.Class1 + ";" + ttag.Name, tmpfrm)
        ElseIf openForms.ContainsKey(CBclass.Text + ";" + CBpath.Text) Then
            openForms(CBclass.Text + ";" + CBpath.Text).Activate()
        End If

    End Sub

    Private Sub CBpath_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBpath.SelectedIndexChanged
        Dim fTag As HaloMap.Halo1Tag
        ' The chosen class and path are joined as "class;path" to look up the tag. The write below
        ' uses the same 16-byte layout LoadControl reads.
        fTag = map.TagCache(map.TagsByName(CBclass.Text + ";" + CBpath.Text))
        MStream.Position = MemoryAddress
        MStream.WriteString(map.reverse(fTag.Class1))
        MStream.WriteInt32(fTag.NameOffset)
        ' The third field is always written as zero.
        MStream.WriteInt32(0)
        MStream.WriteInt32(fTag.Ident)
    End Sub
End Class
