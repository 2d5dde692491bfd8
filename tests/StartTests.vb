''' <summary>
''' Checks a plain start: the main form's title and frames, the work folder, and the database and
''' ini the start creates. It also checks that both date pickers show today when no dates are
''' stored, and that the start ends when the program's own database is missing. That last case runs
''' in a process of its own, because the start ends there.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheChosenAdministrationAndDepartment()
        Dim frm As frmKoppeling = MainForm()

        ' The title is built from the administration and department: "Koppeling UNTIS - @VO -
        ' Standaard".
        Assert.Equal("Koppeling UNTIS - @VO - Standaard", frm.Text)
        Assert.True(frm.fraATVOimport.Visible)
        Assert.False(frm.fraNoiseVars.Visible)
        Assert.Equal(DataFolder, frm.txtWerkmap.Text)
        Assert.True(File.Exists(Path.Combine(DataFolder, "UNTISkoppeling.mdb")))
        ' On a first start, "Standaard" is written to the ini as department 1.
        Assert.Contains("OPLEIDING1=Standaard", File.ReadAllText(Path.Combine(DataFolder, "UNTISkoppelingAtvo.ini")))
    End Sub

    <Fact>
    Public Sub StartWithoutStoredDatesShowsToday()
        Dim frm As frmKoppeling = MainForm()

        Assert.Equal(Today, frm.DateTimePicker1.Value.Date)
        Assert.Equal(Today, frm.DateTimePicker2.Value.Date)
    End Sub

    <Fact>
    Public Sub StartEndsWhenTheProgramsDatabaseIsMissing()
        Dim database As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UNTISkoppeling.mdb")
        ' The program's database is renamed rather than deleted, so the class started below can
        ' copy it and this test can put it back.
        File.Move(database, database & ".weg")
        Try
            ' Exit code 0 can only come from the program ending the process at its message,
            ' because if MainForm returns, the class's test fails and the runner exits with 1.
            Assert.Equal(0, UnattendedTests.StartWith("", "CommandLineNoDatabase"))
        Finally
            ' The database gets its name back even when the assert fails, because later tests
            ' start the program again.
            File.Move(database & ".weg", database)
        End Try
    End Sub
End Class

''' <summary>Started without the program's database, though the work folder has one.</summary>
Public Class CommandLineNoDatabase
    <Fact>
    Public Sub TheStartEndsAtItsMessage()
        ' The work folder gets a copy of the renamed database, so only the program's own file is
        ' missing.
        Directory.CreateDirectory(DataFolder)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UNTISkoppeling.mdb.weg"), Path.Combine(DataFolder, "UNTISkoppeling.mdb"))
        MainForm()
        ' This line is reached only if the start carried on past the missing database.
        Assert.True(False, "The start went on without the program's database.")
    End Sub
End Class
