''' <summary>
''' Reads and writes another process's memory at absolute addresses, little-endian. Every read and
''' write starts at Position and moves it on past the bytes it took.
''' </summary>
Public Class MemStream
    Private Memory As IO.FileStream

    ''' <summary>
    ''' Opens the game's memory, /proc/&lt;pid&gt;/mem, for reading and writing, unbuffered so that
    ''' every read sees what the game holds now.
    ''' </summary>
    Public Sub New(ByVal Game As Process)
        Memory = New IO.FileStream("/proc/" & Game.Id & "/mem", IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite, 1)
    End Sub

    Public Property Position As Long
        Get
            Return Memory.Position
        End Get
        Set(ByVal value As Long)
            Memory.Position = value
        End Set
    End Property

    Private Function ReadBytes(ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done As Integer = 0
        While done < count
            Dim got As Integer = Memory.Read(buffer, done, count - done)
            If got = 0 Then Throw New IO.EndOfStreamException()
            done += got
        End While
        Return buffer
    End Function

    Private Sub WriteBytes(ByVal bytes() As Byte)
        Memory.Write(bytes, 0, bytes.Length)
        Memory.Flush()
    End Sub

    Public Function ReadInt8() As Byte
        Return ReadBytes(1)(0)
    End Function

    Public Function ReadInt16() As Short
        Return BitConverter.ToInt16(ReadBytes(2), 0)
    End Function

    Public Function ReadUInt16() As UShort
        Return BitConverter.ToUInt16(ReadBytes(2), 0)
    End Function

    Public Function ReadInt32() As Integer
        Return BitConverter.ToInt32(ReadBytes(4), 0)
    End Function

    Public Function ReadUInt32() As UInteger
        Return BitConverter.ToUInt32(ReadBytes(4), 0)
    End Function

    Public Function ReadFloat() As Single
        Return BitConverter.ToSingle(ReadBytes(4), 0)
    End Function

    ''' <summary>
    ''' Reads count bytes as as many characters, zero bytes included.
    ''' </summary>
    Public Function ReadString(ByVal count As Integer) As String
        Dim text As New Text.StringBuilder(count)
        For Each b As Byte In ReadBytes(count)
            text.Append(ChrW(b))
        Next
        Return text.ToString
    End Function

    ''' <summary>
    ''' Reads the characters up to a zero byte, which is read but not returned.
    ''' </summary>
    Public Function Read0String() As String
        Dim text As New Text.StringBuilder
        Dim b As Byte = ReadInt8()
        While b <> 0
            text.Append(ChrW(b))
            b = ReadInt8()
        End While
        Return text.ToString
    End Function

    Public Sub WriteInt8(ByVal value As Byte)
        WriteBytes(New Byte() {value})
    End Sub

    Public Sub WriteInt16(ByVal value As Short)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteUInt16(ByVal value As UShort)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteInt32(ByVal value As Integer)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteUInt32(ByVal value As UInteger)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteFloat(ByVal value As Single)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    ''' <summary>
    ''' Writes one byte per character, with no terminator.
    ''' </summary>
    Public Sub WriteString(ByVal text As String)
        Dim bytes(text.Length - 1) As Byte
        For i As Integer = 0 To text.Length - 1
            bytes(i) = CByte(AscW(text(i)) And &HFF)
        Next
        WriteBytes(bytes)
    End Sub
End Class
