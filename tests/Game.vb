' Tests share one game process name, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A memory image that a test writes, and the stand-in game (stubs/haloce) started on it.
''' Offsets are from the image's start, which the game maps at Address.
''' </summary>
Public Class Game
    Implements IDisposable
    Public Const Index As Integer = &H40440000
    Public Address As Integer = Index
    Public Image(&HFFF) As Byte
    Public Stand As Process
    Public MS As MemoryStream.MemStream
    Private TagCount As Integer
    Private NameEnd As Integer = &H100

    Public Sub Put(ByVal offset As Integer, ByVal ParamArray bytes() As Byte)
        bytes.CopyTo(Image, offset)
    End Sub

    Public Sub PutInt32(ByVal offset As Integer, ByVal value As Integer)
        Put(offset, BitConverter.GetBytes(value))
    End Sub

    Public Sub PutFloat(ByVal offset As Integer, ByVal value As Single)
        Put(offset, BitConverter.GetBytes(value))
    End Sub

    Public Sub PutText(ByVal offset As Integer, ByVal text As String)
        Put(offset, System.Text.Encoding.ASCII.GetBytes(text))
    End Sub

    ''' <summary>
    ''' Adds an index entry (class stored reversed) whose name goes in the names area and whose data
    ''' lies at the image offset data; returns the entry's name address.
    ''' </summary>
    Public Function AddTag(ByVal tClass As String, ByVal name As String, ByVal ident As Integer, ByVal data As Integer) As Integer
        Dim entry As Integer = 40 + TagCount * 32
        PutText(entry, StrReverse(tClass))
        PutInt32(entry + 12, ident)
        PutInt32(entry + 16, Address + NameEnd)
        PutInt32(entry + 20, Address + data)
        PutText(NameEnd, name)
        NameEnd += name.Length + 1
        TagCount += 1
        PutInt32(12, TagCount)
        Return Address + NameEnd - name.Length - 1
    End Function

    ''' <summary>
    ''' A 16-byte dependency at offset: reversed class, name address, 0, ident.
    ''' </summary>
    Public Sub PutDependency(ByVal offset As Integer, ByVal tClass As String, ByVal nameAddress As Integer, ByVal ident As Integer)
        PutText(offset, StrReverse(tClass))
        PutInt32(offset + 4, nameAddress)
        PutInt32(offset + 12, ident)
    End Sub

    Public Function Start() As MemoryStream.MemStream
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(file, Image)
        Dim info As New ProcessStartInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/haloce"), file & " " & Address)
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Stand = Process.Start(info)
        Stand.StandardOutput.ReadLine()
        IO.File.Delete(file)
        MS = New MemoryStream.MemStream(Stand)
        Return MS
    End Function

    ''' <summary>
    ''' What the game's memory holds now at the image offset.
    ''' </summary>
    Public Function Memory(ByVal offset As Integer, ByVal count As Integer) As Byte()
        Dim mem As New IO.FileStream("/proc/" & Stand.Id & "/mem", IO.FileMode.Open, IO.FileAccess.Read)
        Dim bytes(count - 1) As Byte
        mem.Position = Address + offset
        mem.Read(bytes, 0, count)
        mem.Dispose()
        Return bytes
    End Function

    Public Function MemoryInt32(ByVal offset As Integer) As Integer
        Return BitConverter.ToInt32(Memory(offset, 4), 0)
    End Function

    Public Function MemoryFloat(ByVal offset As Integer) As Single
        Return BitConverter.ToSingle(Memory(offset, 4), 0)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Stand IsNot Nothing AndAlso Not Stand.HasExited Then Stand.Kill() : Stand.WaitForExit()
    End Sub

    ''' <summary>
    ''' The control named name inside a row (the rows' boxes are Friend to their library).
    ''' </summary>
    Public Shared Function Find(ByVal row As Control, ByVal name As String) As Control
        Return row.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Presses Enter in a box, through its KeyDown event.
    ''' </summary>
    Public Shared Sub PressEnter(ByVal box As Control)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>
    ''' Types text into a box, then presses Enter.
    ''' </summary>
    Public Shared Sub Enter(ByVal row As Control, ByVal box As String, ByVal text As String)
        Find(row, box).Text = text
        PressEnter(Find(row, box))
    End Sub
End Class
