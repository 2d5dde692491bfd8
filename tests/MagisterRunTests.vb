''' <summary>
''' Runs the form in the setup that MainForm(1) picks, on the four text files and their three
''' targets, and checks the three export files and the split database rows. The files come from
''' AtvoRunTests.Files from the fifth entry on, starting at box 4. The second test answers the
''' replace-settings dialog through the Dialog hook and then resets the three saved settings it
''' changed.
''' </summary>
Public Class MagisterRunTests
    Private Shared Function ChooseFiles(ByVal frm As frmKoppeling) As String
        Return TestProgram.ChooseFiles(frm, "magister", 4, AtvoRunTests.Files.Skip(4).ToArray())
    End Function

    ''' <summary>
    ''' Sorting puts the lines in a fixed order, so the comparisons hold whatever order the rows are
    ''' written in.
    ''' </summary>
    Private Shared Function Lines(ByVal file As String) As String()
        Return IO.File.ReadAllLines(file).OrderBy(Function(l) l).ToArray()
    End Function

    <Fact>
    Public Sub RunSplitsTildesAndWritesTheThreeMagisterFiles()
        Dim frm As frmKoppeling = MainForm(1)
        Assert.Equal("Koppeling UNTIS - Magister - Standaard", frm.Text)
        Dim folder As String = ChooseFiles(frm)

        frm.cmdStart.PerformClick()

        Dim runDay As String = Today.ToString("dd-MM")
        ' The tilde lesson keeps 4A~4B as one class in lesgroepen and basisrooster, with group
        ' code 4ne, but the dagrooster below gets one line for 4A and one for 4B.
        Assert.Equal({"1001,""4ne"",""4A~4B"",""ne""", "1002,""4A"",""4A"",""wi"""}, Lines(Path.Combine(folder, "lesgroepen " & runDay & ".csv")))
        Assert.Equal({"1,1,1,""4A~4B"",""JAN"",""ne"",""101"",""4ne"",""""", "1,2,2,""4A"",""PIE"",""wi"",""101"",""4A"",""""",
                      "1,2,2,""4A"",""PIE"",""wi"",""102"",""4A"",""""", "1,3,3,""4B"",""KOK"",""gs"",""103"",""4B"","""""},
                     Lines(Path.Combine(folder, "basisrooster " & runDay & ".csv")))
        Assert.Equal({"""20240304"",1,""4A"",""JAN"",""ne"",""101"",1,""4ne"",""""", """20240304"",1,""4B"",""JAN"",""ne"",""101"",1,""4ne"",""""",
                      """20240304"",2,""4A"",""PIE"",""wi"",""101"",2,""4A"",""""", """20240304"",2,""4A"",""PIE"",""wi"",""102"",2,""4A"",""""",
                      """20240304"",3,""4B"",""KOK"",""gs"",""103"",3,""4B"","""""},
                     Lines(Path.Combine(folder, "dagrooster 04-03.csv")))
        Assert.Equal({"4A", "4B"}, Rows("SELECT Klas FROM TimeTable WHERE Les = 5 ORDER BY Klas"))
    End Sub

    <Fact>
    Public Sub ReplaceSettingsBlankCodesAndOptionsChangeTheExports()
        Dim frm As frmKoppeling = MainForm(1)
        Dim folder As String = ChooseFiles(frm)
        Dim shown As String = Nothing
        ' Dialog receives the shown replace-settings form: box 1 is read into shown (asserted
        ' empty below), set to KOK, and both options are checked before OK saves them.
        Dialog = Sub(f)
                     Dim settings As frmVervangInstellingen = f
                     shown = settings.txtVars(1).Text
                     settings.txtVars(1).Text = "KOK"
                     settings.chkExporteerOnvolledigeLessen.Checked = True
                     settings.chkLesgroepCodeOpKlas.Checked = True
                     settings.cmdOk.PerformClick()
                 End Sub
        frm.cmdVervangInstellingen.PerformClick()
        Try
            frm.cmdStart.PerformClick()
        Finally
            frm.dSaveSetting("VAR-VERVANGEN1", "")
            frm.dSaveSetting("EXPORTEER-ONVOLLEDIGE-LESSEN", "0")
            frm.dSaveSetting("EXPORTEER-LESGROEPCODE-IPV-KLAS", "0")
        End Try

        Assert.Equal("", shown)
        ' Against the first test, lesson 1 has a single line with 4ne as its class, KOK's lines
        ' lose their teacher, and lesson 4, which has no room, is now exported.
        Assert.Equal({"""20240304"",1,""4ne"",""JAN"",""ne"",""101"",1,""4ne"",""""", """20240304"",2,""4A"",""PIE"",""wi"",""101"",2,""4A"",""""",
                      """20240304"",2,""4A"",""PIE"",""wi"",""102"",2,""4A"",""""", """20240304"",3,""4B"","""",""gs"",""103"",3,""4B"",""""",
                      """20240304"",4,""4B"","""",""gs"","""",4,""4B"","""""},
                     Lines(Path.Combine(folder, "dagrooster 04-03.csv")))
    End Sub
End Class
