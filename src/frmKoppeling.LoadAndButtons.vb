' Runs the main window that converts timetable files for one of three target applications (giApp
' 0, 1 or 2). At load it chooses giApp, adapts the layout, creates that application's ini file if
' it is missing, and picks which OPLEIDINGn entries to process, either from the command line or
' from a selection dialog. Button handlers choose input and output files, open dialogs and the
' log, and run DoImportTables behind a progress bar. DoLayOut must run before any ini path is
' built, because it sets gsAppINI. When tmr is enabled at load, an import starts at once if
' CheckOnNewFile finds a newer source file.
#Region "Imports"

Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
#End Region

Partial Friend Class frmKoppeling
    Inherits System.Windows.Forms.Form
#Region "Declarations"

#End Region


    ''' <summary>
    ''' Every change of this checkbox goes through Settimer, including the change made from the
    ''' stored setting during load.
    ''' </summary>
    Private Sub chkAutomatischUitvoeren_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutomatischUitvoeren.CheckStateChanged
        Settimer()
    End Sub
    ''' <summary>
    ''' Restarts the minute count and ties the minute indicator and the timer to the checkbox. With
    ''' Option Strict Off the CheckState converts to Boolean, so Unchecked gives False and Checked
    ''' or Indeterminate give True.
    ''' </summary>
    Private Sub Settimer()
        giMinuten = 0
        pctMinuten.Visible = chkAutomatischUitvoeren.CheckState
        tmr.Enabled = chkAutomatischUitvoeren.CheckState
        If chkAutomatischUitvoeren.CheckState Then
        End If
    End Sub
    
    
    ''' <summary>
    ''' Writing the current time under ALGEMEEN/"aanmaak ini-file" creates the ini file if it is
    ''' absent. GetOpleiding then finds the file, disables this button and goes on to choose a
    ''' training entry.
    ''' </summary>
    Private Sub cmdInifile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInifile.Click
        Dim Resultaat As Integer

        Resultaat = WritePrivateProfileString("ALGEMEEN", "aanmaak ini-file", Now, getDataDir & gsAppINI & ".ini")
        If Resultaat = 0 Then
        End If

        Call GetOpleiding()
    End Sub
	
    Private Sub cmdInstellingen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInstellingen.Click
        frmInstellingen.ShowDialog()
    End Sub
	
    ''' <summary>
    ''' Notepad opens only when sLogPath is set and Dir finds the file. The path is quoted so that
    ''' spaces in it survive the shell command line.
    ''' </summary>
    Private Sub cmdLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLog.Click
        Dim Resultaat As Integer
        If Not sLogPath = "" Then
            If Not Dir(sLogPath) = "" Then
                Resultaat = VB.Shell("Notepad.exe """ & sLogPath & """", AppWinStyle.NormalFocus)
                If Resultaat = 0 Then
                End If
            End If
        End If
    End Sub
	
    ''' <summary>
    ''' Buttons 0 to 10 form one control array, each paired with the txtCSV and chkImporteer of the
    ''' same index. Indices 0 to 3 pick CSV input, 4 to 7 pick text timetable input, and 8 to 10
    ''' name output files through the save dialog.
    ''' </summary>
    Private Sub cmdSelectFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectFile.Click
        Dim Index As Short = cmdSelectFile.GetIndex(eventSender)


        ' Any error, for example one raised by a dialog, ends the handler by moving focus to the
        ' matching text box.
        On Error GoTo ErrorHandler

        Select Case Index
            Case 0 To 3
                'importeren

                CDialogOpen.CheckFileExists = True
                CDialogOpen.CheckPathExists = True
                CDialogOpen.ShowReadOnly = False
                CDialogOpen.Title = "Selecteer het te importeren @VO bestand " & chkImporteer(Index).Text
                CDialogOpen.DefaultExt = "*.csv"
                CDialogOpen.Filter = "(*.csv)|*.csv"
                ' The open dialog starts with the current text as its file name, so cancelling
                ' returns that same name and the text box stays unchanged.
                CDialogOpen.FileName = txtCSV(Index).Text
            Case 4 To 7
                'importeren
                CDialogOpen.CheckFileExists = True
                CDialogOpen.CheckPathExists = True
                CDialogOpen.ShowReadOnly = False
                CDialogOpen.Title = "Selecteer het te importeren UNTIS roosterbestand " & chkImporteer(Index).Text
                CDialogOpen.DefaultExt = "*.txt"
                CDialogOpen.Filter = "(*.txt)|*.txt"
                CDialogOpen.FileName = txtCSV(Index).Text
            Case 8 To 10
                CDialogSave.Title = "Selecteer het aan te maken importbestand " & chkImporteer(Index).Text

                ' Output files are .txt for giApp 2 and .csv for every other value.
                If giApp = 2 Then
                    CDialogSave.DefaultExt = "*.txt"
                    CDialogSave.Filter = "(*.txt)|*.txt"
                Else
                    CDialogSave.DefaultExt = "*.csv"
                    CDialogSave.Filter = "(*.csv)|*.csv"
                End If

                ' The save dialog starts with an empty name, so cancelling returns "" and the
                ' check below leaves the text box as it was.
                CDialogSave.FileName = ""
        End Select
        If Index = 8 Or Index = 9 Or Index = 10 Then
            ' The dialog opens in the folder of the current path when one is filled in.
            If Not txtCSV(Index).Text = "" Then CDialogSave.InitialDirectory = getDir(txtCSV(Index).Text)
            CDialogSave.ShowDialog()
            ' Only a non-empty name that differs from the current text is copied back.
            If Not CDialogSave.FileName = txtCSV(Index).Text And Not CDialogSave.FileName = "" Then
                txtCSV(Index).Text = CDialogSave.FileName
            End If

        Else
            If Not txtCSV(Index).Text = "" Then CDialogOpen.InitialDirectory = getDir(txtCSV(Index).Text)
            CDialogOpen.ShowDialog()
            If Not CDialogOpen.FileName = txtCSV(Index).Text And Not CDialogOpen.FileName = "" Then
                txtCSV(Index).Text = CDialogOpen.FileName
            End If
        End If
        Exit Sub
ErrorHandler:
        txtCSV(Index).Focus()
    End Sub

    Private Sub cmdSluiten_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSluiten.Click
        Me.Close()
    End Sub
	
    Private Sub cmdSluitenLog_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSluitenLog.Click
        fraFouten.Visible = False
    End Sub
	
    ''' <summary>
    ''' The progress bar is visible only while DoImportTables runs, then it is reset and hidden and
    ''' focus moves to the close button. Load also calls this handler, with gbAuto set to True
    ''' around the call.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
        pgb.Value = 0
        pgb.Visible = True
        Call DoImportTables()

        lblComment.Text = ""
        pgb.Value = 0
        pgb.Visible = False
        cmdSluiten.Focus()
    End Sub
	
    Private Sub cmdVervangInstellingen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVervangInstellingen.Click
        frmVervangInstellingen.ShowDialog()
    End Sub
	
    ''' <summary>
    ''' Reads OPLEIDING1, OPLEIDING2 and so on until the first empty value, and returns the last
    ''' filled index. With OPLEIDING1 to 3 set and OPLEIDING4 empty it returns 3. If OPLEIDING1 is
    ''' empty the loop never runs and the result is 0, and a gap ends the scan.
    ''' </summary>
    Private Function GetLastOpleiding() As Short
        Dim iOpleiding As Short

        iOpleiding = 1

        Do While secIniGetStr("ALGEMEEN", "OPLEIDING" & iOpleiding, "", True, "") <> ""
            GetLastOpleiding = iOpleiding
            iOpleiding = iOpleiding + 1
        Loop
    End Function

    ''' <summary>
    ''' Reads one number from a comma-separated list, starting at iStart, and advances iStart so
    ''' that repeated calls walk the list. A piece that is not numeric yields 0. The last piece,
    ''' after the final comma, is read from the command line rather than from s, and iStart returns
    ''' to 1. Example for "3,5": the first call returns 3 and leaves iStart at 3. The second call
    ''' finds no comma, reads "5" from position 3, returns 5 and resets iStart to 1.
    ''' </summary>
    Private Function GetNextNrFromCommaString(ByRef s As String, ByRef iStart As Short) As Short
        Dim iNext As Short
        Dim TEMP As String
        TEMP = ""

        If s <> "" Then
            iNext = InStr(iStart, s, ",")
            If iNext > 0 Then
                TEMP = Mid$(s, iStart, iNext - iStart)
                TEMP = Trim(TEMP)
                If IsNumeric(TEMP) Then
                    GetNextNrFromCommaString = CShort(TEMP)
                End If
                iStart = iNext + 1
            Else
                If iStart <= Len(VB.Command()) Then TEMP = Mid$(VB.Command(), iStart, Len(VB.Command()) - iStart + 1)
                If IsNumeric(TEMP) Then
                    GetNextNrFromCommaString = CShort(TEMP)
                End If
                iStart = 1
            End If
        End If
    End Function

    Private Sub frmKoppeling_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sOpstarten As String
        Dim Resultaat As String

        ' Without a database connection the application stops immediately.
        If Not DoOpenConnection() Then
            End
        End If

        giApp = -1

        ' A stored Opstarten value sets giApp directly. Otherwise, a start with arguments picks
        ' giApp from whichever per-application ini file exists, checked in the order 0, 1, 2. A
        ' start without arguments asks through frmOpstarten.
        sOpstarten = secIniGetStr("ALGEMEEN", "Opstarten", "", False, "")
        If sOpstarten <> "" Then
            giApp = CInt(sOpstarten)
        Else
            If Command() <> "" Then
                If Dir(getDataDir() & "\" & "UNTISkoppelingAtvo" & ".ini") <> "" Then
                    giApp = 0
                ElseIf Dir(getDataDir() & "\" & "UNTISkoppelingMagister" & ".ini") <> "" Then
                    giApp = 1
                ElseIf Dir(getDataDir() & "\" & "UNTISkoppelingNoise" & ".ini") <> "" Then
                    giApp = 2
                Else
                    Resultaat = "Er is geen instellingen bestand aangemaakt. U kunt dit programma alleen met een parameter starten indien het instellingenbestand is aangemaakt. Zie knop onderin het scherm)"
                    Call algMSG(Resultaat)
                End If
            Else
                frmOpstarten.ShowDialog()
            End If
        End If
        ' The program ends if no application was chosen, either because a start with arguments
        ' found no ini file or because giApp is still -1 after the dialog.
        If giApp = -1 Then
            End
        End If

        ' DoLayOut sets gsAppINI, so it must run before the ini path below is built.
        DoLayOut()
        ' A missing ini file is created with its creation time and a first entry "Standaard", so
        ' the checks that follow always find OPLEIDING1.
        If Dir(getDataDir() & gsAppINI & ".ini") = "" Then
            Resultaat = WritePrivateProfileString("ALGEMEEN", "aanmaak ini-file", Now, getDataDir() & gsAppINI & ".ini")
            If Resultaat = 0 Then
            End If
            Resultaat = WritePrivateProfileString("ALGEMEEN", "OPLEIDING1", "Standaard", getDataDir() & gsAppINI & ".ini")
            If Resultaat = 0 Then
            End If
        End If
        
        If Not Dir(getDataDir() & gsAppINI & ".ini") = "" Then
            ' Val of the stored setting (default "0") becomes the check state. If this changes the
            ' state, CheckStateChanged runs Settimer, which can enable tmr before the tmr.Enabled
            ' test further down.
            chkAutomatischUitvoeren.CheckState = Val(secIniGetStr("ALGEMEEN", "Automatisch-uitvoeren", "0", True, "")) ' 0 = Unchecked
        Else
            chkAutomatischUitvoeren.Enabled = False
        End If
        GetOpleiding()
        ' GetOpleiding returns -1 only for "A" or a comma list on the command line, so only those
        ' starts prepare a run over several entries.
        If giOpleiding = -1 Then
            giOpleidingMax = GetLastOpleiding()

            ' For "A", the run starts at entry 1 with gbCheckAll set. Otherwise it takes the first
            ' number of the comma list and leaves giStart pointing past it, ready to read the next
            ' number.
            If Command() = "A" Then
                gbCheckAll = True
                giOpleiding = 1
                gsOpleiding = secIniGetStr("ALGEMEEN", "OPLEIDING1", "", True, "")
            Else
                gbCheckCommagescheidenOpleidingenen = True
                giStart = 1
                giOpleiding = GetNextNrFromCommaString(Command(), giStart)
                gsOpleiding = secIniGetStr("ALGEMEEN", "OPLEIDING" & giOpleiding, "", True, "")
            End If
            tmr.Enabled = True
        End If
        
        DoFillSettings()

        ' Shows the first five characters of the product version.
        lblVersie.Text = "Versie: " & Microsoft.VisualBasic.Left(System.Windows.Forms.Application.ProductVersion, 5)

        ' tmr is on either for a command-line run over several entries or because automatic
        ' execution is checked. In that case the date pickers are set to today, and an import runs
        ' at once if a source file is newer than its stored date.
        If tmr.Enabled Then
            Me.Show()
            DateTimePicker1.Value = VB6.Format(Today, "dd-mm-yyyy")
            DateTimePicker2.Value = VB6.Format(Today, "dd-mm-yyyy")

            If CheckOnNewFile() Then
                gbAuto = True
                cmdStart_Click(cmdStart, New System.EventArgs())
                gbAuto = False

                giMinuten = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True at the first visible, filled-in source (indices 0 to 7) whose file time is
    ''' a second or more later than its stored Bestand_datum value (stored in whole seconds).
    ''' Missing files are skipped, and the result is False when none is newer.
    ''' </summary>
    Private Function CheckOnNewFile() As Boolean
        Dim i As Short
        Dim BestandsDatum As Date

        For i = 0 To 7
            If txtCSV(i).Visible And txtCSV(i).Text <> "" Then
                ' Because the default is Date.MinValue, a source with no stored date counts as new
                ' whenever its file exists.
                BestandsDatum = dGetSetting("Bestand_datum" & i, Date.MinValue, Nothing)
                If Not Dir(txtCSV(i).Text) = "" Then If DateDiff(DateInterval.Second, BestandsDatum, FileDateTime(txtCSV(i).Text)) > 0 Then Return True
            End If
        Next i

    End Function


    ''' <summary>
    ''' Adapts the form to giApp by setting gsAppINI (with a leading backslash so it joins directly
    ''' to getDataDir), the title, and which frames and rows show, then stacks the frames
    ''' vertically. Positions are computed in twips and converted back to pixels, with 100-twip gaps
    ''' between frames. A giApp outside 0 to 2 changes none of the case-specific settings.
    ''' </summary>
    Private Sub DoLayOut()
        Select Case giApp
            Case 0 ' Atvo
                gsAppINI = "\" & "UNTISkoppelingAtvo"
                fraATVOimport.Visible = True
                fraNoiseVars.Visible = False
                chkUnderScore.Visible = True

                Me.Text = "Koppeling UNTIS naar @VO"

            Case 1 ' Magister
                gsAppINI = "\" & "UNTISkoppelingMagister"
                Me.Text = "Koppeling UNTIS naar Magister"
                fraATVOimport.Visible = False
                fraNoiseVars.Visible = False

                ' For giApp 1, the import frame moves into the slot of the hidden first frame, and
                ' the output and execution frames follow with 100-twip gaps. fraMain grows to hold
                ' them plus 700 twips.
                fraUNTISImport.Top = fraATVOimport.Top
                fraOutput.Top = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraUNTISImport.Top) + VB6.PixelsToTwipsY(fraUNTISImport.Height) + 100))
                fraUitvoeren.Top = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraOutput.Top) + VB6.PixelsToTwipsY(fraOutput.Height) + 100))
                fraMain.Height = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraUNTISImport.Top) + VB6.PixelsToTwipsY(fraUNTISImport.Height) + 100 + VB6.PixelsToTwipsY(fraOutput.Height) + VB6.PixelsToTwipsY(fraUitvoeren.Height) + 700))

                ' Aanpassing OUTPUT frame
                fraOutput.Text = "Aan te maken importbestanden voor Magister"
                chkImporteer(8).Text = "Magister Lesgr.samenst."
                chkImporteer(9).Text = "Magister Basisrooster"
                chkImporteer(10).Text = "Magister Dagrooster"

                cmdInstellingen.Visible = False
                cmdLog.Visible = False
                cmdVervangInstellingen.Visible = True
            Case 2 ' Noise
                gsAppINI = "\" & "UNTISkoppelingNoise"
                cmdLog.Visible = False
                Me.Text = "Koppeling UNTIS naar Noise"
                fraATVOimport.Visible = False
                fraNoiseVars.Visible = True
                ' giApp 2 hides rows 6, 7 and 8, then moves rows 10 and 9 up one row each.
                chkImporteer(6).Visible = False
                txtCSV(6).Visible = False
                cmdSelectFile(6).Visible = False
                chkImporteer(7).Visible = False
                txtCSV(7).Visible = False
                cmdSelectFile(7).Visible = False
                chkImporteer(8).Visible = False
                txtCSV(8).Visible = False
                cmdSelectFile(8).Visible = False
                ' The selection label and date pickers take row 10's old position, so they must be
                ' placed before row 10 moves up.
                lblSelectie.Top = chkImporteer(10).Top
                DateTimePicker1.Top = lblSelectie.Top
                DateTimePicker2.Top = lblSelectie.Top
                chkImporteer(10).Top = chkImporteer(9).Top
                txtCSV(10).Top = txtCSV(9).Top
                cmdSelectFile(10).Top = cmdSelectFile(9).Top
                chkImporteer(9).Top = chkImporteer(8).Top
                txtCSV(9).Top = txtCSV(8).Top
                cmdSelectFile(9).Top = cmdSelectFile(8).Top
                chkImporteer(9).Text = "Noise Basisrooster"
                chkImporteer(10).Text = "Noise Dagrooster"
                ' The output frame shrinks by one row height and its 100-twip gap, matching the
                ' hidden row 8.
                fraOutput.Height = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraOutput.Height) - VB6.PixelsToTwipsY(txtCSV(8).Height) - 100))
                ' Omdat de onderdelen van Noise anders geconfigureerd zijn,
                ' moet er anders worden geherstructureerd:
                fraUNTISImport.Top = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraNoiseVars.Top) + VB6.PixelsToTwipsY(fraNoiseVars.Height) + 100))
                ' The import frame gets a fixed 1250 twips, with rows 4 and 5 placed at 300 and
                ' 700 twips inside it.
                fraUNTISImport.Height = VB6.TwipsToPixelsY(1250)
                chkImporteer(4).Top = VB6.TwipsToPixelsY(300)
                txtCSV(4).Top = chkImporteer(4).Top
                cmdSelectFile(4).Top = chkImporteer(4).Top
                chkImporteer(5).Top = VB6.TwipsToPixelsY(700)
                txtCSV(5).Top = chkImporteer(5).Top
                cmdSelectFile(5).Top = chkImporteer(5).Top
                fraOutput.Top = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraUNTISImport.Top) + VB6.PixelsToTwipsY(fraUNTISImport.Height) + 100))
                fraUitvoeren.Top = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraOutput.Top) + VB6.PixelsToTwipsY(fraOutput.Height) + 100))
                fraMain.Height = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraUNTISImport.Top) + VB6.PixelsToTwipsY(fraUNTISImport.Height) + 100 + VB6.PixelsToTwipsY(fraOutput.Height) + VB6.PixelsToTwipsY(fraUitvoeren.Height) + 700))

                ' Aanpassing OUTPUT frame
                fraOutput.Text = "Aan te maken importbestanden voor Noise"

                cmdLog.Visible = False
                cmdInstellingen.Visible = False
        End Select

        Me.Visible = True

        ' The form height covers fraMain, fraWerkmap and 700 twips of margin.
        Me.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraMain.Top) + VB6.PixelsToTwipsY(fraMain.Height) + 600 + VB6.PixelsToTwipsY(fraWerkmap.Height) + 100)


        ' layout elementen
        cmdInifile.Top = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraMain.Height) - VB6.PixelsToTwipsY(cmdInifile.Height) - 100))
        ' The checkbox and the minute indicator share the ini button's row, which sits 100 twips
        ' above the bottom of fraMain.
        chkAutomatischUitvoeren.Top = cmdInifile.Top
        pctMinuten.Top = cmdInifile.Top

        ' The error frame covers fraMain exactly, so while it is visible it hides the main
        ' controls until cmdSluitenLog hides it again.
        fraFouten.Top = fraMain.Top
        fraFouten.Left = fraMain.Left
        fraFouten.Height = fraMain.Height
        fraFouten.Width = fraMain.Width
        ' The log box is 300 twips narrower and 900 twips shorter than its frame, which leaves
        ' room for the close button placed 200 twips below it.
        txtLog.Width = (VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(fraFouten.Width) - 300))
        txtLog.Height = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(fraFouten.Height) - 900))
        cmdSluitenLog.Top = (VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(txtLog.Top) + VB6.PixelsToTwipsY(txtLog.Height) + 200))


    End Sub
    ''' <summary>
    ''' Sets giOpleiding and gsOpleiding. The value -1 means several entries, a positive number
    ''' means one entry, and 0 means none. If the ini file is missing, both stay empty and
    ''' cmdInifile is enabled so that the file can be created.
    ''' </summary>
    Private Sub GetOpleiding()

        giOpleiding = 0
        gsOpleiding = ""

        If Dir(getDataDir() & gsAppINI & ".ini") <> "" Then
            cmdInifile.Enabled = False
            If Command() <> "" Then 'commandline
                If Command() = "A" Then
                    giOpleiding = -1 'alles doen
                    gsOpleiding = ""
                Else 'meerdere opleidingen tegelijk, verzamelen en naar tmr sturen
                    If InStr(Command(), ",") > 0 Then
                        giOpleiding = -1
                        gsOpleiding = ""

                    Else
                        ' A single numeric argument n selects that entry only if OPLEIDINGn has a
                        ' value; otherwise giOpleiding stays 0.
                        If IsNumeric(Command()) Then
                            gsOpleiding = secIniGetStr("ALGEMEEN", "OPLEIDING" & Command(), "", True, "")
                            If gsOpleiding <> "" Then
                                giOpleiding = CShort(Command())
                            End If
                        End If
                    End If
                End If

            Else 'Geen commandline
                ' For a start without arguments, the selection dialog lists every consecutive
                ' OPLEIDINGn value.
                Dim i As Short
                i = 1
                Dim frmOpl As New frmOpleidingen

                Do While secIniGetStr("ALGEMEEN", "OPLEIDING" & i, "", True, "") <> ""
                    frmOpl.cboOpleidingen.Items.Add(secIniGetStr("ALGEMEEN", "OPLEIDING" & i, "", True, ""))
                    i = i + 1
                Loop
                ' With only one entry, that entry is preselected in the list, and the globals end
                ' at 0 and "".
                If secIniGetStr("ALGEMEEN", "OPLEIDING2", "", True, "") = "" Then
                    giOpleiding = 1
                    gsOpleiding = secIniGetStr("ALGEMEEN", "OPLEIDING1", "", True, "")
                    If frmOpl.cboOpleidingen.Items.Count > 0 Then frmOpl.cboOpleidingen.SelectedIndex = 0
                    giOpleiding = 0
                    gsOpleiding = ""
                End If
                frmOpl.ShowDialog()
                ' If the dialog returns with giOpleiding still 0, the application ends.
                If giOpleiding = 0 Then
                    End
                End If
            End If
        Else
            cmdInifile.Enabled = True
        End If
    End Sub
End Class
