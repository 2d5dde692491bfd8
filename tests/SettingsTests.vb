''' <summary>
''' Checks where dGetSetting and dSaveSetting keep values: in the ini section of the chosen
''' department, or in the database per administration giApp when giOpleiding is 0. It also checks
''' that secIniSetStr and secIniGetStr use the ini when their last argument is True and the registry
''' when it is False.
''' </summary>
Public Class SettingsTests
    <Fact>
    Public Sub SettingsOfAChosenDepartmentGoToItsSectionOfTheIni()
        Dim frm As frmKoppeling = MainForm()

        frm.dSaveSetting("Bestand4", "rooster.txt")

        Assert.Equal("rooster.txt", frm.dGetSetting("Bestand4", ""))
        ' Section "Standaard" is the department chosen at start, so the form's setting and the raw
        ' ini read agree.
        Assert.Equal("rooster.txt", secIniGetStr("Standaard", "Bestand4", "", True))
        Assert.Equal("leeg", frm.dGetSetting("Onbekend", "leeg"))
    End Sub

    <Fact>
    Public Sub WithoutDepartmentSettingsGoToTheDatabasePerAdministration()
        Dim frm As frmKoppeling = MainForm()
        Dim department As Short = giOpleiding
        ' A department number of 0 sends settings to the database and not to the ini.
        giOpleiding = 0
        Try
            frm.dSaveSetting("Proef", "Ja")
            ' A stored "Ja" is read back as "1".
            Assert.Equal("1", frm.dGetSetting("Proef", ""))
            frm.dSaveSetting("Proef", "waarde")
            Assert.Equal("waarde", frm.dGetSetting("Proef", ""))
            ' An existing value that is emptied is stored as Null and read back as "".
            frm.dSaveSetting("Proef", "")
            Assert.Equal("", frm.dGetSetting("Proef", "standaard"))
            ' The value was stored under administration 0, so administration 1 does not see it and
            ' gets the default instead.
            giApp = 1
            Assert.Equal("standaard", frm.dGetSetting("Proef", "standaard"))
        Finally
            giApp = 0
            giOpleiding = department
        End Try
    End Sub

    <Fact>
    Public Sub IniAndRegistrySettingsAreReadBack()
        MainForm()

        secIniSetStr("ALGEMEEN", "Proef", "ini-waarde", True)
        ' The key and section are the same, but False writes to the registry, so both values live
        ' side by side.
        secIniSetStr("ALGEMEEN", "Proef", "register-waarde", False)

        Assert.Equal("ini-waarde", secIniGetStr("ALGEMEEN", "Proef", "", True))
        Assert.Equal("register-waarde", secIniGetStr("ALGEMEEN", "Proef", "", False))
        Assert.Equal("standaard", secIniGetStr("ALGEMEEN", "Ontbreekt", "standaard", True))
    End Sub
End Class
