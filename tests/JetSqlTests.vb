''' <summary>The Jet SQL the program runs gives Jet's results (on the stand-in's SQLite).</summary>
Public Class JetSqlTests
    <Fact>
    Public Sub AttachedTextFileIsReadAsSchemaIniSays()
        MainForm()
        Dim folder As String = Path.Combine(DataFolder, "koppelen")
        Directory.CreateDirectory(folder)
        ' The quoted field keeps its semicolon, a missing or empty second field reads as Null, and
        ' the empty line gives no row, so three rows come back from four lines.
        File.WriteAllLines(Path.Combine(folder, "kamers.txt"), {"101;""1;01""", "102;", "", "103"})
        Dim names(8) As String
        Dim formats(8) As String
        names(8) = "kamers.txt"
        formats(8) = "Delimited(;)"

        Assert.True(Run("MakeSchemaIni", Path.Combine(folder, "Schema.ini"), names, formats))
        Run("DoAttach", Path.Combine(folder, "kamers.txt"), "tempKamers")

        Assert.True(Run("IsTable", "tempKamers"))
        Assert.False(Run("IsTable", "tempOnbekend"))
        Assert.Equal({"101|1;01", "102|Null", "103|Null"}, Rows("SELECT lokaal, lokaal2 FROM tempKamers"))
        ' Attaching again replaces the table.
        Run("DoAttach", Path.Combine(folder, "kamers.txt"), "tempKamers")
        Assert.Equal(3, Rows("SELECT * FROM tempKamers").Length)
    End Sub

    <Fact>
    Public Sub ExportQuotesTextLeavesNumbersBareAndWritesDatesAsDays()
        MainForm()
        Dim csv As String = Path.Combine(DataFolder, "export.csv")
        Database().Execute("DELETE * FROM TimeTable")
        ' Jet reads a #..# literal month first, which the year-month-day field of the expected
        ' line checks.
        Database().Execute("INSERT INTO TimeTable (Datum, Les, Klas, Uur) VALUES (#03/04/2024#, 12, '4A', 3)")
        If Run("IsTable", "tempExport") Then Database().Execute("DROP TABLE tempExport")
        ' Lesgroepcode stays Null, so Jet's & turns it into nothing in Groep and it becomes the
        ' empty last field, while Format gives Uur as the two-digit text 03.
        Database().Execute("SELECT TimeTable.Datum, Les, Klas & '-' & Lesgroepcode AS Groep, Format(Uur,'00') AS Leseenheid, Lesgroepcode INTO tempExport FROM TimeTable WHERE Datum >= #03/04/2024#")

        Run("DoExportToCSV", "tempExport", csv, False, "", False)
        Assert.Equal({"2024-03-04,12,""4A-"",03,"}, File.ReadAllLines(csv))
        ' With the fourth argument True, the same Null text field is written as an empty quoted
        ' string instead of nothing.
        Run("DoExportToCSV", "tempExport", csv, True, "", False)
        Assert.Equal({"2024-03-04,12,""4A-"",03,"""""}, File.ReadAllLines(csv))
    End Sub

    <Fact>
    Public Sub TildeClassesMatchWholeClassesWhenFilteringHashLessons()
        MainForm()
        Dim db As ADODB.Connection = Database()
        db.Execute("DELETE * FROM TimeTable")
        db.Execute("DELETE * FROM TimeTableBasic")
        db.Execute("DELETE * FROM Lesson")
        db.Execute("DELETE * FROM CourseChoice")
        ' Each row whose class list holds 2A as a whole class, in either case, is dropped below,
        ' as is the plain 2A; 12A and 2B~3C stay, so 12A is not taken for 2A.
        For Each klas As String In {"1C~2A~3D", "2a~2B", "1C~2A", "12A", "2A", "2B~3C", "3A~3B", "3A~3C", "3B~3C", "4A~4B", "4B~4C", "5A~5B", "5B~5C"}
            db.Execute("INSERT INTO TimeTable (Les, Klas, Docent, Vak, Lokaal) VALUES (7, '" & klas & "', 'JAN', 'ne', '101~102')")
        Next
        ' This lesson, with # in Regeltekst1 and class 2A, ends up removed along with its course
        ' choice.
        db.Execute("INSERT INTO Lesson (Lesnr, Klas, Docent, Vak, Regeltekst1) VALUES (7, '2A', 'JAN', 'ne', '#')")
        db.Execute("INSERT INTO CourseChoice (leerlingafk, Lesnr, Vak, Klas) VALUES (1001, 7, 'ne', '2A')")

        MainForm().DoCheckForTilde()
        MainForm().DoFilterRecords()

        Assert.Equal({"12A", "2B~3C", "3A~3B", "3A~3C", "3B~3C", "4A~4B", "4B~4C", "5A~5B", "5B~5C"}, Rows("SELECT Klas FROM TimeTable ORDER BY Klas"))
        Assert.Empty(Rows("SELECT * FROM CourseChoice"))
        Assert.Empty(Rows("SELECT * FROM Lesson"))

        ' A room list splits into one row per room.
        Run("DoSplitsTimeTableVoorTildeLokalen")
        ' The lowercase 12a in the query still finds the stored 12A, since Jet compares text
        ' without regard to case.
        Assert.Equal({"101|12A", "102|12A"}, Rows("SELECT Lokaal, Klas FROM TimeTable WHERE Klas = '12a' ORDER BY Lokaal"))
        Assert.Empty(Rows("SELECT * FROM TimeTable WHERE Lokaal LIKE '%~%'"))
    End Sub

    <Fact>
    Public Sub CompactingLeavesAnOpenDatabaseAndNoTemporaryFile()
        MainForm()
        Dim before As ADODB.Connection = Database()

        Run("DoCompress")

        ' Compacting opens a new connection, so the one taken before it is not what Database
        ' returns afterwards.
        Assert.NotSame(before, Database())
        Assert.Equal(ADODB.ObjectStateEnum.adStateOpen, Database().State)
        Assert.False(File.Exists(Path.Combine(DataFolder, "UNTISkoppeling.tmp")))
        Assert.True(Run("IsTable", "Settings"))
    End Sub
End Class
