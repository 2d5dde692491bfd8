Public Class UnattendedTests
    ''' <summary>Runs the tests of one CommandLine class in a new process started with the given command line.</summary>
    Friend Shared Function StartWith(ByVal commandLine As String, ByVal testClass As String) As Integer
        ' The entry assembly is the test runner itself; its path is quoted and the command line
        ' follows it.
        Dim start As New ProcessStartInfo("mono", """" & Reflection.Assembly.GetEntryAssembly().Location & """ " & commandLine) With {.UseShellExecute = False}
        start.EnvironmentVariables("UNTIS_TEST_CLASS") = testClass
        Using p As Process = Process.Start(start)
            ' A start that hangs is killed after 180000 ms, which is three minutes.
            If Not p.WaitForExit(180000) Then p.Kill()
            Return p.ExitCode
        End Using
    End Function

    <Fact>
    Public Sub AutomaticRunWaitsFiveTicksAfterANewerFileThenRuns()
        Dim frm As frmKoppeling = MainForm()
        Dim folder As String = AtvoRunTests.ChooseFiles(frm)
        ' Both timers get 20 ms intervals, so the ticks counted before a run pass quickly.
        frm.tmr.Interval = 20
        frm.tmrWachten.Interval = 20
        Messages.Clear()

        frm.chkAutomatischUitvoeren.CheckState = CheckState.Checked
        Try
            ' CopyData made the input files newer than any run, which is what the automatic run
            ' waits for; WaitUntil keeps timers ticking in a modal loop for up to 60 seconds.
            WaitUntil(Function() Directory.GetFiles(folder, "dagrooster*").Length > 0, 60)
        Finally
            ' The automatic run is switched off even on failure, so it does not go on into later
            ' tests.
            frm.chkAutomatischUitvoeren.CheckState = CheckState.Unchecked
        End Try

        ' Exactly one dagrooster file and no message box means a single run with no questions
        ' asked.
        Assert.Single(Directory.GetFiles(folder, "dagrooster*"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub AutomaticRunChoiceIsRestoredAtTheNextStart()
        MainForm().chkAutomatischUitvoeren.CheckState = CheckState.Checked
        ' The timer is stopped so that no run starts before closing; the checked state is still
        ' saved.
        MainForm().tmr.Enabled = False
        CloseProgram()

        Assert.Equal(CheckState.Checked, MainForm().chkAutomatischUitvoeren.CheckState)
        ' The choice is cleared again so that later starts do not run automatically.
        MainForm().chkAutomatischUitvoeren.CheckState = CheckState.Unchecked
    End Sub

    <Fact>
    Public Sub StartWithAllDepartmentsRunsEachInTurn()
        ' The command line "A" stands for all departments in turn.
        Assert.Equal(0, StartWith("A", "CommandLineAll"))
    End Sub

    <Fact>
    Public Sub StartWithADepartmentNumberOpensItWithoutDialog()
        ' The command line "2" chooses the second department, Twee.
        Assert.Equal(0, StartWith("2", "CommandLineNumber"))
    End Sub
End Class

''' <summary>Two departments, Een and Twee, each with its own @VO files.</summary>
Friend Module Departments
    Public Function Prepare() As String()
        Directory.CreateDirectory(DataFolder)
        Dim folders As New List(Of String)
        ' The departments are numbered in this order, so number 2 is Twee.
        Dim ini As New List(Of String) From {"[ALGEMEEN]", "OPLEIDING1=Een", "OPLEIDING2=Twee"}
        For Each department As String In {"Een", "Twee"}
            ' CopyData always copies into the same "atvo" folder, so each copy is moved to its
            ' department's folder before the next call.
            Dim source As String = CopyData("atvo")
            Dim folder As String = Path.Combine(DataFolder, department)
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
            Directory.Move(source, folder)
            folders.Add(folder)
            ini.Add("[" & department & "]")
            ' Keys 0 to 10 give eleven files, Bestand0 to Bestand10, each marked for import.
            For i As Integer = 0 To 10
                ini.Add("Bestand" & i & "=" & Path.Combine(folder, AtvoRunTests.Files(i)))
                ini.Add("Importerenbestand" & i & "=1")
            Next
        Next
        File.WriteAllLines(Path.Combine(DataFolder, "UNTISkoppelingAtvo.ini"), ini)
        Return folders.ToArray()
    End Function
End Module

Public Class CommandLineAll
    <Fact>
    Public Sub BothDepartmentsAreExportedWithoutAClick()
        Dim folders As String() = Departments.Prepare()
        Dim frm As frmKoppeling = MainForm()
        frm.tmr.Interval = 20
        frm.tmrWachten.Interval = 20

        ' The wait ends at the second department's lesgroepen file, within 90 seconds; the first
        ' department's output is checked afterwards.
        WaitUntil(Function() Directory.GetFiles(folders(1), "lesgroepen*").Length > 0, 90)

        Assert.Single(Directory.GetFiles(folders(0), "lesgroepen*"))
        Assert.Single(Directory.GetFiles(folders(1), "lesgroepen*"))
        Assert.Empty(Messages)
    End Sub
End Class

Public Class CommandLineNumber
    <Fact>
    Public Sub TheDepartmentOpensWithoutDialog()
        Dim folders As String() = Departments.Prepare()
        Dim frm As frmKoppeling = MainForm()

        Assert.Equal("Koppeling UNTIS - @VO - Twee", frm.Text)
        Assert.Equal(Path.Combine(folders(1), "raamwerk.csv"), frm.txtCSV(0).Text)
        ' A start with a department number leaves the automatic-run timer off.
        Assert.False(frm.tmr.Enabled)
    End Sub
End Class
