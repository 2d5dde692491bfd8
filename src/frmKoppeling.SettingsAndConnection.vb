' Loads and stores the form's settings and manages the Jet work database behind them. dGetSetting
' and dSaveSetting read and write rows of a Settings table, keyed by giApp prefixed to the setting
' name. When a training is chosen (giOpleiding above zero and gsOpleiding set), they use the INI
' section of that name instead. DoFillSettings loads these values into the controls, and
' DoSaveSettings writes them back on close, before conImport is closed. The timers drive
' unattended runs: when a new file is found, a five-minute wait starts, and then cmdStart_Click
' runs.
Option Strict Off
Option Explicit On
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmKoppeling
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Which controls are filled depends on giApp. A value of 0 fills every txtCSV from index 0, 1
    ''' fills from index 4 on, and 2 fills only indexes 4, 5, 9 and 10 plus the three Noise fields.
    ''' </summary>
    Private Sub DoFillSettings()
        Dim sFrom, sTill As String

        ' Set while loading so txtCSV_TextChanged does not flag bChanged; it is cleared again at
        ' the end.
        bInreposition = True

        Select Case giApp
            Case 0
                For i As Short = 0 To txtCSV.Count - 1
                    txtCSV(i).Text = dGetSetting("Bestand" & i, "")
                    ' Stored check states come back as strings, and Val turns them into the
                    ' numeric CheckState.
                    chkImporteer(i).CheckState = Val(dGetSetting("Importerenbestand" & i, 0))
                Next
                chkUnderScore.CheckState = Val(dGetSetting("Underscore", 0))
            Case 1
                For i As Short = 4 To txtCSV.Count - 1
                    txtCSV(i).Text = dGetSetting("Bestand" & i, "")
                    chkImporteer(i).CheckState = Val(dGetSetting("Importerenbestand" & i, 0))
                Next
            Case 2
                For i As Short = 1 To 4
                    ' Choose maps the counter 1 to 4 onto control indexes; for example, i = 3
                    ' gives index 9.
                    Dim iNr As Short = Choose(i, 4, 5, 9, 10)

                    txtCSV(iNr).Text = dGetSetting("Bestand" & iNr, "")
                    chkImporteer(iNr).CheckState = Val(dGetSetting("Importerenbestand" & iNr, 0))
                Next

                txtNoiseVolgnr.Text = dGetSetting("Noise-Var0", "")
                txtNoiseBSWRcode.Text = dGetSetting("Noise-Var1", "")
                txtNoiseRoostercode.Text = dGetSetting("Noise-Var2", "")
        End Select

        sFrom = dGetSetting("DatumVan", "")
        sTill = dGetSetting("DatumTm", "")

        ' An empty start date resets both pickers to today, and any stored end date is ignored in
        ' that case.
        If sFrom = "" Then
            sFrom = VB6.Format(Today, "dd-mm-yyyy")
            sTill = sFrom
        End If

        ' With Option Strict Off the stored string is converted to a date on assignment, so it
        ' must be in a form the current culture can parse.
        DateTimePicker1.Value = sFrom
        DateTimePicker2.Value = sTill

        ' giApp + 1 is used because Choose is one-based, so giApp 2 yields "Noise". The training
        ' name is appended only when it is set.
        Me.Text = "Koppeling UNTIS - " & Choose(giApp + 1, "@VO", "Magister", "Noise") & IIf(gsOpleiding <> "", " - " & gsOpleiding, "")

        bInreposition = False
    End Sub

    ''' <summary>
    ''' Mirrors DoFillSettings key by key, so each value saved here is read back there under the
    ''' same name and for the same giApp range.
    ''' </summary>
    Private Function DoSaveSettings() As Boolean
        Select Case giApp
            Case 0
                For i As Short = 0 To txtCSV.Count - 1
                    dSaveSetting("Bestand" & i, txtCSV(i).Text)
                    dSaveSetting("Importerenbestand" & i, CStr(chkImporteer(i).CheckState))
                Next
                dSaveSetting("Underscore", CStr(chkUnderScore.CheckState))
            Case 1
                For i As Short = 4 To txtCSV.Count - 1
                    dSaveSetting("Bestand" & i, txtCSV(i).Text)
                    dSaveSetting("Importerenbestand" & i, CStr(chkImporteer(i).CheckState))
                Next
            Case 2
                For i As Short = 1 To 4
                    Dim iNr As Short = Choose(i, 4, 5, 9, 10)

                    dSaveSetting("Bestand" & iNr, txtCSV(iNr).Text)
                    dSaveSetting("Importerenbestand" & iNr, CStr(chkImporteer(iNr).CheckState))
                Next
                dSaveSetting("Noise-Var0", txtNoiseVolgnr.Text)
                dSaveSetting("Noise-Var1", txtNoiseBSWRcode.Text)
                dSaveSetting("Noise-Var2", txtNoiseRoostercode.Text)
        End Select

        ' Dates are saved with ToString in the current culture's format and converted back by
        ' DoFillSettings.
        dSaveSetting("DatumVan", DateTimePicker1.Value.ToString())
        dSaveSetting("DatumTm", DateTimePicker2.Value.ToString())

        ' The auto-run flag is written to the ALGEMEEN section only when the INI file already
        ' exists in the data folder.
        If Dir(getDataDir() & gsAppINI & ".ini") <> "" Then
            'automatisch uitvoeren
            If secIniSetStr("ALGEMEEN", "Automatisch-uitvoeren", CStr(chkAutomatischUitvoeren.CheckState), True) <> 0 Then
            End If
        End If
    End Function

    ''' <summary>
    ''' Settings are saved first because dSaveSetting exits without writing once conImport is
    ''' Nothing or closed.
    ''' </summary>
    Private Sub frmKoppeling_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DoSaveSettings()

        If conImport Is Nothing = False Then
            If conImport.State = ADODB.ObjectStateEnum.adStateOpen Then
                conImport.Close()
            End If
            conImport = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Polls only while no wait loop is running. A new file starts the countdown in tmrWachten;
    ''' otherwise, when trainings are being cycled, the next training is selected and its settings
    ''' are loaded.
    ''' </summary>
    Private Sub tmr_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmr.Tick
        If Not gbAuto Then
            If CheckOnNewFile Then
                giMinuten = 0
                gbAuto = True
                tmrWachten.Enabled = True
                lblUitgevoerd.Text = "wachtlus (" & 5 - giMinuten & " min)"
            Else
                lblUitgevoerd.Text = "Geen nieuwe bestanden gevonden"
            End If

            ' Trainings are switched only on a tick that found no new file.
            If (gbCheckAll Or gbCheckCommagescheidenOpleidingenen) And Not gbAuto Then
                If gbCheckAll Then
                    ' Cycles from 1 up to giOpleidingMax; for example, with a maximum of 3 the
                    ' sequence is 1, 2, 3, 1.
                    giOpleiding = giOpleiding + 1
                    If giOpleiding > giOpleidingMax Then
                        giOpleiding = 1
                    End If
                Else
                    ' Otherwise the next number is taken from the comma-separated command line,
                    ' with giStart passed along.
                    giOpleiding = Me.GetNextNrFromCommaString(Microsoft.VisualBasic.Command(), giStart)
                End If

                ' Setting gsOpleiding before DoFillSettings makes dGetSetting read from this
                ' training's INI section.
                gsOpleiding = secIniGetStr("ALGEMEEN", "OPLEIDING" & giOpleiding, "", True, "")

                Call DoFillSettings()

                ' Overrides the dates DoFillSettings loaded, so each training is checked for
                ' today.
                DateTimePicker1.Value = VB6.Format(Today, "dd-mm-yyyy")
                DateTimePicker2.Value = VB6.Format(Today, "dd-mm-yyyy")

                'starten
                tmr.Enabled = True
            End If
        End If
    End Sub

    Private Sub tmrAnimation_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrAnimation.Tick
        ' Wraps to zero at the maximum so the bar loops for as long as tmrAnimation runs.
        If pgbAnimation.Value = pgbAnimation.Maximum Then
            pgbAnimation.Value = 0
        Else
            pgbAnimation.Value = pgbAnimation.Value + 1
        End If
    End Sub

    Private Sub tmrWachten_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrWachten.Tick
        ' Counts ticks, and the label shows the remainder; for example, after 2 ticks it reads
        ' "wachtlus (3 min)".
        giMinuten = giMinuten + 1
        lblUitgevoerd.Text = "wachtlus (" & 5 - giMinuten & " min)"
        ' On the fifth tick this timer stops and the import starts. gbAuto is cleared only after
        ' cmdStart_Click returns, so tmr skips its file check while the import runs.
        If giMinuten = 5 Then
            giMinuten = 0
            tmrWachten.Enabled = False
            lblUitgevoerd.Text = "Starten ..."
            Call cmdStart_Click(cmdStart, New System.EventArgs())
            gbAuto = False
        End If
    End Sub

    Private Sub txtCSV_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCSV.TextChanged
        If Not bInreposition Then
            bChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Runs sQuerieName as a stored procedure, or sSQL as plain text when it is given, on conImport
    ''' with a 300-second timeout. The affected row count goes into lAffected. On error the cursor
    ''' and animation are reset, the message is shown, and the function returns False.
    ''' </summary>
    Private Function DoRunQuerie(ByRef sQuerieName As String, Optional ByRef sSQL As String = "") As Boolean
        On Error GoTo ErrorHandler
        Dim comCur As ADODB.Command = New ADODB.Command

        comCur.ActiveConnection = conImport

        If sSQL <> "" Then
            comCur.CommandText = sSQL
        Else
            comCur.CommandText = sQuerieName
            comCur.CommandType = ADODB.CommandTypeEnum.adCmdStoredProc
        End If
        comCur.CommandTimeout = 300

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        comCur.Execute(lAffected)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        Return True

