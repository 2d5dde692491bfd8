' Stand-in for Scripting.FileSystemObject (the Windows Script runtime, a COM class): CreateObject finds it by ProgId.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Global.Scripting
    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        ''' <summary>Mode 1 reads, mode 8 appends; create makes a missing file.</summary>
        Public Function OpenTextFile(ByVal path As String, Optional ByVal iomode As Integer = 1, Optional ByVal create As Boolean = False) As TextStream
            If create AndAlso Not File.Exists(path) Then File.WriteAllText(path, "")
            Return New TextStream(path, iomode)
        End Function
    End Class

    Public Class TextStream
        Private ReadOnly reader As StreamReader
        Private ReadOnly writer As StreamWriter

        Friend Sub New(ByVal path As String, ByVal iomode As Integer)
            ' Code page 1252 is fixed here, while Scripting uses the system ANSI code page.
            Dim ansi As Encoding = Encoding.GetEncoding(1252)
            If iomode = 1 Then
                reader = New StreamReader(path, ansi)
            Else
                writer = New StreamWriter(path, iomode = 8, ansi)
            End If
        End Sub

        Public ReadOnly Property AtEndOfLine() As Boolean
            Get
                Dim c As Integer = reader.Peek()
                Return c = -1 OrElse c = 13 OrElse c = 10
            End Get
        End Property

        Public Function ReadLine() As String
            ' Past the end this gives Nothing, where Scripting raises an input-past-end error.
            Return reader.ReadLine()
        End Function

        Public Sub Write(ByVal text As String)
            writer.Write(text)
        End Sub

        Public Sub Close()
            If reader IsNot Nothing Then reader.Close()
            If writer IsNot Nothing Then writer.Close()
        End Sub
    End Class
End Namespace
