' Stand-in for Visual Basic's LineInput where Mono's library differs: at the end of a file it raises error 62
' ("Input past end of file"), as the program's handlers expect; otherwise the library's LineInput reads the line.
Public Module FileInput
    Public Function LineInput(ByVal FileNumber As Integer) As String
        If EOF(FileNumber) Then Err.Raise(62)
        Return FileSystem.LineInput(FileNumber)
    End Function
End Module
