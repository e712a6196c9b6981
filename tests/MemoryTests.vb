Imports HaloMap

''' <summary>
''' The memory stream and the tag index: MemStream, MemoryMap, Reflexive and HaloMemoryMap.
''' </summary>
Public Class MemoryTests

    <Fact>
    Public Sub MemStreamReadsAndWritesTheGamesMemoryInOrder()
        Using game As New Game
            ' 200 is read back unsigned, and &HFE, &HFF is &HFFFE little-endian, which gives -2 as
            ' Int16 and 65534 as UInt16.
            game.Put(0, 200, &HFE, &HFF, &HFE, &HFF)
            game.PutInt32(5, -5)
            game.Put(9, BitConverter.GetBytes(4000000000UI))
            game.PutFloat(13, 1.5)
            ' ReadString(3) keeps the zero inside the first three bytes, while Read0String stops
            ' at the zero closing the last five.
            game.Put(17, &H61, 0, &H62, &H6E, &H61, &H6D, &H65, 0)
            Dim ms = game.Start()
            ms.Position = Game.Index
            Assert.Equal(CByte(200), ms.ReadInt8)
            Assert.Equal(CShort(-2), ms.ReadInt16)
            Assert.Equal(CUShort(65534), ms.ReadUInt16)
            Assert.Equal(-5, ms.ReadInt32)
            Assert.Equal(4000000000UI, ms.ReadUInt32)
            Assert.Equal(1.5F, ms.ReadFloat)
            Assert.Equal("a" & ChrW(0) & "b", ms.ReadString(3))
            Assert.Equal("name", ms.Read0String)
            ' The reads took 1 + 2 + 2 + 4 + 4 + 4 = 17 bytes, then 3 for the string and 5 for
            ' four characters plus their zero, giving 25.
            Assert.Equal(Game.Index + 25L, ms.Position)

            ms.Position = Game.Index + &H100
            ms.WriteInt8(7)
            ms.WriteInt16(-3)
            ms.WriteUInt16(65000)
            ms.WriteInt32(-9)
            ms.WriteUInt32(3000000000UI)
            ms.WriteFloat(2.25)
            ms.WriteString("abc")
            ' The same sizes give 20 written bytes, and WriteString adds no zero, so the stream
            ' stops right after "abc".
            Assert.Equal(Game.Index + &H100 + 20L, ms.Position)
            Dim expected As New List(Of Byte) From {7}
            expected.AddRange(BitConverter.GetBytes(CShort(-3)))
            expected.AddRange(BitConverter.GetBytes(CUShort(65000)))
            expected.AddRange(BitConverter.GetBytes(-9))
            expected.AddRange(BitConverter.GetBytes(3000000000UI))
            expected.AddRange(BitConverter.GetBytes(2.25F))
            expected.AddRange({&H61, &H62, &H63, 0})
            ' The 21st byte compared is the image's untouched zero, which shows that nothing was
            ' written past the string.
            Assert.Equal(expected.ToArray, game.Memory(&H100, 21))
        End Using
    End Sub

    ''' <summary>
    ''' Three tags, two of them of one class, with their data at &amp;H200 on.
    ''' </summary>
    Private Shared Function ThreeTags(ByVal game As Game) As Game
        game.AddTag("weap", "pistol", &HE1740000, &H200)
        game.AddTag("proj", "bullet", &HE1750001, &H300)
        game.AddTag("weap", "rifle", &HE1760002, &H400)
        ' Offset 76 is four bytes into the second entry (40 + 32), and the class text is stored
        ' reversed there, so bullet's second class reads as "obje".
        game.PutText(40 + 32 + 4, "ejbo")
        Return game
    End Function

    <Fact>
    Public Sub MemoryMapReadsTheTagIndex()
        Using game = ThreeTags(New Game)
            Dim map As New MemoryMap(0, game.Start())
            Assert.Equal(3, map.TagCount)
            Dim bullet As Halo1Tag = map.TagCache(1)
            Assert.Equal({"proj", "obje", "bullet"}, {bullet.Class1, bullet.Class2, bullet.Name})
            Assert.Equal(&HE1750001, bullet.Ident)
            Assert.Equal(Game.Index + &H300, bullet.TagOffset)
            Assert.Equal(2, map.TagsByName("weap;rifle"))
            Assert.Equal(1, map.TagsByIdent(&HE1750001))
            Assert.Equal({"pistol", "rifle"}, map.TagsByClass("weap"))
            ' Each class comes once, in the order its first tag appears in the index.
            Assert.Equal({"weap", "proj"}, map.TagClassess)
        End Using
    End Sub

    <Fact>
    Public Sub ARepeatedClassAndNameStopsTheMap()
        Using game As New Game
            game.AddTag("weap", "pistol", 1, &H200)
            ' The same class and name with a different ident still gives a repeated "weap;pistol"
            ' key, which both maps refuse.
            game.AddTag("weap", "pistol", 2, &H300)
            Dim ms = game.Start()
            Assert.Throws(Of ArgumentException)(Function() New MemoryMap(0, ms))
            Assert.Throws(Of ArgumentException)(Function() New MemoryMapEditor.HaloMemoryMap(0, ms))
        End Using
    End Sub

    <Fact>
    Public Sub Version2LooksForTheIndexLower()
        Using game As New Game
            ' Address is changed before AddTag, since each entry stores absolute name and data
            ' addresses built from it.
            game.Address = Game.Index - &HBAD0000
            game.AddTag("weap", "pistol", 1, &H200)
            Dim map As New MemoryMap(2, game.Start())
            Assert.Equal("pistol", map.TagCache(0).Name)
        End Using
    End Sub

    <Fact>
    Public Sub ReflexiveReadsItsHeaderWhereTheStreamIs()
        Using game As New Game
            game.PutInt32(&H200, 2)
            game.PutInt32(&H204, Game.Index + &H300)
            game.PutInt32(&H208, 7)
            Dim ms = game.Start()
            ms.Position = Game.Index + &H200
            Dim ref As New Reflexive(ms)
            ' MemoryAddress is where the stream stood when the header was read, not the offset the
            ' header points to.
            Assert.Equal({2, Game.Index + &H300, 7, Game.Index + &H200}, {ref.count, ref.offset, ref.Zero, ref.MemoryAddress})
        End Using
    End Sub

    <Fact>
    Public Sub HaloMemoryMapReadsTheSameIndex()
        Using game = ThreeTags(New Game)
            Dim map As New MemoryMapEditor.HaloMemoryMap(0, game.Start())
            Assert.Equal(3, map.TagCount)
            Assert.Equal({"proj", "obje", "bullet"}, {map.TagCache(1).Class1, map.TagCache(1).Class2, map.TagCache(1).Name})
            Assert.Equal(Game.Index + &H300, map.TagCache(1).TagOffset)
            Assert.Equal(2, map.TagsByName("weap;rifle"))
        End Using
    End Sub
End Class
