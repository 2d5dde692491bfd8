''' <summary>
''' Runs the whole process from the start button on prepared input files and checks what it leaves
''' behind: the export files, the error log in the data folder, the recorded messages, a saved
''' setting and the database rows. Each test gets the form from MainForm and fills its boxes through
''' ChooseFiles before clicking start. Options a test changes are put back in a Finally block, so
''' later tests on the form see the defaults.
''' </summary>
Public Class AtvoRunTests
    ''' <summary>The @VO files 0-7 and the targets 8-10, in the order of the form's boxes.</summary>
    Friend Shared ReadOnly Files As String() = {"raamwerk.csv", "opl-vak.csv", "doc-vak.csv", "leerling-vak.csv", "timetable.txt", "timetablebasic.txt", "coursechoice.txt", "lesson.txt", "lesgroepen.csv", "basisrooster.csv", "dagrooster.csv"}

    ''' <summary>Chooses the @VO files as a user does, for 4 March 2024.</summary>
    Friend Shared Function ChooseFiles(ByVal frm As frmKoppeling) As String
        Return TestProgram.ChooseFiles(frm, "atvo", 0, Files)
    End Function

    <Fact>
    Public Sub RunWritesTheThreeAtvoFilesAndTheErrorLog()
        Dim frm As frmKoppeling = MainForm()
        Dim folder As String = ChooseFiles(frm)
        ' Cleared so the message checks below see only what this run recorded.
        Messages.Clear()

        frm.cmdStart.PerformClick()

        ' Lesgroepen and basisrooster are named by the run day, while the dagrooster file is named
        ' by the day found in the input, which is why its name is fixed below.
        Dim runDay As String = Today.ToString("dd-MM")
        Assert.Equal({"1,1001,""4A"",301,40", "1,1001,""4A"",302,40", "1,1002,""4B"",301,40"},
                     File.ReadAllLines(Path.Combine(folder, "lesgroepen " & runDay & ".csv")))
        ' Lines are sorted on the lesson field, so the order they are written in does not matter:
        ' the first line splits into 1, 5001, "4A", "1 ", ..., so index 3 holds "1 ", and
        ' dagrooster lines carry an extra leading date field, so there it is index 4.
        Assert.Equal({"1,5001,""4A"",1 ,1,10,1001,301,0,""N""", "1,5001,""4B"",2 ,1,10,1001,301,0,""N""", "1,5002,""4A"",3 ,1,10,1002,302,0,""N"""},
                     File.ReadAllLines(Path.Combine(folder, "basisrooster " & runDay & ".csv")).OrderBy(Function(l) l.Split(","c)(3)).ToArray())
        Assert.Equal({"1,2024-03-04,5001,""4A"",1 ,1,10,1001,301,0,""N""", "1,2024-03-04,5001,""4B"",2 ,1,10,1001,301,0,""N"""},
                     File.ReadAllLines(Path.Combine(folder, "dagrooster 04-03.csv")).OrderBy(Function(l) l.Split(","c)(4)).ToArray())
        Dim log As String = File.ReadAllText(Path.Combine(DataFolder, "Foutverslag.log"))
        Assert.Contains("Vak niet gevonden in leering_vak:  Vak fa, Leerling 1001, Les 4, Klas 4A", log)
        Assert.Contains("Docent XYZ niet gevonden (uit dagrooster).", log)
        Assert.Contains("Ruimte 999 niet gevonden (uit dagrooster).", log)
        Assert.DoesNotContain("gym", log)
        Assert.Contains(Messages, Function(m) m.Contains("Het proces is succesvol uitgevoerd."))
        Assert.NotEqual("", frm.dGetSetting("Bestand_datum4", ""))
        ' The compacted database keeps the import; a doubled tilde splits into both classes.
        Assert.Equal({"4A", "4B"}, Rows("SELECT Klas FROM TimeTable WHERE Les = 6 ORDER BY Klas"))
    End Sub

    <Fact>
    Public Sub UnderscoreRunFindsSubjectIdsWithTheJoinedUpdate()
        Dim frm As frmKoppeling = MainForm()
        Dim folder As String = ChooseFiles(frm)
        frm.chkUnderScore.Checked = True
        Try
            frm.cmdStart.PerformClick()
        Finally
            ' Reset in Finally so that a failing run does not leave the option checked for later
            ' tests.
            frm.chkUnderScore.Checked = False
        End Try

        Assert.Equal({"1,1001,""4A"",301,40", "1,1001,""4A"",302,40", "1,1002,""4B"",301,40"},
                     File.ReadAllLines(Path.Combine(folder, "lesgroepen " & Today.ToString("dd-MM") & ".csv")))
    End Sub

    <Fact>
    Public Sub MissingOrEmptySourceFileGivesItsMessageAndNoExport()
        Dim frm As frmKoppeling = MainForm()
        Dim folder As String = ChooseFiles(frm)
        Messages.Clear()
        ' A blank path gives the not-given message; the empty file written next gives the
        ' empty-file and separator messages on the second click.
        frm.txtCSV(2).Text = " "
        frm.cmdStart.PerformClick()
        File.WriteAllText(Path.Combine(folder, "doc-vak.csv"), "")
        frm.txtCSV(2).Text = Path.Combine(folder, "doc-vak.csv")
        frm.cmdStart.PerformClick()

        ' The first recorded message can hold several parts joined by |, and only the part that
        ' starts with Het is compared.
        Assert.Equal("Het bestand is niet aangegeven.", Messages(0).Split("|"c).First(Function(m) m.StartsWith("Het")))
        Assert.Contains(Messages, Function(m) m.Contains("Het bestand " & frm.txtCSV(2).Text & " is leeg."))
        Assert.Contains(Messages, Function(m) m.Contains("heeft een ongeldig scheidingsteken."))
        Assert.Empty(Directory.GetFiles(folder, "lesgroepen*"))
    End Sub

    <Fact>
    Public Sub DayFileWithoutDatesAndAMissingConversionTableStillGiveTheLogAndItsQuestion()
        Dim frm As frmKoppeling = MainForm()
        Dim folder As String = ChooseFiles(frm)
        Dim dayFile As String = Path.Combine(folder, "timetable.txt")
        ' Blanks the date fields of the day file, and the next line points the conversion-table
        ' setting at a file that does not exist.
        File.WriteAllText(dayFile, File.ReadAllText(dayFile).Replace("2024,3,4", ",,"))
        frm.dSaveSetting("Conversietabel-lokalen", Path.Combine(folder, "ontbreekt.txt"))
        Messages.Clear()
        Try
            frm.cmdStart.PerformClick()
        Finally
            frm.dSaveSetting("Conversietabel-lokalen", "")
        End Try

        Assert.Contains("Vak niet gevonden in leering_vak", File.ReadAllText(Path.Combine(DataFolder, "Foutverslag.log")))
        Assert.Contains(Messages, Function(m) m.Contains("Er zijn fouten geconstateerd"))
        ' The missing table gives no message that names it, yet the log and its question still
        ' appear.
        Assert.DoesNotContain(Messages, Function(m) m.Contains("ontbreekt.txt"))
    End Sub
End Class
