''' <summary>
''' Reads a tag index out of a memory stream and caches one MemoryTag per entry, plus a lookup from
''' "class;name" to its cache slot. The constructor does all the loading: it shifts the fixed
''' addresses for version 2, reads the tag count, then walks the 32-byte entries, jumping to each
''' entry's name and back.
''' </summary>
Public Class HaloMemoryMap


    Private version As Integer
    Public MStream As MemoryStream.MemStream
    Public MapName As String
    Public TagCount As Integer
    Public IndexAddress As Integer = &H40440000
    Public HeaderAdress As Integer = &H6A807C
    Public TagCache() As MemoryTag
    Public TagsByName As New Dictionary(Of String, Integer)


    Public Function reverse(ByVal inStr As String) As String ' Reverse the chars
        Dim response As String = ""

        Dim tempChar As Char()
        tempChar = inStr.ToArray()

        For i = 0 To tempChar.Length - 1
            ' Appends characters starting from the last one, so "abcd" becomes "dcba".
            response &= tempChar(tempChar.Length - (i + 1))
        Next
        Return response
    End Function

    Public Class MemoryTag ' Each tag is represented by one of these classes
        Public Class1 As String
        Public Class2 As String
        Public class3 As String
        Public Ident As Integer
        Public NameOffset As Integer
        Public TagOffset As Integer
        Public Zero0 As Integer
        Public Zero1 As Integer
        Public Name As String
    End Class

    ''' <summary>
    ''' Initialize the Halo Memory Map object.
    ''' </summary>
    ''' <param name="tVer">The Halo version (0=CE,1=H2,2=H3)</param>
    ''' <param name="MS">The current Halo memory stream</param>
    Public Sub New(ByVal tVer As Integer, ByRef MS As MemoryStream.MemStream)
        version = tVer
        MStream = MS
        Select Case version
            Case 0

            Case 1

            Case 2
                ' Versions 0 and 1 keep the default addresses, and only version 2 shifts both down
                ' by the same amount.
                IndexAddress = IndexAddress - &HBAD0000
                HeaderAdress = HeaderAdress - &HBAD0000
        End Select

        ' First load the tag index array
        MStream.Position = IndexAddress + &HC ' Skip to tag count
        TagCount = MStream.ReadInt32()
        ' With a count of zero the upper bound is -1, which gives an empty array and skips the
        ' loop.
        ReDim Preserve TagCache(TagCount - 1)
        For i As Integer = 0 To TagCount - 1
            Dim tempTag As New MemoryTag
            ' The position is set absolutely on each pass because reading the name moves it; entry
            ' i starts 32*i+0x28 past the index, so i=2 is at IndexAddress+0x68.
            MStream.Position = (i * 32) + &H28 + IndexAddress
            tempTag.Class1 = reverse(MStream.ReadString(4))
            tempTag.Class2 = reverse(MStream.ReadString(4))
            tempTag.class3 = reverse(MStream.ReadString(4))
            tempTag.Ident = MStream.ReadInt32()
            tempTag.NameOffset = MStream.ReadInt32()
            tempTag.TagOffset = MStream.ReadInt32()
            tempTag.Zero0 = MStream.ReadInt32()
            tempTag.Zero1 = MStream.ReadInt32()
            MStream.Position = tempTag.NameOffset
            tempTag.Name = MStream.Read0String()
            TagCache(i) = tempTag
            ' Dictionary.Add throws if the same class and name pair appears twice.
            TagsByName.Add(tempTag.Class1 & ";" & tempTag.Name, i)
        Next


    End Sub


End Class
