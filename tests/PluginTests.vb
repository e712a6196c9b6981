''' <summary>
''' The plugin library: Plug's layout, and the angle and colour controls of both libraries.
''' </summary>
Public Class PluginTests

    ''' <summary>
    ''' Offsets leave room for each field's size: the 32-byte string t runs from 20 to 52, where b16
    ''' starts. The tests expect flags to follow option order rather than the value attributes, so
    ''' the first option tracks bit 0 and the second bit 1.
    ''' </summary>
    Private Const Layout As String = "<plugin>" &
        "<bitmask8 name='b8' offset='0'><option name='a' value='31'/><option name='b' value='30'/></bitmask8>" &
        "<enum16 name='e16' offset='2'><option name='x'/><option name='y'/><option name='z'/></enum16>" &
        "<enum32 name='e32' offset='4'><option name='x'/><option name='y'/><option name='z'/></enum32>" &
        "<float name='f' offset='8'/><long name='l' offset='12'/><short name='s' offset='16'/>" &
        "<char name='c' offset='18'/><string32 name='t' offset='20'/>" &
        "<bitmask16 name='b16' offset='52'><option name='a' value='31'/></bitmask16>" &
        "<bitmask32 name='b32' offset='56'><option name='a' value='31'/></bitmask32></plugin>"

    ''' <summary>
    ''' Lays Layout out with Plug over the image offset &amp;H200, which holds b8 1, e16 1, e32 2,
    ''' f 1.5, l 70000, s 300 and t "name".
    ''' </summary>
    Private Shared Function LaidOut(ByVal game As Game) As Control.ControlCollection
        ' From &H200, b8 is 1, e16 reads 1 from &H202 and e32 reads 2 from &H204.
        game.Put(&H200, 1, 0, 1, 0, 2)
        game.PutFloat(&H208, 1.5)
        game.PutInt32(&H20C, 70000)
        ' Written as four bytes, 300 fills the short s at offset 16 and leaves zeros in the char c
        ' at 18.
        game.PutInt32(&H210, 300)
        game.PutText(&H214, "name")
        Dim ms = game.Start()
        Dim xdoc As New Xml.XmlDocument
        xdoc.LoadXml(Layout)
        Dim host As New UserControl
        ' Game.Index plus an image offset is the address the stream and controls work with. The
        ' other tests likewise pass Game.Index + 12 to reach the float put at 12.
        ms.Position = Game.Index + &H200
        Call New plugin.Plug().LoadPlugin(xdoc, host, ms)
        Return host.Controls
    End Function

    <Fact>
    Public Sub PlugStacksOneRowPerFieldButChar()
        Using game As New Game
            Dim rows = LaidOut(game)
            ' Ten fields give nine rows because the char gets none, so rows 3 to 8 are f, l, s, t,
            ' b16 and b32.
            Assert.Equal(9, rows.Count)
            ' Rows stack with no gap or overlap, each top on the previous row's bottom.
            Assert.Equal(0, rows(0).Top)
            For i As Integer = 1 To rows.Count - 1
                Assert.Equal(rows(i - 1).Bottom, rows(i).Top)
            Next
            ' b8 holds 1, so only the first flag, bit 0, is checked.
            Assert.Equal({0}, CType(Game.Find(rows(0), "Bits"), CheckedListBox).CheckedIndices.Cast(Of Integer))
            Assert.Equal({"y", "z"}, {Game.Find(rows(1), "ComboBox1").Text, Game.Find(rows(2), "ComboBox1").Text})
            Assert.Equal({1.5, 70000, 300}, {Val(Game.Find(rows(3), "tb1").Text), Val(Game.Find(rows(4), "tb1").Text), Val(Game.Find(rows(5), "tb1").Text)})
            Assert.Equal({"f", "t"}, {Game.Find(rows(3), "LBname").Text, Game.Find(rows(6), "LBname").Text})
            ' StartsWith is used because the 32-byte field can show zero characters after the
            ' text.
            Assert.StartsWith("name", Game.Find(rows(6), "TextBox1").Text)
        End Using
    End Sub

    <Fact>
    Public Sub PlugRowsWriteBackAtTheirOwnAddress()
        Using game As New Game
            Dim rows = LaidOut(game)
            Dim bits As CheckedListBox = Game.Find(rows(0), "Bits")
            ' Selecting before checking does what a click does.
            bits.SelectedIndex = 1
            bits.SetItemChecked(1, True)
            CType(Game.Find(rows(1), "ComboBox1"), ComboBox).SelectedIndex = 2
            CType(Game.Find(rows(2), "ComboBox1"), ComboBox).SelectedIndex = 0
            Game.Enter(rows(3), "tb1", "2.5")
            Game.Enter(rows(4), "tb1", "-4")
            Game.Enter(rows(5), "tb1", "7")
            Game.Enter(rows(6), "TextBox1", "gun")
            ' b8's 1 with bit 1 added gives 3. e16 gets index 2 at &H202, and e32's index 0 clears
            ' all four bytes that held 2.
            Assert.Equal({3, 0, 2, 0, 0, 0, 0, 0}, game.Memory(&H200, 8))
            Assert.Equal(2.5F, game.MemoryFloat(&H208))
            Assert.Equal(-4, game.MemoryInt32(&H20C))
            ' s is 7 at &H210, the char bytes at &H212 stay zero, and "gun" leaves a zero where
            ' "name" had its fourth letter.
            Assert.Equal({7, 0, 0, 0, &H67, &H75, &H6E, 0}, game.Memory(&H210, 8))
        End Using
    End Sub

    <Fact>
    Public Sub AnglesShowDegreesAndWriteRadiansIntoTheirOwnSlot()
        Using game As New Game
            ' Slot i, at image offset 4*i, holds i degrees as radians. The five controls cover 3,
            ' 2, 1, 3 and 2 slots in turn, eleven in all.
            For i As Integer = 0 To 10
                game.PutFloat(4 * i, CSng(i * Math.PI / 180))
            Next
            Dim ms = game.Start()
            Dim angle3d As New plugin.Angle3dGUI
            angle3d.LoadControl(Game.Index, ms)
            Dim angleBounds As New plugin.AngleBoundsGUI
            angleBounds.LoadControl(Game.Index + 12, ms)
            Dim angle As New pluginGUI.AngleGUI
            angle.LoadControl(Game.Index + 20, ms)
            Dim angle3dGUI As New pluginGUI.Angle3dGUI
            angle3dGUI.LoadControl(Game.Index + 24, ms)
            Dim angleBoundsGUI As New pluginGUI.AngleBoundsGUI
            angleBoundsGUI.LoadControl(Game.Index + 36, ms)
            Dim slot = 0
            ' Box names pair with their controls in slot order, so slot counts boxes across every
            ' control.
            For Each box In {"tb1", "tb2", "tb3", "tb1", "tb2", "tb1", "tb1", "tb2", "tb3", "tb1", "tb2"}.Zip({angle3d, angle3d, angle3d, angleBounds, angleBounds, angle, angle3dGUI, angle3dGUI, angle3dGUI, angleBoundsGUI, angleBoundsGUI}, Function(name, row) Game.Find(row, name))
                Assert.Equal(slot, Math.Round(Val(box.Text), 3))
                box.Text = Str(90 + slot)
                Game.PressEnter(box)
                slot += 1
            Next
            For slot = 0 To 10
                ' At 57.2958 degrees per radian, slot 3 should hold 93/57.2958, about 1.6232.
                ' Every slot is checked after all writes, so no box spilled into a neighbour.
                Assert.Equal((90 + slot) / 57.2958, game.MemoryFloat(4 * slot), 5)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ColoursShowTheirBytesAndWriteAtTheirOwnOffset()
        Using game As New Game
            ' The controls at 0, 4 and 8 show bytes 1–3, 5–7 and 8–11, so bytes 0 and 4 are never
            ' shown.
            game.Put(0, 9, 200, 100, 50, 9, 10, 20, 30, 128, 64, 32, 16)
            Dim ms = game.Start()
            Dim colorRGB As New plugin.colorByteRGB
            colorRGB.LoadControl(Game.Index, ms)
            Dim colorRGBGUI As New pluginGUI.colorByteRGB
            colorRGBGUI.LoadControl(Game.Index + 4, ms)
            Dim color As New pluginGUI.colorByteGUI
            color.LoadControl(Game.Index + 8, ms)
            Dim rows() As Control = {colorRGB, colorRGB, colorRGB, colorRGBGUI, colorRGBGUI, colorRGBGUI, color, color, color, color}
            Dim boxes() As String = {"TextBox1", "TextBox2", "TextBox3", "TextBox1", "TextBox2", "TextBox3", "TextBox1", "TextBox2", "TextBox3", "TextBox4"}
            Dim offsets() As Integer = {1, 2, 3, 5, 6, 7, 8, 9, 10, 11}
            For i As Integer = 0 To 9
                Dim box = Game.Find(rows(i), boxes(i))
                ' A box shows its byte as Str formats it, so 200 appears as " 200".
                Assert.Equal(Str(game.Image(offsets(i))), box.Text)
                box.Text = Str(i + 1)
                Game.PressEnter(box)
            Next
            ' Bytes 0 and 4 keep 9, and the ten shown bytes hold 1 to 10 in box order.
            Assert.Equal({9, 1, 2, 3, 9, 4, 5, 6, 7, 8, 9, 10}, game.Memory(0, 12))
        End Using
    End Sub
End Class
