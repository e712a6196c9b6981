' Reads three consecutive Int32 values at the stream's current position and records where they
' began, leaving the stream 12 bytes further on.
Imports MemoryStream

Public Class Reflexive
    Public count As Integer
    Public offset As Integer
    Public Zero As Integer
    Public size As Integer
    Public MemoryAddress As Integer

    Sub New(ByRef Ms As MemStream)
        MemoryAddress = Ms.Position
        Me.count = Ms.ReadInt32
        Me.offset = Ms.ReadInt32
        Me.Zero = Ms.ReadInt32
    End Sub
End Class
