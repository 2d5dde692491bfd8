''' <summary>
''' Drives the main form started for the Noise administration (app 2) the way a user would, and
''' checks what it writes and what it keeps. One test fills four file boxes and the noise variables,
''' clicks start, and compares the written basis and dag files line by line. One feeds key presses
''' to the sequence-number box through the protected OnKeyPress. One restarts the program to see the
''' entered values return. MainForm(2) closes a program running for another administration and
''' starts it again, so each test runs in Noise.
''' </summary>
Public Class NoiseRunTests
    <Fact>
    Public Sub RunWritesTheNoiseFilesWithDayNamesDatesAndTypedCodes()
        Dim frm As frmKoppeling = MainForm(2)
        ' CopyData gives a fresh copy of the noise data, dated now, and the run overwrites
        ' basis.txt and dag.txt inside that copy, so the asserts below read only this run's
        ' output.
        Dim folder As String = CopyData("noise")
        frm.txtCSV(4).Text = Path.Combine(folder, "timetable.txt")
        frm.txtCSV(5).Text = Path.Combine(folder, "timetablebasic.txt")
        frm.txtCSV(9).Text = Path.Combine(folder, "basis.txt")
        frm.txtCSV(10).Text = Path.Combine(folder, "dag.txt")
        ' Only these four boxes are checked for import; the literals become Short to match the
        ' indexer.
        For Each i As Short In {4, 5, 9, 10}
            frm.chkImporteer(i).Checked = True
        Next
        frm.txtNoiseVolgnr.Text = "12"
        frm.txtNoiseBSWRcode.Text = "B5"
        ' The apostrophe in "R'1" shows that the code is written into both files as typed, inside
        ' double quotes.
        frm.txtNoiseRoostercode.Text = "R'1"
        frm.DateTimePicker1.Value = New Date(2024, 3, 4)
        frm.DateTimePicker2.Value = New Date(2024, 3, 5)

        frm.cmdStart.PerformClick()

        ' basis.txt carries a day name per lesson: 4 March 2024 is a Monday (MA) and 5 March a
        ' Tuesday (DI), which are the two dates picked above.
        Assert.Equal({"12,""I"",""N"",""B5"","""","""",""MA"",1,1,"""","""","""","""","""","""","""","""","""","""",""101"","""",""DOC"",""JAN"",""R'1"",""4A"",""ne""",
                      "12,""I"",""N"",""B5"","""","""",""DI"",3,3,"""","""","""","""","""","""","""","""","""","""",""102"","""",""DOC"",""PIE"",""R'1"",""4B"",""wi"""},
                     File.ReadAllLines(Path.Combine(folder, "basis.txt")))
        ' dag.txt writes the same two lessons with their dates as ddMMyyyy, so 4 March 2024
        ' becomes "04032024", in three fields each.
        Assert.Equal({"12,""I"",""N"","""","""","""","""","""","""","""","""",""04032024"",1,1,""04032024"",""04032024"","""","""","""",""101"","""",""DOC"",""JAN"",""R'1"",""4A"",""ne""",
                      "12,""I"",""N"","""","""","""","""","""","""","""","""",""05032024"",3,3,""05032024"",""05032024"","""","""","""",""102"","""",""DOC"",""PIE"",""R'1"",""4B"",""wi"""},
                     File.ReadAllLines(Path.Combine(folder, "dag.txt")))
    End Sub

    <Fact>
    Public Sub VolgnummerTakesOnlyDigitsAndBackspace()
        Dim frm As frmKoppeling = MainForm(2)
        Dim press = Function(c As Char)
                        Dim e As New KeyPressEventArgs(c)
                        ' OnKeyPress is protected, so it is called through reflection; Handled set
                        ' to True means the box refused the key.
                        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.txtNoiseVolgnr, {e})
                        Return e.Handled
                    End Function

        Assert.True(press("a"c))
        Assert.False(press("7"c))
        ' ChrW(8) is the backspace character, which must pass like a digit.
        Assert.False(press(ChrW(8)))
    End Sub

    <Fact>
    Public Sub NoiseVariablesAndFilesAreShownAgainAfterARestart()
        Dim frm As frmKoppeling = MainForm(2)
        frm.txtNoiseVolgnr.Text = "34"
        frm.txtNoiseBSWRcode.Text = "B6"
        frm.txtNoiseRoostercode.Text = "R2"
        frm.txtCSV(9).Text = "basis.txt"

        ' CloseProgram closes the form as a user does and drops it, so MainForm(2) builds a new
        ' form that has to read the values back from storage.
        CloseProgram()
        frm = MainForm(2)

        Assert.Equal("Koppeling UNTIS - Noise - Standaard", frm.Text)
        Assert.Equal({"34", "B6", "R2", "basis.txt"}, {frm.txtNoiseVolgnr.Text, frm.txtNoiseBSWRcode.Text, frm.txtNoiseRoostercode.Text, frm.txtCSV(9).Text})
        ' The sixth file box, txtCSV(6), stays hidden when the program starts for Noise.
        Assert.False(frm.txtCSV(6).Visible)
    End Sub
End Class
