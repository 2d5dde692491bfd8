' Stand-in for ADOX (ADO Extensions for DDL, a COM library): the catalog's tables, and Jet's links to text
' files, read here once into a table of the SQLite database as the Schema.ini beside the file says.
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.ADOX
    Public Class Catalog
        Public Property ActiveConnection As ADODB.Connection

        Public ReadOnly Property Tables As Tables
            Get
                Return New Tables(ActiveConnection.Db)
            End Get
        End Property
    End Class

    Public Class Table
        Public Property Name As String
        ''' <summary>
        ''' ParentCatalog is never read here, so the Jet properties can be set on a new table before
        ''' it is, which ADOX itself does not allow.
        ''' </summary>
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Properties As New ADODB.Properties
    End Class

    Public Class Tables
        Private ReadOnly db As SqliteConnection
        Private ReadOnly names As New List(Of String)

        Friend Sub New(ByVal db As SqliteConnection)
            Me.db = db
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name", db)
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    Do While reader.Read()
                        names.Add(reader.GetString(0))
                    Loop
                End Using
            End Using
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return names.Count
            End Get
        End Property

        ''' <summary>
        ''' Takes only a position; ADOX's Item also accepts a table name.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Table
            Get
                Return New Table With {.Name = names(index)}
            End Get
        End Property

        Public Sub Delete(ByVal name As String)
            Using cmd As New SqliteCommand("DROP TABLE [" & name & "]", db)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>Appends a linked table: the text file Remote Table Name in the folder Link Datasource.</summary>
        Public Sub Append(ByVal tbl As Table)
            If Not CBool(tbl.Properties("Jet OLEDB:Create Link").Value) Then Throw New NotSupportedException("Only linked tables can be appended.")
            Dim folder As String = ADODB.JetSql.LocalPath(CStr(tbl.Properties("Jet OLEDB:Link Datasource").Value))
            Dim file As String = CStr(tbl.Properties("Jet OLEDB:Remote Table Name").Value)
            Dim schema As TextSchema = TextSchema.Read(IO.Path.Combine(folder, "Schema.ini"), file)
            ADODB.JetSql.CreateTable(db, tbl.Name, schema.Columns, schema.Types, schema.ReadRows(IO.Path.Combine(folder, file)))
        End Sub
    End Class

    ''' <summary>One section of a Schema.ini: the file's format and its columns.</summary>
    Friend Class TextSchema
        Public Columns As New List(Of String)
        Public Types As New List(Of ADODB.DataTypeEnum)
        Public Delimiter As Char = ","c
        Public Header As Boolean
        Public Ansi As Boolean = True

        Public Shared Function Read(ByVal iniPath As String, ByVal file As String) As TextSchema
            Dim schema As New TextSchema
            Dim inSection As Boolean
            For Each raw As String In IO.File.ReadAllLines(iniPath)
                Dim line As String = raw.Trim()
                If line.StartsWith("[") Then
                    inSection = String.Equals(line, "[" & file & "]", StringComparison.OrdinalIgnoreCase)
                    Continue For
                End If
                Dim eq As Integer = line.IndexOf("="c)
                If Not inSection OrElse eq < 0 Then Continue For
                Dim key As String = line.Substring(0, eq).Trim().ToUpperInvariant()
                Dim value As String = line.Substring(eq + 1).Trim()
                If key = "FORMAT" Then
                    Select Case value.ToUpperInvariant()
                        Case "TABDELIMITED" : schema.Delimiter = ControlChars.Tab
                        Case "CSVDELIMITED" : schema.Delimiter = ","c
                        ' Jet's FixedLength format matches no case here and leaves the comma
                        ' delimiter, and the Width part of a column line is never read.
                        Case Else : If value.ToUpperInvariant().StartsWith("DELIMITED(") Then schema.Delimiter = value(10)
                    End Select
                ElseIf key = "COLNAMEHEADER" Then
                    schema.Header = String.Equals(value, "True", StringComparison.OrdinalIgnoreCase)
                ElseIf key = "CHARACTERSET" Then
                    schema.Ansi = String.Equals(value, "ANSI", StringComparison.OrdinalIgnoreCase)
                ElseIf key.StartsWith("COL") AndAlso IsNumeric(key.Substring(3)) Then
                    Dim parts As String() = value.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                    schema.Columns.Add(parts(0))
                    ' Jet gives Byte, Single and Currency their own types; here they widen to
                    ' SmallInt and Double, and every other type name, Memo included, becomes text.
                    Select Case parts(1).ToUpperInvariant()
                        Case "SHORT", "BYTE" : schema.Types.Add(ADODB.DataTypeEnum.adSmallInt)
                        Case "LONG", "INTEGER" : schema.Types.Add(ADODB.DataTypeEnum.adInteger)
                        Case "DOUBLE", "SINGLE", "CURRENCY" : schema.Types.Add(ADODB.DataTypeEnum.adDouble)
                        Case "DATETIME", "DATE" : schema.Types.Add(ADODB.DataTypeEnum.adDate)
                        Case Else : schema.Types.Add(ADODB.DataTypeEnum.adVarWChar)
                    End Select
                End If
            Next
            If schema.Columns.Count = 0 Then Throw New InvalidOperationException("Schema.ini has no columns for '" & file & "'.")
            Return schema
        End Function

        ''' <summary>The file's rows; empty or missing fields and values that do not fit the column are Null.</summary>
        Public Iterator Function ReadRows(ByVal path As String) As IEnumerable(Of Object())
            ' Jet reads ANSI in the system code page and also accepts OEM, Unicode or a code page
            ' number; here ANSI is always code page 1252 and any other setting is read as UTF-8.
            Dim lines As String() = IO.File.ReadAllLines(path, If(Ansi, Encoding.GetEncoding(1252), Encoding.UTF8))
            For n As Integer = If(Header, 1, 0) To lines.Length - 1
                If lines(n).Trim() = "" Then Continue For
                Dim fields As List(Of String) = Split(lines(n))
                Dim row(Columns.Count - 1) As Object
                For i As Integer = 0 To Columns.Count - 1
                    row(i) = Convert(If(i < fields.Count, fields(i), Nothing), Types(i))
                Next
                Yield row
            Next
        End Function

        Private Function Split(ByVal line As String) As List(Of String)
            Dim fields As New List(Of String)
            Dim field As New StringBuilder
            Dim quoted As Boolean
            Dim i As Integer = 0
            Do While i < line.Length
                Dim c As Char = line(i)
                If quoted Then
                    If c = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                        field.Append(c)
                        i += 1
                    ElseIf c = """"c Then
                        quoted = False
                    Else
                        field.Append(c)
                    End If
                ElseIf c = """"c Then
                    quoted = True
                ElseIf c = Delimiter Then
                    fields.Add(field.ToString())
                    field.Clear()
                Else
                    field.Append(c)
                End If
                i += 1
            Loop
            fields.Add(field.ToString())
            Return fields
        End Function

        Private Shared Function Convert(ByVal text As String, ByVal type As ADODB.DataTypeEnum) As Object
            If text Is Nothing OrElse text.Trim() = "" Then Return DBNull.Value
            Dim number As Long
            Select Case type
                Case ADODB.DataTypeEnum.adVarWChar
                    Return text
                Case ADODB.DataTypeEnum.adSmallInt, ADODB.DataTypeEnum.adInteger
                    If Long.TryParse(text.Trim(), number) Then Return number
                    Return DBNull.Value
                Case ADODB.DataTypeEnum.adDouble
                    Dim d As Double
                    If Double.TryParse(text.Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return d
                    Return DBNull.Value
                Case Else
                    Dim parsed As Date
                    If Date.TryParse(text.Trim(), parsed) Then Return parsed
                    Return DBNull.Value
            End Select
        End Function
    End Class
End Namespace
