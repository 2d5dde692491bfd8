' Part of the ADODB stand-in: turns the Jet (Access) SQL of the program into SQLite SQL and runs it. Jet's
' functions are handed on to Visual Basic's run-time library (JetFunctions.vb).
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.ADODB
    Friend Module JetSql
        ''' <summary>The rows of a query, read at once; RowIds hold the rowid of each row of BaseTable.</summary>
        Friend Class ResultTable
            Public Columns As New List(Of String)
            Public Types As New List(Of DataTypeEnum)
            Public Rows As New List(Of Object())
            Public RowIds As New List(Of Object)
            Public BaseTable As String = ""
        End Class

        ''' <summary>
        ''' Jet stores a date as a number, so it can take part in arithmetic; here it is text in
        ''' this form, which sorts in date order, but SQLite adds to it as a number, so '2020-01-02
        ''' 00:00:00' + 1 gives 2021 rather than the next day.
        ''' </summary>
        Private Const DateStorage As String = "yyyy-MM-dd HH:mm:ss"
        ''' <summary>
        ''' Only these names are renamed to their Jet versions; any other Jet function, such as IIf
        ''' or Nz, reaches SQLite under its own name.
        ''' </summary>
        Private ReadOnly JetFunctionNames As String() = {"Format", "Choose", "Weekday", "Year", "Month", "Day", "CStr", "IsNull", "DateSerial"}
        Private functionsRegistered As Boolean

        Friend Function DataSource(ByVal connectionString As String) As String
            Dim m As Match = Regex.Match(If(connectionString, ""), "Data Source=([^;]*)", RegexOptions.IgnoreCase)
            Return If(m.Success, m.Groups(1).Value.Trim(), "")
        End Function

        Friend Function LocalPath(ByVal path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        Friend Function OpenDatabase(ByVal path As String) As SqliteConnection
            If Not functionsRegistered Then
                For Each f As Type In GetType(JetSql).Assembly.GetTypes()
                    If f.IsSubclassOf(GetType(SqliteFunction)) Then SqliteFunction.RegisterFunction(f)
                Next
                functionsRegistered = True
            End If
            If Not IO.File.Exists(LocalPath(path)) Then Throw New IO.FileNotFoundException("Could not find file '" & path & "'.")
            Dim db As New SqliteConnection("Data Source=" & LocalPath(path) & ";Version=3")
            db.Open()
            Return db
        End Function

        Friend Function SavedQuery(ByVal db As SqliteConnection, ByVal name As String) As String
            Dim found As ResultTable = Query(db, "SELECT SQL FROM MSysQueries WHERE Name = ?", {name}, 0)
            If found.Rows.Count = 0 Then Throw New InvalidOperationException("The Microsoft Jet database engine cannot find the input table or query '" & name & "'.")
            Return CStr(found.Rows(0)(0))
        End Function

#Region "tokens"
        Private Function Tokenize(ByVal sql As String) As List(Of String)
            Dim tokens As New List(Of String)
            Dim i As Integer = 0
            Do While i < sql.Length
                Dim c As Char = sql(i)
                Dim j As Integer = i + 1
                If c = "'"c OrElse c = """"c Then
                    Do While j < sql.Length
                        If sql(j) = c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = c Then j += 1 Else Exit Do
                        End If
                        j += 1
                    Loop
                    j += 1
                ElseIf c = "["c OrElse c = "#"c Then
                    j = sql.IndexOf(If(c = "["c, "]"c, "#"c), i + 1) + 1
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Do While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                        j += 1
                    Loop
                ElseIf Char.IsDigit(c) Then
                    Do While j < sql.Length AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c)
                        j += 1
                    Loop
                ElseIf Char.IsWhiteSpace(c) Then
                    Do While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
                        j += 1
                    Loop
                ElseIf (c = "<"c OrElse c = ">"c) AndAlso j < sql.Length AndAlso (sql(j) = "="c OrElse sql(j) = ">"c) Then
                    j += 1
                End If
                If j <= i Then j = sql.Length
                tokens.Add(sql.Substring(i, j - i))
                i = j
            Loop
            Return tokens
        End Function

        Private Function IsBlank(ByVal t As String) As Boolean
            Return t.Trim() = ""
        End Function

        Private Function IsWord(ByVal t As String, ByVal word As String) As Boolean
            Return String.Equals(t, word, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function IsName(ByVal t As String) As Boolean
            Return t.Length > 0 AndAlso (Char.IsLetter(t(0)) OrElse t(0) = "_"c OrElse t(0) = "["c)
        End Function

        Private Function NextToken(ByVal tokens As List(Of String), ByVal i As Integer, ByVal stepBy As Integer) As Integer
            i += stepBy
            Do While i >= 0 AndAlso i < tokens.Count AndAlso IsBlank(tokens(i))
                i += stepBy
            Loop
            Return i
        End Function

        Private Function Matching(ByVal tokens As List(Of String), ByVal i As Integer, ByVal stepBy As Integer) As Integer
            Dim depth As Integer = 0
            Do
                If tokens(i) = "(" Then depth += stepBy
                If tokens(i) = ")" Then depth -= stepBy
                If depth = 0 Then Return i
                i += stepBy
            Loop
        End Function

        ''' <summary>Index of the first word at parenthesis depth 0 from start on, or -1.</summary>
        Private Function FindTop(ByVal tokens As List(Of String), ByVal word As String, Optional ByVal start As Integer = 0) As Integer
            Dim depth As Integer = 0
            For i As Integer = start To tokens.Count - 1
                If tokens(i) = "(" Then depth += 1
                If tokens(i) = ")" Then depth -= 1
                If depth = 0 AndAlso IsWord(tokens(i), word) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>First and last token of the operand after the operator at i: a name, a literal or a call.</summary>
        Private Function RightOperand(ByVal tokens As List(Of String), ByVal i As Integer) As Integer()
            Dim first As Integer = NextToken(tokens, i, 1)
            Dim last As Integer = first
            If tokens(first) = "(" Then Return {first, Matching(tokens, first, 1)}
            Do
                Dim further As Integer = NextToken(tokens, last, 1)
                If further >= tokens.Count Then Exit Do
                If tokens(further) = "." Then
                    last = NextToken(tokens, further, 1)
                ElseIf tokens(further) = "(" Then
                    Return {first, Matching(tokens, further, 1)}
                Else
                    Exit Do
                End If
            Loop
            Return {first, last}
        End Function

        ''' <summary>First and last token of the operand before the operator at i.</summary>
        Private Function LeftOperand(ByVal tokens As List(Of String), ByVal i As Integer) As Integer()
            Dim last As Integer = NextToken(tokens, i, -1)
            Dim first As Integer = last
            If tokens(last) = ")" Then
                first = Matching(tokens, last, -1)
                Dim name As Integer = NextToken(tokens, first, -1)
                If name >= 0 AndAlso IsName(tokens(name)) Then first = name
            End If
            Do While NextToken(tokens, first, -1) >= 0 AndAlso tokens(NextToken(tokens, first, -1)) = "."
                first = NextToken(tokens, NextToken(tokens, first, -1), -1)
            Loop
            Return {first, last}
        End Function
#End Region

        ''' <summary>Jet SQL to SQLite SQL: literals, functions, &amp; and DELETE *.</summary>
        Private Function Translate(ByVal tokens As List(Of String)) As List(Of String)
            ' Jet's LIKE wildcards * and ? and its TOP n pass through as written, while SQLite's
            ' LIKE uses % and _ and SQLite has no TOP.
            For i As Integer = 0 To tokens.Count - 1
                Dim t As String = tokens(i)
                If t.StartsWith("#") Then
                    tokens(i) = "'" & DateLiteral(t.Trim("#"c)).ToString(DateStorage, CultureInfo.InvariantCulture) & "'"
                ElseIf t.StartsWith("""") Then
                    tokens(i) = "'" & t.Substring(1, t.Length - 2).Replace("""""", """").Replace("'", "''") & "'"
                ElseIf t = "*" AndAlso i > 0 AndAlso IsWord(tokens(NextToken(tokens, i, -1)), "DELETE") Then
                    tokens(i) = ""
                ElseIf JetFunctionNames.Any(Function(n) IsWord(t, n)) Then
                    Dim after As Integer = NextToken(tokens, i, 1)
                    If after < tokens.Count AndAlso tokens(after) = "(" Then tokens(i) = "Jet" & t
                End If
            Next
            For i As Integer = tokens.Count - 1 To 0 Step -1
                If tokens(i) = "&" Then
                    Dim right As Integer() = RightOperand(tokens, i)
                    tokens.InsertRange(right(1) + 1, {",''", ")"})
                    tokens.InsertRange(right(0), {"ifnull", "("})
                    ' In Jet, & binds more loosely than + and -, so a + b & c is (a + b) & c;
                    ' SQLite's || binds more tightly than arithmetic, so the rewritten a +
                    ' ifnull(b,'') || ifnull(c,'') is read as a + (b || c) unless the source has
                    ' parentheses.
                    tokens(i) = "||"
                    Dim left As Integer() = LeftOperand(tokens, i)
                    tokens.InsertRange(left(1) + 1, {",''", ")"})
                    tokens.InsertRange(left(0), {"ifnull", "("})
                End If
            Next
            Return tokens
        End Function

        ''' <summary>A #date# literal: month first, with / or - between the parts.</summary>
        Friend Function DateLiteral(ByVal text As String) As Date
            ' Jet also reads #yyyy-mm-dd# and puts a two-digit year into a century window; here
            ' the first part is always the month and the third is the year as written, so #1/2/30#
            ' becomes 2 January of year 30.
            Dim parts As String() = text.Split(" "c)(0).Split("/"c, "-"c)
            Dim result As New Date(CInt(parts(2)), CInt(parts(0)), CInt(parts(1)))
            If text.Contains(" ") Then result = result.Add(TimeSpan.Parse(text.Substring(text.IndexOf(" "c) + 1), CultureInfo.InvariantCulture))
            Return result
        End Function

        Private Function Join(ByVal tokens As IEnumerable(Of String)) As String
            Return String.Concat(tokens)
        End Function

        Private Function Unbracket(ByVal name As String) As String
            Return name.Trim("["c, "]"c)
        End Function

        Friend Function ToStorage(ByVal v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            If TypeOf v Is Date Then Return DirectCast(v, Date).ToString(DateStorage, CultureInfo.InvariantCulture)
            ' Jet's True is -1 and is stored so here, but a query that writes the word True passes
            ' unchanged to SQLite, which reads it as 1, so it does not equal a stored True.
            If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), -1, 0)
            Return v
        End Function

        Private Function NewCommand(ByVal db As SqliteConnection, ByVal sql As String, ByVal values As Object()) As SqliteCommand
            Dim cmd As New SqliteCommand(sql, db)
            If values IsNot Nothing Then
                For Each v As Object In values
                    cmd.Parameters.Add(New SqliteParameter With {.Value = ToStorage(v)})
                Next
            End If
            Return cmd
        End Function

        ''' <summary>Runs an action query; returns the number of rows it touched.</summary>
        Friend Function Execute(ByVal db As SqliteConnection, ByVal sql As String, ByVal values As Object()) As Integer
            Dim tokens As List(Of String) = Translate(Tokenize(sql.Trim().TrimEnd(";"c)))
            Dim first As Integer = NextToken(tokens, -1, 1)
            If IsWord(tokens(first), "SELECT") AndAlso FindTop(tokens, "INTO") > 0 Then Return SelectInto(db, tokens, values)
            If IsWord(tokens(first), "UPDATE") Then
                Dim setAt As Integer = FindTop(tokens, "SET")
                If tokens.Take(setAt).Any(Function(t) IsWord(t, "JOIN")) Then Return JoinedUpdate(db, tokens, setAt, values)
                ' SQLite takes no table name before the column that is set.
                Dim whereAt As Integer = FindTop(tokens, "WHERE", setAt)
                For i As Integer = setAt To If(whereAt < 0, tokens.Count, whereAt) - 1
                    If tokens(i) = "=" Then
                        Dim dot As Integer = NextToken(tokens, NextToken(tokens, i, -1), -1)
                        If tokens(dot) = "." Then
                            tokens(NextToken(tokens, dot, -1)) = ""
                            tokens(dot) = ""
                        End If
                    End If
                Next
            End If
            Using cmd As SqliteCommand = NewCommand(db, Join(tokens), values)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>SELECT ... INTO t: a new table with the columns and column types of the query.</summary>
        Private Function SelectInto(ByVal db As SqliteConnection, ByVal tokens As List(Of String), ByVal values As Object()) As Integer
            Dim intoAt As Integer = FindTop(tokens, "INTO")
            Dim nameAt As Integer = NextToken(tokens, intoAt, 1)
            Dim table As String = Unbracket(tokens(nameAt))
            tokens.RemoveRange(intoAt, nameAt - intoAt + 1)
            Dim result As ResultTable = Read(db, Join(tokens), values, 0, "")
            CreateTable(db, table, result.Columns, result.Types, result.Rows)
            Return result.Rows.Count
        End Function

        Private Function SqlType(ByVal type As DataTypeEnum) As String
            Select Case type
                Case DataTypeEnum.adSmallInt : Return "SMALLINT"
                Case DataTypeEnum.adInteger : Return "INTEGER"
                Case DataTypeEnum.adDouble : Return "DOUBLE"
                Case DataTypeEnum.adDate : Return "DATETIME"
                Case DataTypeEnum.adBoolean : Return "BIT"
                ' Jet compares text without regard to case; COLLATE NOCASE does the same here only
                ' for the ASCII letters A to Z, so accented letters still compare by case.
                Case Else : Return "TEXT COLLATE NOCASE"
            End Select
        End Function

        ''' <summary>A new table with these columns and column types, filled with the rows.</summary>
        Friend Sub CreateTable(ByVal db As SqliteConnection, ByVal table As String, ByVal columns As List(Of String), ByVal types As List(Of DataTypeEnum), ByVal rows As IEnumerable(Of Object()))
            Using cmd As New SqliteCommand("CREATE TABLE [" & table & "] (" & String.Join(", ", columns.Select(Function(c, i) "[" & c & "] " & SqlType(types(i)))) & ")", db)
                cmd.ExecuteNonQuery()
            End Using
            ExecuteEach(db, "INSERT INTO [" & table & "] ([" & String.Join("], [", columns) & "]) VALUES (" & String.Join(", ", columns.Select(Function(c) "?")) & ")", rows)
        End Sub

        ''' <summary>Runs the statement once for each row of values, in one transaction.</summary>
        Private Sub ExecuteEach(ByVal db As SqliteConnection, ByVal sql As String, ByVal rows As IEnumerable(Of Object()))
            Using transaction As SqliteTransaction = db.BeginTransaction()
                For Each row As Object() In rows
                    Using cmd As SqliteCommand = NewCommand(db, sql, row)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                transaction.Commit()
            End Using
        End Sub

        ''' <summary>
        ''' UPDATE a INNER|LEFT JOIN b ON ... SET t.c = ... WHERE ...: the joined rows are read with the rowid of
        ''' the table that is set, then that table is updated row by row.
        ''' </summary>
        Private Function JoinedUpdate(ByVal db As SqliteConnection, ByVal tokens As List(Of String), ByVal setAt As Integer, ByVal values As Object()) As Integer
            Dim whereAt As Integer = FindTop(tokens, "WHERE", setAt)
            Dim setEnd As Integer = If(whereAt < 0, tokens.Count, whereAt)
            Dim targets As New List(Of String)
            Dim expressions As New List(Of String)
            Dim table As String = ""
            Dim depth As Integer = 0
            Dim start As Integer = setAt + 1
            For i As Integer = setAt + 1 To setEnd
                If i < setEnd AndAlso tokens(i) = "(" Then depth += 1
                If i < setEnd AndAlso tokens(i) = ")" Then depth -= 1
                If i = setEnd OrElse (depth = 0 AndAlso tokens(i) = ",") Then
                    Dim eq As Integer = tokens.IndexOf("=", start)
                    Dim column As Integer = NextToken(tokens, eq, -1)
                    If tokens(NextToken(tokens, column, -1)) = "." Then table = Unbracket(tokens(NextToken(tokens, NextToken(tokens, column, -1), -1)))
                    targets.Add("[" & Unbracket(tokens(column)) & "] = ?")
                    expressions.Add(Join(tokens.Skip(eq + 1).Take(i - eq - 1)))
                    start = i + 1
                End If
            Next
            Dim sql As String = "SELECT [" & table & "].rowid, " & String.Join(", ", expressions) & " FROM " &
                Join(tokens.Skip(NextToken(tokens, -1, 1) + 1).Take(setAt - NextToken(tokens, -1, 1) - 1)) &
                If(whereAt < 0, "", Join(tokens.Skip(whereAt)))
            Dim result As ResultTable = Read(db, sql, values, 0, "")
            ExecuteEach(db, "UPDATE [" & table & "] SET " & String.Join(", ", targets) & " WHERE rowid = ?",
                        result.Rows.Select(Function(row) row.Skip(1).Concat({row(0)}).ToArray()))
            Return result.Rows.Count
        End Function

        ''' <summary>Runs a SELECT; on a one-table SELECT the rows keep their rowid so that they can be edited.</summary>
        Friend Function Query(ByVal db As SqliteConnection, ByVal sql As String, ByVal values As Object(), ByVal maxRecords As Integer) As ResultTable
            Dim tokens As List(Of String) = Translate(Tokenize(sql.Trim().TrimEnd(";"c)))
            Dim selectAt As Integer = NextToken(tokens, -1, 1)
            Dim fromAt As Integer = FindTop(tokens, "FROM")
            Dim table As String = ""
            If IsWord(tokens(selectAt), "SELECT") AndAlso fromAt > 0 AndAlso Not IsWord(tokens(NextToken(tokens, selectAt, 1)), "DISTINCT") Then
                Dim nameAt As Integer = NextToken(tokens, fromAt, 1)
                Dim afterName As Integer = NextToken(tokens, nameAt, 1)
                ' Jet can also edit rows of many joined queries; here only a one-table SELECT
                ' without DISTINCT, followed by nothing but WHERE or ORDER, gets rowids, so rows
                ' of any other query carry none.
                If nameAt < tokens.Count AndAlso IsName(tokens(nameAt)) AndAlso (afterName >= tokens.Count OrElse IsWord(tokens(afterName), "WHERE") OrElse IsWord(tokens(afterName), "ORDER")) Then
                    table = Unbracket(tokens(nameAt))
                    tokens.Insert(selectAt + 1, " [" & table & "].rowid AS [__rowid], ")
                End If
            End If
            Return Read(db, Join(tokens), values, maxRecords, table)
        End Function

        Private Function Read(ByVal db As SqliteConnection, ByVal sql As String, ByVal values As Object(), ByVal maxRecords As Integer, ByVal table As String) As ResultTable
            Dim result As New ResultTable With {.BaseTable = table}
            Dim first As Integer = If(table = "", 0, 1)
            Using cmd As SqliteCommand = NewCommand(db, sql, values)
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    Dim declared As New List(Of String)
                    For i As Integer = first To reader.FieldCount - 1
                        result.Columns.Add(reader.GetName(i))
                        declared.Add(reader.GetDataTypeName(i))
                    Next
                    Dim raw As New List(Of Object())
                    Do While reader.Read() AndAlso (maxRecords <= 0 OrElse raw.Count < maxRecords)
                        Dim row(reader.FieldCount - 1) As Object
                        For i As Integer = 0 To reader.FieldCount - 1
                            row(i) = If(reader.IsDBNull(i), DBNull.Value, reader.GetValue(i))
                        Next
                        raw.Add(row)
                    Loop
                    For i As Integer = 0 To result.Columns.Count - 1
                        Dim column As Integer = i + first
                        ' Jet knows each column's type; here a declared type that names none of
                        ' AdoType's words falls back to the type of the column's first non-Null
                        ' value, and a column that is all Null becomes text.
                        result.Types.Add(AdoType(declared(i), raw.Select(Function(r) r(column)).FirstOrDefault(Function(v) Not IsDBNull(v))))
                    Next
                    For Each row As Object() In raw
                        result.RowIds.Add(If(first = 1, row(0), Nothing))
                        result.Rows.Add(Enumerable.Range(0, result.Columns.Count).Select(Function(i) FromStorage(row(i + first), result.Types(i))).ToArray())
                    Next
                End Using
            End Using
            Return result
        End Function

        Private Function AdoType(ByVal declared As String, ByVal sample As Object) As DataTypeEnum
            Dim d As String = If(declared, "").ToUpperInvariant()
            If d.Contains("CHAR") OrElse d.Contains("TEXT") OrElse d.Contains("MEMO") Then Return DataTypeEnum.adVarWChar
            If d.Contains("DATE") OrElse d.Contains("TIME") Then Return DataTypeEnum.adDate
            If d.Contains("SMALLINT") OrElse d.Contains("SHORT") Then Return DataTypeEnum.adSmallInt
            If d.Contains("BIT") OrElse d.Contains("BOOL") Then Return DataTypeEnum.adBoolean
            If d.Contains("INT") OrElse d.Contains("LONG") OrElse d.Contains("COUNTER") Then Return DataTypeEnum.adInteger
            If d.Contains("DOUBLE") OrElse d.Contains("REAL") OrElse d.Contains("FLOAT") OrElse d.Contains("NUM") Then Return DataTypeEnum.adDouble
            If TypeOf sample Is Long OrElse TypeOf sample Is Integer OrElse TypeOf sample Is Short Then Return DataTypeEnum.adInteger
            If TypeOf sample Is Double OrElse TypeOf sample Is Decimal OrElse TypeOf sample Is Single Then Return DataTypeEnum.adDouble
            If TypeOf sample Is Date Then Return DataTypeEnum.adDate
            Return DataTypeEnum.adVarWChar
        End Function

        Private Function FromStorage(ByVal v As Object, ByVal type As DataTypeEnum) As Object
            If IsDBNull(v) Then Return v
            Select Case type
                Case DataTypeEnum.adSmallInt : Return CShort(v)
                Case DataTypeEnum.adInteger : Return If(TypeOf v Is String, v, CInt(v))
                Case DataTypeEnum.adDouble : Return CDbl(v)
                Case DataTypeEnum.adDate : Return If(TypeOf v Is Date, v, Date.Parse(CStr(v), CultureInfo.InvariantCulture))
                Case DataTypeEnum.adBoolean : Return CBool(v)
                Case Else : Return CStr(v)
            End Select
        End Function

        ''' <summary>Writes the edited columns of a row: an INSERT when it has no rowid yet. Returns its rowid.</summary>
        Friend Function WriteRow(ByVal db As SqliteConnection, ByVal table As String, ByVal columns As List(Of String), ByVal edited As Dictionary(Of Integer, Object), ByVal rowId As Object) As Object
            Dim names As List(Of String) = edited.Keys.Select(Function(i) "[" & columns(i) & "]").ToList()
            Dim sql As String
            If rowId Is Nothing Then
                sql = "INSERT INTO [" & table & "] (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", names.Select(Function(n) "?")) & ")"
                If names.Count = 0 Then sql = "INSERT INTO [" & table & "] DEFAULT VALUES"
            Else
                If names.Count = 0 Then Return rowId
                sql = "UPDATE [" & table & "] SET " & String.Join(", ", names.Select(Function(n) n & " = ?")) & " WHERE rowid = ?"
            End If
            Dim values As List(Of Object) = edited.Values.ToList()
            If rowId IsNot Nothing Then values.Add(rowId)
            Using cmd As SqliteCommand = NewCommand(db, sql, values.ToArray())
                cmd.ExecuteNonQuery()
            End Using
            If rowId IsNot Nothing Then Return rowId
            Using cmd As New SqliteCommand("SELECT last_insert_rowid()", db)
                Return cmd.ExecuteScalar()
            End Using
        End Function
    End Module
End Namespace
