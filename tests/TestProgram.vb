Imports System.Reflection

''' <summary>
''' Starts the program once, as a user does: a stored work folder and choice of administration, the department
''' chosen in frmOpleidingen, the main form shown. Dialogs the program opens are answered by Answer.
''' </summary>
Friend Module TestProgram
    Public ReadOnly DataFolder As String = Path.Combine(Path.GetTempPath(), "untis-tests-" & Process.GetCurrentProcess().Id)
    Private started As Boolean

    ''' <summary>The texts of the message boxes the program showed; each is closed (No, Cancel) once read.</summary>
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>What to do with a dialog when it opens (from a timer, as a user would).</summary>
    Public Answer As Action(Of Form) = AddressOf AnswerAsUser

    ''' <summary>How a test answers the next dialog the program opens.</summary>
    Public Dialog As Action(Of Form)

    Public Sub AnswerAsUser(ByVal f As Form)
        If Dialog IsNot Nothing Then
            Dim answer As Action(Of Form) = Dialog
            Dialog = Nothing
            answer(f)
        ElseIf TypeOf f Is frmOpleidingen Then
            DirectCast(f, frmOpleidingen).cmdOk.PerformClick()
        ElseIf f.GetType().Name = "MessageBoxForm" Then
            Messages.Add(String.Join("|", f.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
            f.Close()
        End If
    End Sub

    ''' <summary>A fresh copy of a folder of test data, its files newer than any run so far.</summary>
    Public Function CopyData(ByVal name As String) As String
        Dim target As String = Path.Combine(DataFolder, name)
        If Directory.Exists(target) Then Directory.Delete(target, True)
        Directory.CreateDirectory(target)
        For Each f As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name))
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)))
            File.SetLastWriteTime(Path.Combine(target, Path.GetFileName(f)), Now)
        Next
        Return target
    End Function

    Private WithEvents answerer As New Timer With {.Interval = 50}

    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal Then Answer(f)
        Next
    End Sub

    ''' <summary>The main form, started for the administration app (0 @VO, 1 Magister, 2 Noise).</summary>
    Public Function MainForm(Optional ByVal app As Short = 0) As frmKoppeling
        If started AndAlso giApp <> app Then CloseProgram()
        If Not started Then
            started = True
            Directory.CreateDirectory(DataFolder)
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\UNTISkoppeling\").SetValue("Werkmap", DataFolder)
            secIniSetStr("ALGEMEEN", "Opstarten", CStr(app), False)
            answerer.Start()
            Global.UNTISkoppelingen.My.MyProject.Forms.frmKoppeling.Show()
        End If
        Return Global.UNTISkoppelingen.My.MyProject.Forms.frmKoppeling
    End Function

    ''' <summary>Closes the main form as a user does; the next MainForm starts the program again.</summary>
    Public Sub CloseProgram()
        Global.UNTISkoppelingen.My.MyProject.Forms.frmKoppeling.Close()
        Global.UNTISkoppelingen.My.MyProject.Forms.frmKoppeling = Nothing
        started = False
    End Sub

    ''' <summary>Chooses a fresh copy of the data's files in the boxes from first on, checked, for 4 March 2024.</summary>
    Public Function ChooseFiles(ByVal frm As frmKoppeling, ByVal data As String, ByVal first As Short, ByVal files As String()) As String
        Dim folder As String = CopyData(data)
        For i As Short = 0 To files.Length - 1
            frm.txtCSV(first + i).Text = Path.Combine(folder, files(i))
            frm.chkImporteer(first + i).Checked = True
        Next
        frm.DateTimePicker1.Value = New Date(2024, 3, 4)
        frm.DateTimePicker2.Value = New Date(2024, 3, 4)
        Return folder
    End Function

    ''' <summary>Lets the program's timers run (in a modal loop, as while a dialog is open) until done or the time is up.</summary>
    Public Sub WaitUntil(ByVal done As Func(Of Boolean), ByVal seconds As Integer)
        Dim until As Date = Now.AddSeconds(seconds)
        Using waiting As New Form With {.ShowInTaskbar = False}, check As New Timer With {.Interval = 50}
            AddHandler check.Tick, Sub() If done() OrElse Now > until Then waiting.Close()
            check.Start()
            waiting.ShowDialog()
        End Using
    End Sub

    ''' <summary>The main form's open database.</summary>
    Public Function Database() As ADODB.Connection
        Return GetType(frmKoppeling).GetField("conImport", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(MainForm())
    End Function

    ''' <summary>The rows of a query on the main form's database, one string a row.</summary>
    Public Function Rows(ByVal sql As String) As String()
        Dim rs As New ADODB.Recordset
        Dim result As New List(Of String)
        rs.Open(sql, Database(), ADODB.CursorTypeEnum.adOpenStatic)
        Do While Not rs.EOF
            result.Add(String.Join("|", Enumerable.Range(0, rs.Fields.Count).Select(Function(i) If(IsDBNull(rs.Fields(i).Value), "Null", CStr(rs.Fields(i).Value)))))
            rs.MoveNext()
        Loop
        rs.Close()
        Return result.ToArray()
    End Function

    ''' <summary>Calls a private member of the main form.</summary>
    Public Function Run(ByVal name As String, ParamArray args As Object()) As Object
        Return GetType(frmKoppeling).InvokeMember(name, BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance, Nothing, MainForm(), args)
    End Function
End Module
