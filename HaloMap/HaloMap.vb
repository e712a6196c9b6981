' Reads a tag index out of a memory stream and builds lookup tables over its entries, all inside
' the constructor. For version 2, both default addresses are first moved down by the same amount.
' The constructor then reads the tag count at IndexAddress + 12 and walks fixed 32-byte entries
' from IndexAddress + 40. Each entry is stored in TagCache and indexed by "class;name", by ident
' and by its first class code. TagClassess lists each first class code once.
Imports MemoryStream

Public Class Halo1Tag
    Public Class1 As String
    Public Class2 As String
    Public class3 As String
    Public Ident As Integer
    Public NameOffset As Integer
    Public TagOffset As Integer
    Public Zero0 As Integer
    Public Zero1 As Integer
    Public Name As String
    Public Size As Integer
End Class

Public Class MemoryMap
    Private version As Integer
    Public MStream As MemStream
    Public MapName As String
    Public TagCount As Integer
    Public IndexAddress As Integer = &H40440000  'default index location for halo
    Public HeaderAdress As Integer = &H6A807C 'default map header address
    Public TagCache(-1) As Halo1Tag
    Public TagsByName As New Dictionary(Of String, Integer) 'tag number inside tag cache
    Public TagsByIdent As New Dictionary(Of Integer, Integer) 'tag number inside tag cache
    Public TagsByClass As New Dictionary(Of String, String()) 'Contains the tag namees by string class
    Public TagClassess(-1) As String 'Contains all available classes

    ''' <summary>
    ''' Builds the result by walking the characters from last to first, so "abcd" becomes "dcba".
    ''' Each 4-character class code read from the stream is passed through this.
    ''' </summary>
    Public Function reverse(ByVal inStr As String) As String
        Dim ret As String = ""
        Dim Str() = inStr.ToArray
        For Ix As Integer = 0 To Str.Length - 1
            ret &= Str(Str.Length - (Ix + 1))
        Next
        Return ret
    End Function

    Sub New(ByVal tVer As Integer, ByRef MS As MemStream)

        'Sets the struct constants according to table
        'numbers are not 100% accurate most of them are not
        version = tVer
        MStream = MS
        Select Case version
            Case 0
            Case 1

            Case 2
                ' Versions 0 and 1 keep the defaults, and any other version number falls through
                ' unchanged as well.
                IndexAddress -= &HBAD0000
                HeaderAdress -= &HBAD0000
        End Select

        'Start enumerating
        MStream.Position = IndexAddress + 12
        TagCount = MStream.ReadInt32
        ' A count of zero resizes TagCache to (-1), leaving it empty, and the loop below does not
        ' run.
        ReDim Preserve TagCache(TagCount - 1)
        For Ix As Integer = 0 To TagCount - 1
            Dim dCache As New Halo1Tag
            ' Each entry holds three 4-byte class codes plus five Int32 fields, 32 bytes in all,
            ' so entry 3 starts at IndexAddress + 40 + 96. Position is reset here because reading
            ' the name moved the stream.
            MStream.Position = (Ix * 32) + 40 + IndexAddress 'Set to the tag header
            dCache.Class1 = Me.reverse(MStream.ReadString(4))
            dCache.Class2 = Me.reverse(MStream.ReadString(4))
            dCache.class3 = Me.reverse(MStream.ReadString(4))
            dCache.Ident = MStream.ReadInt32
            dCache.NameOffset = MStream.ReadInt32
            dCache.TagOffset = MStream.ReadInt32
            dCache.Zero0 = MStream.ReadInt32
            dCache.Zero1 = MStream.ReadInt32
            ' NameOffset is used directly as a stream position.
            MStream.Position = dCache.NameOffset
            dCache.Name = MStream.Read0String
            TagCache(Ix) = dCache
            ' Dictionary.Add throws on a duplicate key, so a repeated class-and-name pair or a
            ' repeated ident stops construction partway.
            TagsByName.Add(dCache.Class1 & ";" & dCache.Name, Ix)
            TagsByIdent.Add(dCache.Ident, Ix)

            'Fill the tagbyclass dictionary
            If TagsByClass.ContainsKey(dCache.Class1) Then
                Dim TempTagList = TagsByClass.Item(dCache.Class1)
                ' Array.Resize replaces the array reference, so the grown array has to be stored
                ' back into the dictionary.
                Array.Resize(TempTagList, TempTagList.Length + 1)
                TempTagList(TempTagList.Length - 1) = dCache.Name
                TagsByClass.Item(dCache.Class1) = TempTagList
            Else
                Dim TempTagList(0) As String
                TempTagList(0) = dCache.Name
                TagsByClass.Add(dCache.Class1, TempTagList)

                ' A class code reaches this line only the first time it is seen, which keeps
                ' TagClassess in order of first appearance.
                Array.Resize(TagClassess, TagClassess.Length + 1)
                TagClassess(TagClassess.Length - 1) = dCache.Class1
            End If
        Next

    End Sub
End Class