ErrorHandler:

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Call DoAnimation(False)
        Call algMSG("Fout tijdens uitvoeren querie: '" & sQuerieName & "'" & vbCr & Err.Description)

    End Function

    ''' <summary>
    ''' The bar is reset to zero each time, so a restart begins empty.
    ''' </summary>
    Public Sub DoAnimation(ByRef bOn As Boolean)
        pgbAnimation.Value = 0
        pgbAnimation.Visible = bOn

        tmrAnimation.Enabled = bOn
    End Sub

    ''' <summary>
    ''' The work database in the working folder is copied from the application folder only when it
    ''' is not there yet, so rows stored there earlier, including Settings rows, survive a reopen.
    ''' </summary>
    Public Function DoOpenConnection() As Boolean
        On Error GoTo ErrorHandler

        txtWerkmap.Text = getDataDir()

        gsDatabase = txtWerkmap.Text & "\" & "UNTISkoppeling.mdb"

        ' The copy in the application folder serves as the template; if it is missing, the program
        ' ends after the message.
        If Dir(My.Application.Info.DirectoryPath & "\UNTISkoppeling.mdb") = "" Then
            Call algMSG("De database " & My.Application.Info.DirectoryPath & "\UNTISkoppeling.mdb" & " kon niet gevonden worden. Neem contact op met uw systeembeheerder of leverancier.")
            End
            Return False
        End If

        If Dir(gsDatabase) = "" Then
            FileCopy(My.Application.Info.DirectoryPath & "\UNTISkoppeling.mdb", gsDatabase)
        End If

        ' Catches a failed copy; the function then returns False without opening a connection.
        If Dir(gsDatabase) = "" Then
            Call algMSG("De database " & gsDatabase & " kon niet gevonden worden. Neem contact op met uw systeembeheerder of leverancier.")
            Exit Function
        End If

        If gsDatabase <> "" Then
            conImport = Nothing
            conImport = New ADODB.Connection
            conImport.ConnectionTimeout = 60
            conImport.Provider = "Microsoft.Jet.OLEDB.4.0"

            conImport.Properties("Jet OLEDB:Database Password").Value = "<database-password>"
            conImport.Properties("Data Source").Value = gsDatabase

            conImport.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            conImport.Open("")
        End If

        ' Jet SQL delimits date literals with #, so gDateSep holds that delimiter once the
        ' database is open.
        gDateSep = "#"

        DoOpenConnection = True

        Exit Function
ErrorHandler:

        ' After a failure conImport is Nothing, so dGetSetting returns defaults and dSaveSetting
        ' writes nothing.
        Call algMSG("De database kon niet geopend worden: " & vbCr & Err.Description)
        conImport = Nothing

    End Function

    ''' <summary>
    ''' Builds a parameterized lookup on the Setting column, binding sKey as a Unicode string of up
    ''' to 255 characters, so quotes in the key need no escaping.
    ''' </summary>
    Private Function CreateSettingCommand(ByVal conCur As ADODB.Connection, ByVal sKey As String) As ADODB.Command
        Dim comSel As ADODB.Command = New ADODB.Command
        comSel.ActiveConnection = conCur
        comSel.CommandText = "SELECT * FROM Settings WHERE Setting = ?"
        comSel.Parameters.Append(comSel.CreateParameter("Setting", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, sKey))
        Return comSel
    End Function

    ''' <summary>
    ''' Lookup order is the training's INI section, then the connection passed in, then conImport,
    ''' then sDefault. Keys carry the giApp prefix; for example, giApp 1 with "DatumVan" queries
    ''' "1DatumVan".
    ''' </summary>
    Public Function dGetSetting(ByRef sSetting As String, ByRef sDefault As String, Optional ByRef con As ADODB.Connection = Nothing) As String
        Dim recSrc As ADODB.Recordset

        If giOpleiding > 0 And gsOpleiding <> "" Then
            dGetSetting = secIniGetStr(gsOpleiding, sSetting, sDefault, True, "")
            Exit Function
        End If

        On Error GoTo ErrorHandler

        recSrc = New ADODB.Recordset
        If con Is Nothing = False Then
            recSrc.Open(CreateSettingCommand(con, giApp.ToString() & sSetting), , ADODB.CursorTypeEnum.adOpenStatic)
        Else
            If conImport Is Nothing = False Then
                recSrc.Open(CreateSettingCommand(conImport, giApp.ToString() & sSetting), , ADODB.CursorTypeEnum.adOpenStatic)
            Else
                dGetSetting = sDefault
                Exit Function
            End If
        End If

        If Not recSrc.EOF Then
            ' Stored "Ja" and "Nee" become 1 and 0 for use as check states. Concatenating with ""
            ' turns a Null Waarde into an empty string.
            If "" & recSrc.Fields("Waarde").Value = "Ja" Then
                dGetSetting = 1
            ElseIf "" & recSrc.Fields("Waarde").Value = "Nee" Then
                dGetSetting = 0
            Else
                dGetSetting = "" & recSrc.Fields("Waarde").Value
            End If
        Else
            dGetSetting = sDefault
        End If

        If recSrc.State = ADODB.ObjectStateEnum.adStateOpen Then recSrc.Close()
        recSrc = Nothing

        Exit Function
