''' <summary>
''' Tests the settings dialog frmInstellingen, the departments dialog frmOpleidingen, the ini-file
''' button and the work-folder chooser. Before each click that opens a modal dialog, the test puts a
''' lambda in Dialog; TestProgram's timer runs that lambda once on the open dialog and then clears
''' it. Tests that change stored settings or globals put the old values back in a Finally, because
''' later tests in the same process start from what is stored.
''' </summary>
Public Class SettingsDialogTests
    <Fact>
    Public Sub InstellingenConvertRoomsFormatHoursAndLeaveTheDateOut()
        Dim frm As frmKoppeling = MainForm()
        ' The returned folder holds both the run's input files and the export files the asserts
        ' read.
        Dim folder As String = AtvoRunTests.ChooseFiles(frm)
        Dialog = Sub(f)
                     Dim settings As frmInstellingen = f
                     settings.txtConversieFile.Text = Path.Combine(folder, "lokalen.txt")
                     ' cmdToevoegen adds an empty row first, and the two room boxes then fill that
                     ' row.
                     settings.cmdToevoegen.PerformClick()
                     settings.txtLokaal(0).Text = "999"
                     settings.txtLokaal(1).Text = "101"
                     ' No focus change happens here, so Validating on the second room box is
                     ' raised by reflection; that event is what writes the row 999,101 into the
                     ' table file.
                     GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(settings.txtLokaal(1), {New ComponentModel.CancelEventArgs()})
                     settings.optUurveldoptie(2).Checked = True
                     ' With the date choice unchecked, the exports keep their plain names,
                     ' dagrooster.csv and lesgroepen.csv, which the asserts below open by name.
                     settings.chkDatumExportbestanden.CheckState = CheckState.Unchecked
                     settings.cmdOk.PerformClick()
                 End Sub
        frm.cmdInstellingen.PerformClick()
        Try
            frm.cmdStart.PerformClick()
        Finally
            frm.dSaveSetting("Conversietabel-lokalen", "")
            frm.dSaveSetting("UurveldOptie", "0")
            frm.dSaveSetting("DatumToevoegen", "1")
        End Try

        Assert.Equal({"999,101"}, File.ReadAllLines(Path.Combine(folder, "lokalen.txt")))
        Assert.Contains("1,2024-03-04,5002,""4A"",03,1,10,1001,302,0,""N""", File.ReadAllLines(Path.Combine(folder, "dagrooster.csv")))
        Assert.True(File.Exists(Path.Combine(folder, "lesgroepen.csv")))
    End Sub

    <Fact>
    Public Sub EditedRoomRowIsWrittenWhenItsBoxIsLeft()
        Dim frm As frmKoppeling = MainForm()
        Dim table As String = Path.Combine(CopyData("atvo"), "lokalen.txt")
        File.WriteAllText(table, "999,101" & vbCrLf)
        frm.dSaveSetting("Conversietabel-lokalen", table)
        ' The lambda is declared as Nothing first so that its own body can hand itself on to
        ' Dialog.
        Dim overwrite As Action(Of Form) = Nothing
        overwrite = Sub(f)
                        ' Any dialog that is not a message box sets this same answer again for the
                        ' next dialog; the first message box is closed with OK.
                        If f.GetType().Name <> "MessageBoxForm" Then
                            Dialog = overwrite
                        Else
                            f.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
                        End If
                    End Sub
        Dialog = Sub(f)
                     Dim settings As frmInstellingen = f
                     ' The focus moves the way a user's would: selecting row 0 loads it, the
                     ' second box is edited, and moving to cmdOk leaves that box, which is when
                     ' the row should be written.
                     settings.lstConversie.Focus()
                     settings.lstConversie.SelectedIndex = 0
                     settings.txtLokaal(1).Focus()
                     settings.txtLokaal(1).Text = "102"
                     settings.cmdOk.Focus()
                     Dialog = overwrite
                     ' The OK click is posted with BeginInvoke, so it runs after this answer
                     ' returns, with the overwrite answer already in Dialog for the message box
                     ' the click opens.
                     settings.BeginInvoke(New MethodInvoker(AddressOf settings.cmdOk.PerformClick))
                 End Sub
        Try
            frm.cmdInstellingen.PerformClick()
        Finally
            frm.dSaveSetting("Conversietabel-lokalen", "")
        End Try

        ' The first line of the table now holds the edited value, 102 in place of 101.
        Assert.Equal("999,102", File.ReadAllLines(table)(0))
    End Sub

    <Fact>
    Public Sub ClosingSavesTheFormsSettingsForTheNextStart()
        ' While the program runs, MainForm() returns the same form each time, so both changes land
        ' on one form.
        MainForm().txtCSV(1).Text = "opleidingen.csv"
        MainForm().chkImporteer(1).CheckState = CheckState.Unchecked

        CloseProgram()

        ' This MainForm() starts a new program, so the box text and check state can only come from
        ' what was saved at closing.
        Assert.Equal("opleidingen.csv", MainForm().txtCSV(1).Text)
        Assert.Equal(CheckState.Unchecked, MainForm().chkImporteer(1).CheckState)
    End Sub

    <Fact>
    Public Sub DepartmentsRefuseEmptyAndDoubleNamesAndFollowTheList()
        MainForm()
        ' The dialog changes the chosen department's number and name globals, so both are kept and
        ' put back in the Finally.
        Dim department As Short = giOpleiding
        Dim name As String = gsOpleiding
        Dim frmOpl As New frmOpleidingen
        frmOpl.cboOpleidingen.Items.Add("Standaard")
        frmOpl.Show()
        ' The list is emptied so that only message boxes from this test are searched below.
        Messages.Clear()
        Try
            ' "" is refused as empty and " standaard " as a double of "Standaard" despite its
            ' spaces and case; only "Bouw" is added, which leaves 2 items.
            For Each naam As String In {"", " standaard ", "Bouw"}
                frmOpl.cmdToevoegen.PerformClick()
                frmOpl.txtAfdeling.Text = naam
                frmOpl.btnAfdelingToevoegen.PerformClick()
            Next
            Assert.Equal(2, frmOpl.cboOpleidingen.Items.Count)
            frmOpl.cmdOk.PerformClick()

            ' After OK the newly added department is chosen as number 2, and its name is stored in
            ' the ini as OPLEIDING2 (True selects the ini).
            Assert.Equal(2, giOpleiding)
            Assert.Equal("Bouw", secIniGetStr("ALGEMEEN", "OPLEIDING2", "", True))
            Assert.Contains(Messages, Function(m) m.Contains("Voer de naam in van de afdeling."))
            Assert.Contains(Messages, Function(m) m.Contains("De afdeling is al toegevoegd aan de lijst."))
        Finally
            ' OPLEIDING2 is emptied and the globals are restored so that later starts still see
            ' one department.
            secIniSetStr("ALGEMEEN", "OPLEIDING2", "", True)
            giOpleiding = department
            gsOpleiding = name
        End Try
    End Sub

    <Fact>
    Public Sub RemovingADepartmentDropsItsSection()
        MainForm()
        ' A [Bouw] section is written into the ini so that removing the department has a section
        ' to drop.
        secIniSetStr("Bouw", "Bestand0", "raamwerk.csv", True)
        Dim frmOpl As New frmOpleidingen
        frmOpl.cboOpleidingen.Items.AddRange({"Standaard", "Bouw"})
        frmOpl.cboOpleidingen.SelectedIndex = 1
        frmOpl.Show()
        ' The removal asks for confirmation, and this answer clicks OK on it.
        Dialog = Sub(box) box.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()

        frmOpl.cmdRemove.PerformClick()
        frmOpl.Close()

        Assert.Equal({"Standaard"}, frmOpl.cboOpleidingen.Items.Cast(Of String)())
        Assert.DoesNotContain("[Bouw]", File.ReadAllText(Path.Combine(DataFolder, "UNTISkoppelingAtvo.ini")))
    End Sub

    <Fact>
    Public Sub InifileButtonCreatesTheIniWhenThereIsNone()
        MainForm()
        Dim ini As String = Path.Combine(DataFolder, "UNTISkoppelingAtvo.ini")
        ' The ini's text is kept so that the Finally can write it back after the button has
        ' created a new ini.
        Dim kept As String = File.ReadAllText(ini)
        File.Delete(ini)
        ' With no ini, the button opens frmOpleidingen; this answer adds "Standaard" and confirms
        ' it, which makes it department 1.
        Dialog = Sub(f)
                     Dim frmOpl As frmOpleidingen = f
                     frmOpl.cmdToevoegen.PerformClick()
                     frmOpl.txtAfdeling.Text = "Standaard"
                     frmOpl.btnAfdelingToevoegen.PerformClick()
                     frmOpl.cmdOk.PerformClick()
                 End Sub
        ' Run calls the private handler by reflection with Nothing for both sender and e.
        Try
            ' The designer hides the button, so its handler is called as a click would.
            Run("cmdInifile_Click", Nothing, Nothing)

            Assert.Contains("aanmaak ini-file=", File.ReadAllText(ini))
            Assert.Equal(1, giOpleiding)
        Finally
            File.WriteAllText(ini, kept)
        End Try
    End Sub

    <Fact>
    Public Sub WerkmapIsStoredAndGetsTheOldFoldersFiles()
        Dim frm As frmKoppeling = MainForm()
        ' The new work folder sits beside DataFolder, under the same name with "-werkmap" added.
        Dim folder As String = Directory.CreateDirectory(DataFolder & "-werkmap").FullName
        Dialog = Sub(f)
                     ' As a user: My Computer, its first disk, then down the folder's path.
                     Dim tree As TreeView = f.Controls.OfType(Of TreeView).Single()
                     Dim node As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "My Computer")
                     node.Expand()
                     node = node.Nodes(0)
                     ' The path is split on "/", so the first disk node is taken as the root and
                     ' each folder name below it is matched by text, one level at a time.
                     For Each part As String In folder.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                         node.Expand()
                         node = node.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = part)
                     Next
                     tree.SelectedNode = node
                     f.Controls.OfType(Of Button).Single(Function(b) b.Text = "OK").PerformClick()
                 End Sub
        Try
            frm.cmdSelectWerkmap.PerformClick()

            ' The chosen folder is stored in the registry and also set in the gsDataFolder global.
            Assert.Equal(folder, getDataDirFromRegister())
            Assert.Equal(folder, gsDataFolder)
            ' The ini from the old work folder has been copied into the new one.
            Assert.True(File.Exists(Path.Combine(folder, "UNTISkoppelingAtvo.ini")))
        Finally
            ' The registry, the global and the box point back at DataFolder so that later tests
            ' keep using it.
            SetDataDirFromRegister(DataFolder)
            gsDataFolder = DataFolder
            frm.txtWerkmap.Text = DataFolder
        End Try
    End Sub
End Class
