''' <summary>
''' The program's jobs, through MainWindow as it opens tag windows, against a game image laid out as
''' the shipped plugins say.
''' </summary>
Public Class ProgramTests
    Implements IDisposable
    Private ReadOnly Game As New Game
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own image and main window,
    ''' released in Dispose.
    ''' </summary>
    Private ReadOnly Main As New MemoryMapEditor.MainWindow
    Private Const Pistol As Integer = &H200
    Private Const PistolTag As String = "weapons\pistol\pistol"
    ''' <summary>
    ''' Kept for the dependency test, which expects this value in the dependency's second four
    ''' bytes.
    ''' </summary>
    Private RifleBulletName As Integer

    Public Sub New()
        ' Relative paths then resolve against the application's base directory.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        ' The tag tree lists classes and names in the order they are added here: weap, proj, snd!.
        Game.AddTag("weap", PistolTag, &HE1740000, Pistol)
        Game.AddTag("weap", "weapons\rifle\rifle", &HE1750001, &H300)
        Dim bulletName As Integer = Game.AddTag("proj", "weapons\pistol\bullet", &HE1760002, &H400)
        RifleBulletName = Game.AddTag("proj", "weapons\rifle\bullet", &HE1770003, &H480)
        Dim impactName As Integer = Game.AddTag("snd!", "sound\impact", &HE1780004, &H500)
        ' The pistol holds a 32-byte name, float 4.5 at &H20, 12 at &H24, and shorts 8 and 2 at
        ' &H28 and &H2A. An enum16 of 1 follows at &H2C and flags 5 at &H2E, then enum 2 and flags
        ' 4 and 3 at &H30, &H34 and &H38.
        Game.PutText(Pistol, "pistol")
        Game.PutFloat(Pistol + &H20, 4.5)
        Game.PutInt32(Pistol + &H24, 12)
        Game.Put(Pistol + &H28, 8, 0, 2, 0, 1, 0, 5)
        Game.PutInt32(Pistol + &H30, 2)
        Game.PutInt32(Pistol + &H34, 4)
        Game.PutInt32(Pistol + &H38, 3)
        ' A 16-byte dependency at &H3C names the pistol bullet by its ident.
        Game.PutDependency(Pistol + &H3C, "proj", bulletName, &HE1760002)
        ' This sets two struct entries, read through the pointer at &H50. That pointer holds
        ' Game.Index + &H600, an address rather than an image offset.
        Game.PutInt32(Pistol + &H4C, 2)
        Game.PutInt32(Pistol + &H50, Game.Index + &H600)
        ' Entries are 16 bytes apart: entry 0 is at &H600 and entry 1 at &H610, whose flag byte at
        ' &H61A is 2.
        Game.Put(&H600, 120, 0, 12, 0)
        Game.Put(&H60A, 1)
        Game.Put(&H610, 60, 0, 8, 0, 0, 0, 0, &H40, 1, 0, 2, 0)
        ' &HB2D05E00 is 3000000000 read unsigned, which is how the row shows it.
        Game.PutInt32(&H61C, &HB2D05E00)
        Game.PutDependency(&H480 + &H2C, "snd!", impactName, &HE1780004)
        ' The rifle's projectile names an ident that no tag has.
        Game.PutDependency(&H33C, "proj", bulletName, &H12345678)
        Game.Start()
        Main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Main.Dispose()
        Game.Dispose()
    End Sub

    Private ReadOnly Property Windows As Dictionary(Of String, Form)
        Get
            ' Open tag windows are keyed as class;name, as OpenRows looks them up.
            Return Main.Tag
        End Get
    End Property

    ''' <summary>
    ''' Opens a tag as a double-click does, and returns its window's rows.
    ''' </summary>
    Private Function OpenRows(ByVal tClass As String, ByVal tName As String) As Control.ControlCollection
        Main.OpenTag(tClass, tName)
        ' A window's field rows sit inside its TagBackground control, in layout order.
        Return Game.Find(Windows(tClass & ";" & tName), "TagBackground").Controls
    End Function

    Private Shared Function Texts(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray
    End Function

    ''' <summary>
    ''' The checked flags of a bitmask row, whose list must be tall enough to show every flag.
    ''' </summary>
    Private Shared Function Checked(ByVal row As Control) As Integer()
        Dim bits As CheckedListBox = Game.Find(row, "Bits")
        ' A list shorter than its items would hide flags behind scrolling.
        Assert.True(bits.Height >= bits.Items.Count * bits.ItemHeight)
        Return bits.CheckedIndices.Cast(Of Integer).ToArray
    End Function

    <Fact>
    Public Sub ListsTheTagsByClass()
        Dim tree As TreeView = Game.Find(Main, "TagTree")
        Assert.Equal({"weap", "proj", "snd!"}, Texts(tree.Nodes))
        Assert.Equal({PistolTag, "weapons\rifle\rifle"}, Texts(tree.Nodes(0).Nodes))
        Assert.Equal({"sound\impact"}, Texts(tree.Nodes(2).Nodes))
    End Sub

    <Fact>
    Public Sub ShowsEveryRowFromMemory()
        Dim rows = OpenRows("weap", PistolTag)
        ' The 32-byte name field pads the text with zero characters.
        Assert.Equal("pistol", Game.Find(rows(0), "TextBox1").Text.TrimEnd(ChrW(0)))
        ' White marks a box whose text matches memory; a box shows red from typing until Enter.
        For Each box In {Game.Find(rows(0), "TextBox1"), Game.Find(rows(1), "tb1"), Game.Find(rows(2), "tb1"), Game.Find(rows(3), "tb1"), Game.Find(rows(4), "tb1")}
            Assert.Equal(Color.White, box.BackColor)
        Next
        Assert.Equal({4.5, 12, 8, 2}, {Val(Game.Find(rows(1), "tb1").Text), Val(Game.Find(rows(2), "tb1").Text), Val(Game.Find(rows(3), "tb1").Text), Val(Game.Find(rows(4), "tb1").Text)})
        Assert.Equal("burst", Game.Find(rows(5), "ComboBox1").Text)
        ' Flags 5 are bits 0 and 2. Rows 8 and 9 hold 4 and 3, that is bit 2, and bits 0 and 1.
        Assert.Equal({0, 2}, Checked(rows(6)))
        Assert.Equal("launcher", Game.Find(rows(7), "ComboBox1").Text)
        Assert.Equal({2}, Checked(rows(8)))
        Assert.Equal({0, 1}, Checked(rows(9)))
        Assert.Equal({"proj", "weapons\pistol\bullet"}, {Game.Find(rows(10), "CBclass").Text, Game.Find(rows(10), "CBpath").Text})
        ' The entry chooser has one item per entry, taken from the count 2 at &H4C.
        Assert.Equal(2, CType(Game.Find(rows(11), "GBname").Controls("ComboBox1"), ComboBox).Items.Count)
    End Sub

    <Fact>
    Public Sub OpensOneWindowPerTagAndAgainOnceClosed()
        Main.OpenTag("weap", PistolTag)
        Dim first As Form = Windows("weap;" & PistolTag)
        Main.OpenTag("weap", "weapons\rifle\rifle")
        ' Opening an open tag again activates its window instead of making another.
        Main.OpenTag("weap", PistolTag)
        Assert.Equal(2, Main.MdiChildren.Length)
        Assert.Same(first, Main.ActiveMdiChild)
        Assert.Equal(PistolTag & ".weap", first.Text)
        first.Close()
        ' Closing a window drops its key, so the next open makes a new window.
        Assert.False(Windows.ContainsKey("weap;" & PistolTag))
        Main.OpenTag("weap", PistolTag)
        Assert.NotSame(first, Windows("weap;" & PistolTag))
        Main.OpenTag("snd!", "sound\impact")
        Assert.Equal(2, Windows.Count)
    End Sub

    ''' <summary>
    ''' Types into a row's box, which shows red until Enter writes the value to memory.
    ''' </summary>
    Private Sub EnterWrites(ByVal row As Control, ByVal box As String, ByVal text As String, ByVal offset As Integer, ByVal expected() As Byte)
        Dim tb As Control = Game.Find(row, box)
        tb.Text = text
        Assert.Equal(Color.Red, tb.BackColor)
        Game.PressEnter(tb)
        Assert.Equal(Color.White, tb.BackColor)
        Assert.Equal(expected, Game.Memory(offset, expected.Length))
    End Sub

    <Fact>
    Public Sub TextRowsWriteOnEnterAndShowRedUntilThen()
        Dim rows = OpenRows("weap", PistolTag)
        ' A longer text keeps to its 32 bytes; a shorter one leaves zeros, not the older text's tail.
        EnterWrites(rows(0), "TextBox1", New String("x"c, 40), Pistol + 31, {&H78, 0, 0, &H90, &H40})
        EnterWrites(rows(0), "TextBox1", "gun", Pistol, {&H67, &H75, &H6E, 0, 0, 0, 0})
        ' Together with the bytes after "gun", this covers all 32, and every one is zero.
        Assert.Equal(New Byte(28) {}, Game.Memory(Pistol + 3, 29))
        EnterWrites(rows(1), "tb1", "7.25", Pistol + &H20, BitConverter.GetBytes(7.25F))
        ' 3000000000 goes in as 00 5E D0 B2, and the short at &H28 after it still holds 8.
        EnterWrites(rows(2), "tb1", "3000000000", Pistol + &H24, {0, &H5E, &HD0, &HB2, 8})
        ' Each short writes two bytes and leaves its neighbour alone: the 2 at &H2A here, and the
        ' enum's 1 at &H2C next.
        EnterWrites(rows(3), "tb1", "9", Pistol + &H28, {9, 0, 2})
        EnterWrites(rows(4), "tb1", "3", Pistol + &H2A, {3, 0, 1})
        ' A number that the field can't hold writes nothing, and the box stays red.
        For Each row In {rows(3), rows(4)}
            ' 70000 is above 65535, so no 16-bit field can hold it.
            Game.Enter(row, "tb1", "70000")
            Assert.Equal(Color.Red, Game.Find(row, "tb1").BackColor)
        Next
        Assert.Equal({9, 0, 3}, Game.Memory(Pistol + &H28, 3))
    End Sub

    <Fact>
    Public Sub EnumsWriteTheChosenIndex()
        Dim rows = OpenRows("weap", PistolTag)
        CType(Game.Find(rows(5), "ComboBox1"), ComboBox).SelectedIndex = 2
        CType(Game.Find(rows(7), "ComboBox1"), ComboBox).SelectedIndex = 1
        ' The enum16 at &H2C takes index 2 in two bytes, and the flags at &H2E keep 5.
        Assert.Equal({2, 0, 5}, Game.Memory(Pistol + &H2C, 3))
        Assert.Equal(1, Game.MemoryInt32(Pistol + &H30))
    End Sub

    ''' <summary>
    ''' Picks a flag and checks or unchecks it, as a click does.
    ''' </summary>
    Private Shared Sub Flag(ByVal row As Control, ByVal index As Integer, ByVal check As Boolean)
        Dim bits As CheckedListBox = Game.Find(row, "Bits")
        bits.SelectedIndex = index
        bits.SetItemChecked(index, check)
    End Sub

    <Fact>
    Public Sub BitmasksFlipTheFlagsBit()
        Dim rows = OpenRows("weap", PistolTag)
        Flag(rows(6), 1, True)
        Flag(rows(6), 0, False)
        Flag(rows(8), 3, True)
        Flag(rows(9), 0, False)
        ' Flags 5, plus bit 1 and less bit 0, give 6. The 4 with bit 3 gives 12, and 3 without bit
        ' 0 gives 2.
        Assert.Equal({6, 0}, Game.Memory(Pistol + &H2E, 2))
        Assert.Equal({12, 0, 0, 0}, Game.Memory(Pistol + &H34, 4))
        Assert.Equal(2, Game.MemoryInt32(Pistol + &H38))
    End Sub

    <Fact>
    Public Sub DependencyWritesTheChosenTagAndOpensIt()
        Dim dependency As Control = OpenRows("weap", PistolTag)(10)
        Dim paths As ComboBox = Game.Find(dependency, "CBpath")
        ' Every proj tag is offered, in the order they were added.
        Assert.Equal({"weapons\pistol\bullet", "weapons\rifle\bullet"}, paths.Items.Cast(Of String))
        paths.SelectedItem = "weapons\rifle\bullet"
        ' The class is stored as its four characters reversed. It is followed by the name value
        ' AddTag returned, four zero bytes and the ident.
        Dim expected As New List(Of Byte)(System.Text.Encoding.ASCII.GetBytes("jorp"))
        expected.AddRange(BitConverter.GetBytes(RifleBulletName))
        expected.AddRange(BitConverter.GetBytes(0))
        expected.AddRange(BitConverter.GetBytes(&HE1770003))
        Assert.Equal(expected.ToArray, Game.Memory(Pistol + &H3C, 16))
        CType(Game.Find(dependency, "BtnOpen"), Button).PerformClick()
        ' The Open button opens the newly chosen tag, not the one first loaded.
        Assert.True(Windows.ContainsKey("proj;weapons\rifle\bullet"))
    End Sub

    <Fact>
    Public Sub DependencyWithAnUnknownIdentFallsBackToItsClass()
        Dim dependency As Control = OpenRows("weap", "weapons\rifle\rifle")(10)
        Assert.Equal("proj", Game.Find(dependency, "CBclass").Text)
        ' The ident &H12345678 matches no tag, so no path is chosen even though the name field
        ' holds the pistol bullet's value. The class still shows.
        Assert.Equal(-1, CType(Game.Find(dependency, "CBpath"), ComboBox).SelectedIndex)
        ' Showing the row leaves the unknown ident in memory.
        Assert.Equal(&H12345678, Game.MemoryInt32(&H33C + 12))
    End Sub

    <Fact>
    Public Sub StructEntryLoadsAndWritesAtItsAddress()
        Dim struct As Control = OpenRows("weap", PistolTag)(11)
        ' Choosing entry 1 reloads the fields from &H610.
        CType(Game.Find(struct, "GBname").Controls("ComboBox1"), ComboBox).SelectedIndex = 1
        Dim fields = Game.Find(struct, "BackPanel").Controls
        Assert.Equal({60, 8, 2, 3000000000.0}, {Val(Game.Find(fields(0), "tb1").Text), Val(Game.Find(fields(1), "tb1").Text), Val(Game.Find(fields(2), "tb1").Text), Val(Game.Find(fields(5), "tb1").Text)})
        Assert.Equal("drum", Game.Find(fields(3), "ComboBox1").Text)
        Game.Enter(fields(1), "tb1", "5")
        ' The same field of entry 0, at &H602, keeps 12; only entry 1 gets 5.
        Assert.Equal({12, 0}, Game.Memory(&H602, 2))
        Assert.Equal({5, 0}, Game.Memory(&H612, 2))
    End Sub

    <Fact>
    Public Sub StructBitmaskFlipsTheBitAtItsOffsetAndChoosingWritesNothing()
        Dim struct As Control = OpenRows("weap", PistolTag)(11)
        Dim entries As ComboBox = Game.Find(struct, "GBname").Controls("ComboBox1")
        entries.SelectedIndex = 1
        Dim flags As Control = Game.Find(struct, "BackPanel").Controls(4)
        ' Entry 1's flag byte at &H61A holds 2, which is bit 1.
        Assert.Equal({1}, Checked(flags))
        Flag(flags, 0, True)
        ' Only &H61A changes, from 2 to 3.
        Assert.Equal({60, 0, 8, 0, 0, 0, 0, &H40, 1, 0, 3, 0}, Game.Memory(&H610, 12))
        Dim before() As Byte = Game.Memory(&H600, 32)
        entries.SelectedIndex = 0
        Assert.Equal({0}, Checked(flags))
        ' Going back to entry 0 shows its flag byte of 1 and writes nothing across both entries.
        Assert.Equal(before, Game.Memory(&H600, 32))
    End Sub
End Class
