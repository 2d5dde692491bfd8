Public Class StartTests
    <Fact>
    Public Sub StartShowsTheChosenAdministrationAndDepartment()
        Dim frm As frmKoppeling = MainForm()

        Assert.Equal("Koppeling UNTIS - @VO - Standaard", frm.Text)
        Assert.True(frm.fraATVOimport.Visible)
        Assert.False(frm.fraNoiseVars.Visible)
        Assert.Equal(DataFolder, frm.txtWerkmap.Text)
        Assert.True(File.Exists(Path.Combine(DataFolder, "UNTISkoppeling.mdb")))
        Assert.Contains("OPLEIDING1=Standaard", File.ReadAllText(Path.Combine(DataFolder, "UNTISkoppelingAtvo.ini")))
    End Sub

    <Fact>
    Public Sub StartWithoutStoredDatesShowsToday()
        Dim frm As frmKoppeling = MainForm()

        Assert.Equal(Today, frm.DateTimePicker1.Value.Date)
        Assert.Equal(Today, frm.DateTimePicker2.Value.Date)
    End Sub
End Class
