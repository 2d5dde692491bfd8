' Stand-in for the ADODB COM library (ActiveX Data Objects over the Jet OLE DB provider): Connection, Command,
' Recordset and Field run the program's Jet SQL on an SQLite database through Mono.Data.Sqlite (see JetSql.vb).
Imports Mono.Data.Sqlite

Namespace Global.ADODB
    Public Enum CommandTypeEnum
        adCmdText = 1
        adCmdTable = 2
        adCmdStoredProc = 4
        adCmdUnknown = 8
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenUnspecified = -1
        adOpenForwardOnly = 0
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
    End Enum

    Public Enum DataTypeEnum
        adSmallInt = 2
        adInteger = 3
        adDouble = 5
        adDate = 7
        adBoolean = 11
        adVarWChar = 202
    End Enum

    Public Enum EventStatusEnum
        adStatusOK = 1
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Class [Error]
        Public Property Description As String
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

    ''' <summary>Named properties, made on first use (Connection and ADOX.Table properties).</summary>
    Public Class Properties
        Private ReadOnly items As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal name As String) As [Property]
            Get
                ' ADO raises an error for an unknown property name, but this stub creates an empty
                ' property for any name it is asked for.
                If Not items.ContainsKey(name) Then items(name) = New [Property]
                Return items(name)
            End Get
        End Property
    End Class

    Public Class Connection
        Public ReadOnly Property Properties As New Properties
        Public Property Provider As String
        Public Property ConnectionTimeout As Integer
        Public Property CursorLocation As CursorLocationEnum
        Friend Db As SqliteConnection

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(Db Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public Sub Open(Optional ByVal ConnectionString As String = "")
            Dim source As String = JetSql.DataSource(ConnectionString)
            If source = "" Then source = CStr(Properties("Data Source").Value)
            Db = JetSql.OpenDatabase(source)
        End Sub

        Public Sub Close()
            Db.Close()
            Db = Nothing
        End Sub

        Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            RecordsAffected = JetSql.Execute(Db, CommandText, Nothing)
            ' ADO returns a Recordset object, which holds the rows when the statement yields any.
            ' This stub always returns Nothing and ignores Options.
            Return Nothing
        End Function
    End Class

    Public Class Parameter
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property Size As Integer
        Public Property Value As Object
    End Class

    Public Class Parameters
        Private ReadOnly items As New List(Of Parameter)

        Public Sub Append(ByVal p As Parameter)
            items.Add(p)
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Parameter
            Get
                Return items(index)
            End Get
        End Property

        Friend Function Values() As Object()
            Return items.Select(Function(p) p.Value).ToArray()
        End Function
    End Class

    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String
        Public Property CommandType As CommandTypeEnum = CommandTypeEnum.adCmdText
        Public Property CommandTimeout As Integer
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(Optional ByVal Name As String = "", Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional ByVal Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput, Optional ByVal Size As Integer = 0, Optional ByVal Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Size = Size, .Value = Value}
        End Function

        ''' <summary>The SQL to run: the text, or the saved query of that name.</summary>
        Friend Function Sql() As String
            If CommandType = CommandTypeEnum.adCmdStoredProc Then Return JetSql.SavedQuery(ActiveConnection.Db, CommandText)
            Return CommandText
        End Function

        Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Parameters As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            Dim values As Object() = If(Parameters, Me.Parameters.Values())
            RecordsAffected = JetSql.Execute(ActiveConnection.Db, Sql(), values)
            ' As with Connection.Execute, ADO returns a Recordset here, but this stub always
            ' returns Nothing.
            Return Nothing
        End Function
    End Class

    Public Class CommandClass
        Inherits Command
    End Class

    Public Class Field
        Private ReadOnly owner As Recordset
        Private ReadOnly column As Integer

        Friend Sub New(ByVal owner As Recordset, ByVal column As Integer)
            Me.owner = owner
            Me.column = column
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return owner.Table.Columns(column)
            End Get
        End Property

        Public ReadOnly Property Type As DataTypeEnum
            Get
                Return owner.Table.Types(column)
            End Get
        End Property

        Public ReadOnly Property DefinedSize As Integer
            Get
                ' ADO reports the size the column was declared with. This stub gives a fixed size
                ' by type: 255 for every text column, and 8 for booleans, where ADO gives 2.
                Select Case Type
                    Case DataTypeEnum.adVarWChar : Return 255
                    Case DataTypeEnum.adSmallInt : Return 2
                    Case DataTypeEnum.adInteger : Return 4
                    Case Else : Return 8
                End Select
            End Get
        End Property

        Public Property Value As Object
            Get
                Return owner.CurrentRow(column)
            End Get
            Set(ByVal v As Object)
                owner.SetValue(column, v)
            End Set
        End Property
    End Class

    Public Class Fields
        Private ReadOnly owner As Recordset

        Friend Sub New(ByVal owner As Recordset)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return owner.Table.Columns.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Object) As Field
            Get
                If TypeOf index Is String Then
                    Dim i As Integer = owner.Table.Columns.FindIndex(Function(c) String.Equals(c, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If i < 0 Then Throw New ArgumentException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(index))
                    Return New Field(owner, i)
                End If
                Return New Field(owner, CInt(index))
            End Get
        End Property
    End Class

    ''' <summary>A client-side recordset: all rows are read at Open; edits on a one-table SELECT write back to it.</summary>
    Public Class Recordset
        Friend Table As JetSql.ResultTable
        Private position As Integer
        Private edited As New Dictionary(Of Integer, Object)
        Private adding As Boolean
        Private db As SqliteConnection

        Public Property CursorLocation As CursorLocationEnum
        Public Property MaxRecords As Integer

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(Table Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return position >= Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Return position < 0 OrElse Table.Rows.Count = 0
            End Get
        End Property

        ''' <summary>
        ''' CursorType, LockType and Options are ignored, unlike in ADO. A read-only lock still
        ''' allows edits, and RecordCount never gives -1 for a forward-only cursor.
        ''' </summary>
        Public Sub Open(ByVal Source As Object, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As CursorTypeEnum = CursorTypeEnum.adOpenUnspecified, Optional ByVal LockType As LockTypeEnum = LockTypeEnum.adLockUnspecified, Optional ByVal Options As Integer = -1)
            If State = ObjectStateEnum.adStateOpen Then Throw New InvalidOperationException("Operation is not allowed when the object is open.")
            Dim values As Object() = Nothing
            Dim sql As String
            If TypeOf Source Is Command Then
                Dim cmd As Command = DirectCast(Source, Command)
                db = cmd.ActiveConnection.Db
                sql = cmd.Sql()
                values = cmd.Parameters.Values()
            Else
                db = DirectCast(ActiveConnection, Connection).Db
                sql = CStr(Source)
            End If
            Table = JetSql.Query(db, sql, values, MaxRecords)
            position = 0
        End Sub

        Public Sub Close()
            ' Closing an already closed recordset raises an error in ADO but does nothing here,
            ' and pending edits are neither saved nor refused.
            Table = Nothing
        End Sub

        Public Sub MoveNext()
            If edited.Count > 0 Then Update()
            ' ADO raises an error when MoveNext is called while EOF is already true; this stub
            ' just moves further past the end.
            position += 1
        End Sub

        Friend ReadOnly Property CurrentRow As Object()
            Get
                If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
                Return Table.Rows(position)
            End Get
        End Property

        Friend Sub SetValue(ByVal column As Integer, ByVal v As Object)
            If Table.BaseTable = "" Then Throw New InvalidOperationException("The recordset cannot be updated.")
            If v Is Nothing Then v = DBNull.Value
            CurrentRow(column) = v
            edited(column) = v
        End Sub

        Public Sub AddNew()
            If edited.Count > 0 Then Update()
            Table.Rows.Add(Enumerable.Repeat(Of Object)(DBNull.Value, Table.Columns.Count).ToArray())
            Table.RowIds.Add(Nothing)
            position = Table.Rows.Count - 1
            adding = True
        End Sub

        Public Sub Update()
            Table.RowIds(position) = JetSql.WriteRow(db, Table.BaseTable, Table.Columns, edited, If(adding, Nothing, Table.RowIds(position)))
            edited.Clear()
            adding = False
        End Sub
    End Class

    Public Class RecordsetClass
        Inherits Recordset
    End Class
End Namespace
