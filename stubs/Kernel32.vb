' Stand-in for the two ini-file functions of kernel32 (a Windows DLL): reads and writes real .ini files.
Imports System.IO
Imports System.Text

Public Module Kernel32
    Private ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)

    Private Function ReadIni(ByVal file As String) As List(Of String)
        If Not IO.File.Exists(file) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(file, Ansi))
    End Function

    ''' <summary>Index of the section's header line, or -1.</summary>
    Private Function FindSection(ByVal lines As List(Of String), ByVal section As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If String.Equals(lines(i).Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>Index of the key's line within the section starting at header, or -1.</summary>
    Private Function FindKey(ByVal lines As List(Of String), ByVal header As Integer, ByVal key As String) As Integer
        For i As Integer = header + 1 To lines.Count - 1
            Dim line As String = lines(i).Trim()
            If line.StartsWith("[") Then Exit For
            Dim eq As Integer = line.IndexOf("="c)
            If eq > 0 AndAlso String.Equals(line.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>Copies the key's value, or the default, into lpReturnedString; returns its length.</summary>
    Public Function GetPrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim lines As List(Of String) = ReadIni(lpFileName)
        Dim value As String = If(lpDefault, "")
        Dim header As Integer = FindSection(lines, lpApplicationName)
        If header >= 0 Then
            ' A Nothing key gives the default here, where the Windows function instead returns all
            ' key names of the section.
            Dim at As Integer = FindKey(lines, header, lpKeyName)
            ' Quotes around a value are kept here, where the Windows function discards single or
            ' double quotation marks that enclose it.
            If at >= 0 Then value = lines(at).Substring(lines(at).IndexOf("="c) + 1).Trim()
        End If
        If value.Length > nSize - 1 Then value = value.Substring(0, nSize - 1)
        lpReturnedString = value
        Return value.Length
    End Function

    ''' <summary>Writes the key (Nothing as value removes it, Nothing as key the section); returns non-zero on success.</summary>
    Public Function WritePrivateProfileString(ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Try
            Dim lines As List(Of String) = ReadIni(lpFileName)
            Dim header As Integer = FindSection(lines, lpApplicationName)
            If lpKeyName Is Nothing Then
                Do While header >= 0 AndAlso header < lines.Count
                    lines.RemoveAt(header)
                    If header < lines.Count AndAlso lines(header).Trim().StartsWith("[") Then Exit Do
                Loop
                IO.File.WriteAllLines(lpFileName, lines, Ansi)
                Return 1
            End If
            If header < 0 Then
                lines.Add("[" & lpApplicationName & "]")
                header = lines.Count - 1
            End If
            Dim at As Integer = FindKey(lines, header, lpKeyName)
            If lpString Is Nothing Then
                If at >= 0 Then lines.RemoveAt(at)
            ElseIf at >= 0 Then
                lines(at) = lpKeyName & "=" & lpString
            Else
                Dim last As Integer = header
                Do While last + 1 < lines.Count AndAlso Not lines(last + 1).Trim().StartsWith("[")
                    last += 1
                Loop
                lines.Insert(last + 1, lpKeyName & "=" & lpString)
            End If
            IO.File.WriteAllLines(lpFileName, lines, Ansi)
            Return 1
        Catch ex As IOException
            Return 0
        End Try
    End Function
End Module