' On error the message is shown and the function returns Nothing instead of sDefault.
ErrorHandler:
        recSrc = Nothing

        Call algMSG("Fout tijdens opvragen 'instelling' " & sSetting & " in de database:" & vbCr & Err.Description)

    End Function

    ''' <summary>
    ''' Requires an open conImport even when the value goes to the INI file.
    ''' </summary>
    Public Sub dSaveSetting(ByVal sSetting As String, ByVal sWaarde As String)
        Dim recSrc As ADODB.Recordset

        If conImport Is Nothing Then
            Exit Sub
        End If

        If conImport.State = ADODB.ObjectStateEnum.adStateClosed Then Exit Sub


        If giOpleiding > 0 And gsOpleiding <> "" Then
            If secIniSetStr(gsOpleiding, sSetting, sWaarde, True) <> 0 Then
            End If
        Else
            On Error GoTo ErrorHandler

            recSrc = New ADODB.Recordset
            recSrc.Open(CreateSettingCommand(conImport, giApp.ToString() & sSetting), , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            If Not recSrc.EOF Then
                ' An existing row is updated only when the value differs. An empty value is stored
                ' as Null, which dGetSetting reads back as an empty string.
                If "" & recSrc.Fields("Waarde").Value <> sWaarde Then
                    recSrc.Fields("Waarde").Value = IIf(sWaarde = "", System.DBNull.Value, sWaarde)
                    recSrc.Update()
                End If
            Else
                recSrc.AddNew()
                recSrc.Fields("Setting").Value = giApp.ToString() & sSetting
                recSrc.Fields("Waarde").Value = sWaarde
                recSrc.Update()
            End If

            If recSrc.State = ADODB.ObjectStateEnum.adStateOpen Then recSrc.Close()
            recSrc = Nothing
        End If

        Exit Sub
ErrorHandler:
        recSrc = Nothing

        Call algMSG("Fout tijdens opslaan 'instelling' " & sSetting & " in de database:" & vbCr & Err.Description)
    End Sub


    ''' <summary>
    ''' Compacts the work database into a .tmp file beside it, replaces the original with that file,
    ''' and reopens conImport. It does nothing unless conImport is open.
    ''' </summary>
    Private Sub DoCompress()
        Dim conSource As String
        Dim sTarget As String
        Dim conTarget As String
        Dim jet As JRO.JetEngine


        jet = New JRO.JetEngine
        On Error GoTo ErrorHandler

        If Not conImport Is Nothing Then
            If conImport.State = ADODB.ObjectStateEnum.adStateOpen Then
                conSource = "Data Source=" & gsDatabase & ";Jet OLEDB:Database Password=<database-password>"
                conImport.Close()
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        conImport = Nothing

        ' Replaces the last three characters, so UNTISkoppeling.mdb becomes UNTISkoppeling.tmp.
        sTarget = Mid(gsDatabase, 1, Len(gsDatabase) - 3) & "tmp"
        If Dir(sTarget) <> "" Then
            Kill(sTarget)
        End If
        conTarget = "Data Source=" & sTarget & ";Jet OLEDB:Database Password=<database-password>"
        ' CompactDatabase requires the source to be closed and the target to be absent, which is
        ' why the connection was closed and any old .tmp file deleted beforehand.
        jet.CompactDatabase(conSource, conTarget)

        If Dir(sTarget) <> "" Then
            Kill(gsDatabase)
            FileCopy(sTarget, gsDatabase)
            Kill(sTarget)
        End If

        If DoOpenConnection() Then
        End If

        Exit Sub
ErrorHandler:

        ' The connection is reopened after an error as well, so the form keeps a working
        ' connection.
        If DoOpenConnection() Then
        End If

    End Sub

    Private Sub txtNaMinuten_Change()
        Settimer()
    End Sub

    ''' <summary>
    ''' Allows only backspace (8) and digits; setting KeyAscii to 0 discards the key.
    ''' </summary>
    Private Sub txtNaMinuten_KeyPress(ByRef KeyAscii As Short)
        If KeyAscii = 8 Then
            'backspace allowed
        ElseIf Not IsNumeric(Chr(KeyAscii)) Then
            KeyAscii = 0
        End If
    End Sub

    Private Sub txtNoiseVolgnr_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNoiseVolgnr.KeyPress
        ' Applies the same filter to KeyPressEventArgs: a rejected key becomes Chr(0) and is
        ' marked as handled.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If Not IsNumeric(Chr(KeyAscii)) And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cmdKeuzeSchooladministratie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKeuzeSchooladministratie.Click
        frmOpstarten.ShowDialog()
        ' If the choice changed, the program ends right after the message.
        If gbChangedKeuze Then Call algMSG("U dient het programma opnieuw opstarten. Het programma wordt nu afgesloten.") : End
    End Sub

    Private Sub cmdSelectWerkmap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectWerkmap.Click
        With CDialogFolder
            .Description = "Selecteer de werkmap met schrijfrechten (nodig voor de werking van het programma)"
            .ShowNewFolderButton = True
            If txtWerkmap.Text <> "" Then .SelectedPath = txtWerkmap.Text

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtWerkmap.Text = .SelectedPath

                Dim sSrc As String
                ' Records the new folder, then clears gsDataFolder so getDataDir recomputes it.
                ' The old folder, kept in sSrc, is the copy source, and CopyDirectory overwrites
                ' existing files in the target.
                SetDataDirFromRegister(txtWerkmap.Text)
                sSrc = gsDataFolder
                gsDataFolder = ""
                getDataDir()

                'kopiëren
                My.Computer.FileSystem.CopyDirectory(sSrc, gsDataFolder, True)
            End If
        End With
    End Sub
End Class
