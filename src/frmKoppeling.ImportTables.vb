' Runs one full import/export pass for the form. It checks the selected input files, writes a
' Schema.ini so the text files can be attached as temporary tables, and clears and refills the
' local tables with stored INSERT queries. Depending on giApp, it then builds make-table results
' and writes group lists, base timetables and daily timetables to CSV. The steps must run in this
' order, because the room conversion, the Bepaal steps and the exports all read tables filled by
' the import loop. Index-aligned arrays per input slot, the conImport connection, pgb and
' lblComment carry the state between the phases.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmKoppeling
    Inherits System.Windows.Forms.Form

    Private Sub DoImportTables()

        ' Arrays declared with upper bound 8 hold nine slots: 0 to 7 mirror the form's first eight
        ' input boxes, and slot 8 holds the room conversion table taken from the settings.
        Dim fileSource(8) As String
        Dim folderSource(8) As String
        Dim dFileName As String = ""
        Dim mypath As String

        '20081025 aanmaken extensie van het bestand
        Dim sTablename(8) As String
        Dim i As Short
        Dim aInt As Short
        Dim aCSVFile As String
        Dim aTable As String

        Dim sMessage As String
        Dim sSQL As String = ""

        ' Holds the delimiter format found by GetDelimiter for each slot. The arrays are passed
        ' whole to MakeSchemaIni, so one Schema.ini describes every selected file at once.
        Dim sTableFormats(8) As String

        Dim vpToDate As Date
        Dim vpFromDate As Date

        Dim UurveldOptie As String
        Dim bToevoegen As Boolean

        ' Checks every selected input before anything is logged or changed. Any missing file or
        ' unusable separator leaves the method with no table touched.
        For i = 0 To 7
            If chkImporteer(i).CheckState <> System.Windows.Forms.CheckState.Unchecked Then

                If Trim(txtCSV(i).Text) = "" Then
                    sMessage = "Het bestand is niet aangegeven."
                    Call algMSG(sMessage)
                    txtCSV(i).Focus()
                    Exit Sub
                End If

                ' Dir returns the file name when the path exists and an empty string when it does
                ' not, so this doubles as an existence check.
                If Dir(txtCSV(i).Text) = "" Then
                    sMessage = "Het bestand " & txtCSV(i).Text & " kon niet gevonden worden."
                    Call algMSG(sMessage)
                    txtCSV(i).Focus()
                    Exit Sub
                End If

                fileSource(i) = txtCSV(i).Text
                ' Strips the file name and its separating backslash to get the folder. For
                ' example, "C:\data\rooster.csv" has length 19 and Dir gives "rooster.csv" with
                ' length 11, so Mid keeps 19 - 11 - 1 = 7 characters, giving "C:\data".
                folderSource(i) = Mid(fileSource(i), 1, Len(fileSource(i)) - Len(Dir(fileSource(i))) - 1)

                ' 20070109 nieuwe code voor ondersteuning extensies .csv of misschien met .txt ??
                ' ook delimiters niet alleen nog maar tab, ook ; , mogelijk maken
                sTablename(i) = Dir(fileSource(i))
                ' The bare file name names the table in Schema.ini. GetDelimiter gives an empty
                ' string for a separator it cannot use; the format is kept for MakeSchemaIni.
                sTableFormats(i) = GetDelimiter(fileSource(i))
                If sTableFormats(i) = "" Then
                    sMessage = "Het bestand " + fileSource(i) + " heeft een ongeldig scheidingsteken."
                    Call algMSG(sMessage)
                    Exit Sub
                End If

            End If
        Next i
        ' The conversion table path comes from the settings, not from the form. If the file is
        ' missing, the path is cleared, so the table is neither attached nor converted.
        fileSource(8) = dGetSetting("Conversietabel-lokalen", "", Nothing)
        ' The conversion file is optional. An empty setting leaves slot 8 empty, which skips both
        ' its attach in the loop and the room-code conversion after it.
        If fileSource(8) <> "" Then
            If Dir(fileSource(8)) <> "" Then
                '20081025 aanmaken extensie van het bestand
                sTablename(8) = Dir(fileSource(8))
                sTableFormats(8) = GetDelimiter(fileSource(8))
                ' Uses the same folder derivation as for the form's inputs.
                folderSource(8) = Mid(fileSource(8), 1, Len(fileSource(8)) - Len(Dir(fileSource(8))) - 1)
            Else
                fileSource(8) = ""
            End If
        End If

        ' Writes banner lines to the log so each run can be told apart.
        Call doLog("------------------------------------------")
        Call doLog("De import/export is gestart op " & CStr(Now))
        Call doLog("------------------------------------------")

        '*********************************************************************
        'Gegevens uit *.CSV bestanden importeren

        pgb.Maximum = 8
        ' The bar runs from 0 to 8 and steps once per processed slot. The guard before each step
        ' keeps it from passing the maximum when all nine slots run.
        pgb.Value = 0
        pgb.Visible = True

        For i = 0 To 8
            ' A slot is processed only when its check box is not unchecked and its path survived
            ' validation. For slot 8, the check box consulted is chkImporteer(8).
            If chkImporteer(i).CheckState <> System.Windows.Forms.CheckState.Unchecked And fileSource(i) <> "" Then
                ' Schema.ini is only written again when the folder changes from the previous slot.
                ' Consecutive files in one folder therefore share the file written first, and that
                ' file already lists all tables.
                If dFileName <> folderSource(i) & "\Schema.ini" Then
                    dFileName = folderSource(i) & "\Schema.ini"
                    lblComment.Text = "Aanmaken 'schema.ini'"
                    lblComment.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    ' When schema.ini cannot be written next to the source file, the file is
                    ' copied to gsTemp and the schema is written there. fileSource(i) then points
                    ' at the copy, so the attach below reads the copy.
                    If MakeSchemaIni(dFileName, sTablename, sTableFormats) = False Then
                        ' Used only after writing next to the source has failed. DoCheckTemp is
                        ' called before gsTemp is read, and an empty gsTemp skips the copy, so the
                        ' second attempt retries the original folder.
                        Call DoCheckTemp()
                        If gsTemp <> "" Then
                            'Het Raamwerk staat op een network drive
                            'Kopieren naar temp directory en verder gaan maar !!
                            mypath = gsTemp & VB.Right(fileSource(i), Len(fileSource(i)) - Len(folderSource(i)) - 1)
                            ' nu kopieren naar de temp directory
                            My.Computer.FileSystem.CopyFile(fileSource(i), mypath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                            ' From here on, the slot's folder is gsTemp without the trailing
                            ' separator, for example "C:\Temp\" becomes "C:\Temp". The next slot's
                            ' folder comparison is made against this temp location.
                            folderSource(i) = VB.Left(gsTemp, Len(gsTemp) - 1)
                            fileSource(i) = mypath
                            dFileName = folderSource(i) & "\Schema.ini"
                        End If
                        ' Second and last attempt. If Schema.ini cannot be written even here, the
                        ' run stops before this slot is attached.
                        If MakeSchemaIni(dFileName, sTablename, sTableFormats) = False Then
                            sMessage = "Aanmaken van het bestand schema.ini op " + dFileName + " is mislukt, neem contact op met uw systeembeheerder."
                            Call algMSG(sMessage)
                            Exit Sub
                        End If


                    End If
                End If

                ' Choose is 1-based, so i + 1 maps slot 0 to the first name in each list and slot
                ' 8 to ConversieLokalen. The attach uses the temp-prefixed name, and the refill
                ' below uses the plain name.
                lblComment.Text = "Koppelen " & fileSource(i)
                lblComment.Refresh()
                System.Windows.Forms.Application.DoEvents()
                'temptabel aanmaken en aanhechten
                DoAttach(fileSource(i), Choose(i + 1, "tempRaamwerk", "tempOpl-vak", "tempDoc-vak", "tempLeerling-vak", "tempTimeTable", "tempTimeTableBasic", "tempCourseChoice", "tempLesson", "tempConversieLokalen"))

                aTable = Choose(i + 1, "Raamwerk", "Opl_vak", "Doc_vak", "Leerling_vak", "TimeTable", "TimeTableBasic", "CourseChoice", "Lesson", "ConversieLokalen")
                ' Slots 0 and 1 fill three typed variants each, numbered _type1 to _type3. Slots 2
                ' to 7 fill a single table. Slot 8 matches no case, because its temp table is
                ' copied after the loop.
                Select Case i
                    Case 0, 1
                        For aInt = 1 To 3
                            ' Each typed table is emptied first, so the INSERT query that follows
                            ' replaces the old rows instead of adding to them.
                            conImport.Execute("Delete * from " & aTable & "_type" & aInt)

                            lblComment.Text = "Invoegen records in: " & sTablename(i) & "_type" & aInt
                            lblComment.Refresh()
                            System.Windows.Forms.Application.DoEvents()
                            ' The query result is not checked, so a failed insert does not stop
                            ' the run.
                            If DoRunQuerie("INSERT_" & aTable & "_type" & aInt, "") Then
                            End If

                        Next

                    Case 2, 3, 4, 5, 6, 7

                        lblComment.Text = "Verwijderen records uit: " & aTable
                        lblComment.Refresh()
                        System.Windows.Forms.Application.DoEvents()

                        ' The table is emptied before its stored INSERT query, so a rerun does not
                        ' duplicate rows.
                        conImport.Execute("Delete * from " & aTable)

                        lblComment.Text = "Invoegen records in: " & aTable
                        lblComment.Refresh()
                        System.Windows.Forms.Application.DoEvents()

                        If DoRunQuerie("INSERT_" & aTable, "") Then
                        End If
                End Select

                ' Guarded because nine slots can step a bar whose maximum is 8.
                If pgb.Value < pgb.Maximum Then
                    pgb.Value = pgb.Value + 1
                End If
            End If
        Next i

        ' The room conversion runs only for giApp 0, and only when the conversion file was
        ' attached. It must follow the loop, because it rewrites rooms in tables the loop has just
        ' refilled.
        If fileSource(8) <> "" And giApp = 0 Then
            If IsTable("tempConversieLokalen") Then
                If IsTable("ConversieLokalen") Then
                    ' The table is dropped because SELECT ... INTO needs a target that does not
                    ' exist yet. The table is then rebuilt as a full copy of the attached file.
                    conImport.Execute("DROP TABLE ConversieLokalen")
                End If
                lblComment.Text = "Invoegen records in:  ConversieLokalen"
                lblComment.Refresh()
                System.Windows.Forms.Application.DoEvents()
                conImport.Execute("SELECT tempConversieLokalen.* INTO ConversieLokalen FROM tempConversieLokalen;")

                ' Each UPDATE replaces every room code found in column lokaal of the conversion
                ' table with the matching lokaal2. This covers TimeTable, TimeTableBasic, Lesson
                ' and Raamwerk_type3, so later exports join on the converted codes.
                conImport.Execute("UPDATE Conversielokalen INNER JOIN TimeTable ON Conversielokalen.lokaal = TimeTable.Lokaal SET TimeTable.Lokaal = [Conversielokalen].[lokaal2]")
                conImport.Execute("UPDATE Conversielokalen INNER JOIN TimeTableBasic ON Conversielokalen.lokaal = TimeTableBasic.Lokaal SET TimeTableBasic.Lokaal = [Conversielokalen].[lokaal2]")
                conImport.Execute("UPDATE Conversielokalen INNER JOIN Lesson ON Conversielokalen.lokaal = Lesson.Vaklokaal SET Lesson.Vaklokaal = [Conversielokalen].[lokaal2]")
                conImport.Execute("UPDATE Conversielokalen INNER JOIN Raamwerk_type3 ON Conversielokalen.lokaal = Raamwerk_type3.Lokaalcode SET Raamwerk_type3.Lokaalcode = [Conversielokalen].[lokaal2]")
            End If
        End If

        Call DoCheckForTilde()
        Call DoFilterRecords()

        ' This also drops the make-table target first, so the stored query can create it again.
        If IsTable("tempVakcodeIDs") Then
            conImport.Execute("DROP TABLE tempVakcodeIDs")
        End If

        If DoRunQuerie("MAKETABLE_VakcodeIDs", "") Then
        End If

        ' CheckState values convert to numbers, so the Or is non-zero when any of inputs 4 to 7 is
        ' checked or indeterminate. The follow-up steps run only when timetable, basic timetable,
        ' course choice or lesson data may have changed.
        If chkImporteer(4).CheckState Or chkImporteer(5).CheckState Or chkImporteer(6).CheckState Or chkImporteer(7).CheckState Then
            Select Case giApp
                Case 0
                    Call DoBepaalLesgroep()
                    Call DoBepaalVakIDenOpleidingscodeID()
                    ' tempVakcodeIds is built a second time after the two Bepaal steps, so the
                    ' later steps use a table made after those steps have run.
                    If IsTable("tempVakcodeIds") Then
                        conImport.Execute("DROP Table tempVakcodeIds")
                    End If
                    If DoRunQuerie("MAKETABLE_VakcodeIDs", "") Then
                    End If
                    Call DoBepaalVakcodeIDsTempLesgroepen()
                    If DoRunQuerie("UPDATE_Timetable_lesgroepcode_vakcodeID", "") Then
                    End If
                    If DoRunQuerie("UPDATE_TimetableBasic_lesgroepcode_vakcodeID", "") Then
                    End If
                    Call DoSplitsTimeTableVoorTildeEnRegeltekst()
                Case 1
                    Call DoBepaalLesgroep()
                    Call DoSplitsTimeTableVoorTilde()
                    Call DoSplitsTimeTableVoorTildeLokalen()
                    Call DoSplitsTimeTableBasicVoorTildeLokalen()
                ' giApp 2 has no follow-up steps here.
                Case 2
            End Select
        End If

        'aanmaken basis- en dagroosters
        '20081020 foutmelding als er geen datum is ingevuld
        vpFromDate = DateTimePicker1.Value
        ' When the numeric value of the From date's text form is 0, From falls back to today. When
        ' that holds for To, To falls back to From, which gives a one-day range.
        vpToDate = DateTimePicker2.Value
        If Val(CStr(vpFromDate)) = 0 Then
            vpFromDate = Today
        End If
        If Val(CStr(vpToDate)) = 0 Then
            vpToDate = vpFromDate
        End If

        ' 20080530 fout in EXPORTEER-LESGROEPCODE-IPV-KLAS
        If CBool(dGetSetting("EXPORTEER-LESGROEPCODE-IPV-KLAS", 0, Nothing)) Then
            conImport.Execute("UPDATE TimeTable set Klas=Lesgroepcode ")
            conImport.Execute("UPDATE TimeTablebasic set Klas=Lesgroepcode ")
            conImport.Execute("UPDATE CourseChoice set Klas=Lesgroepcode ")
        End If

        ' The setting defaults to "1", so dates are appended to the ATVO file names unless the
        ' setting is 0. The Magister names below always get the date.
        bToevoegen = Val(dGetSetting("DatumToevoegen", "1", Nothing)) <> 0

        '*********************************************************************
        'Lesgroepen exporteren

        ' progress-bar intialiseren
        pgb.Maximum = 3
        ' This second phase has three exports, each stepping the bar once.
        pgb.Value = 0

        'Lesgroepen exporteren
        If chkImporteer(8).CheckState And Trim(txtCSV(8).Text) <> "" Then
            Select Case giApp
                Case 0 'Untis - ATVO
                    ' Drops the last four characters (the extension) and appends " dd-mm" of today
                    ' when dates are enabled. For example, "C:\out\lesgroepen.csv" becomes
                    ' "C:\out\lesgroepen dd-mm.csv".
                    aCSVFile = VB.Left(txtCSV(8).Text, Len(txtCSV(8).Text) - 4) & IIf(bToevoegen, " " & VB6.Format(Today, "dd-mm"), "") & ".csv"

                    lblComment.Text = "Controleren op fouten: "
                    lblComment.Refresh()
                    System.Windows.Forms.Application.DoEvents()

                    lblComment.Text = "Aanmaken lesgroepen: "
                    lblComment.Refresh()
                    System.Windows.Forms.Application.DoEvents()

                    If IsTable("tempLesgroepenATVO") Then
                        conImport.Execute("DROP Table tempLesgroepenATVO")
                    End If

                    ' The make-table result is exported whether or not the query reports success.
                    If DoRunQuerie("MAKETABLE_Lesgroepen_ATVO", "") Then
                    End If

                    If DoExportToCSV("tempLesgroepenATVO", aCSVFile, False, "", False) Then
                    End If

                Case 1 'Magister
                    ' The Magister name always gets today's " dd-mm", whatever DatumToevoegen
                    ' says.
                    aCSVFile = VB.Left(txtCSV(8).Text, Len(txtCSV(8).Text) - 4) & " " & VB6.Format(Today, "dd-mm") & ".csv"

                    If IsTable("tempLesgroepenMagister") Then
                        conImport.Execute("DROP Table tempLesgroepenMagister")
                    End If

                    If DoRunQuerie("MAKETABLE_Lesgroepen_Magister", "") Then
                    End If

                    If DoExportToCSV("tempLesgroepenMagister", aCSVFile, False, "", False) Then
                    End If

                Case 2 'Noise
            End Select
            If pgb.Value < pgb.Maximum Then
                pgb.Value = pgb.Value + 1
            End If
        End If
        '*********************************************************************
        'Aanmaken basisrooster

        ' 20081020 aanpassing ivm met werken met globale variabelen van klas
        If CBool(dGetSetting("EXPORTEER-LESGROEPCODE-IPV-KLAS", 0, Nothing)) Then
            conImport.Execute("UPDATE TimeTable set Klas=Lesgroepcode ")
        End If
        ' UurveldOptie picks the hour pattern by Choose(option + 1): 0 gives "0 " (hour 5 becomes
        ' "5 "), 1 gives " 0" (" 5"), and 2 gives "00" ("05"). Any other value makes Choose return
        ' Null, which leaves the pattern empty.
        UurveldOptie = dGetSetting("UurveldOptie", "0", Nothing)
        If chkImporteer(9).CheckState And Trim(txtCSV(9).Text) <> "" Then
            Select Case giApp
                Case 0 'Untis - ATVO
                    aCSVFile = VB.Left(txtCSV(9).Text, Len(txtCSV(9).Text) - 4) & IIf(bToevoegen, " " & VB6.Format(Today, "dd-mm"), "") & ".csv"
                    lblComment.Text = "Aanmaken @VO basisrooster: "
                    lblComment.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    If IsTable("tempBasisroosterATVO") Then
                        conImport.Execute("DROP Table tempBasisRoosterATVO")
                    End If
                    ' The inner joins keep only lessons whose room has a Raamwerk_type3 row and
                    ' whose teacher has a Doc_vak row. The trailing constants 0 and 'N' fill fixed
                    ' columns of the export layout.
                    sSQL = "SELECT DISTINCT Raamwerk_type3.VestigingsID, Doc_vak.Persoonsnummer AS PersoneelsID, TimeTableBasic.Lesgroepcode, Format(TimeTableBasic.Uur,'" & Choose(CInt(UurveldOptie + 1), "0 ", " 0", "00") & "') AS Leseenheid, TimeTableBasic.Dag AS Roosterdag, Raamwerk_type3.GebouwcodeID AS GebouwID, Raamwerk_type3.LokaalcodeID AS LokaalID, TimeTableBasic.VakcodeATVOID, 0 AS expr1, 'N' AS expr2 INTO tempBasisroosterATVO"

                    '20090204 toevoegen gebouw en lokaalID
                    sSQL = sSQL & " FROM (TimeTableBasic INNER JOIN Raamwerk_type3 ON TimeTableBasic.Lokaal = Raamwerk_type3.Lokaalcode) INNER JOIN Doc_vak ON TimeTableBasic.Docent = Doc_vak.Docentcode"

                    sSQL = sSQL & " WHERE(((Raamwerk_type3.VestigingsID) Is Not Null) And ((Doc_vak.Persoonsnummer) Is Not Null) And ((TimeTableBasic.Lesgroepcode) Is Not Null) And ((Raamwerk_type3.GebouwcodeID) Is Not Null) And ((Raamwerk_type3.LokaalcodeID) Is Not Null) And ((TimeTableBasic.VakcodeATVOID) Is Not Null) And ((TimeTableBasic.Klas) Is Not Null) And ((TimeTableBasic.Docent) Is Not Null) And ((TimeTableBasic.Lokaal) Is Not Null))"
                    ' 20070423 niet sorteren op VIAID voor ATVO rooster
                    sSQL = sSQL & " ORDER BY TimeTableBasic.Lesgroepcode, TimeTableBasic.VakcodeATVOID, TimeTableBasic.Dag;"
                    ' Here, unlike the other branches, the CSV is written only when the make-table
                    ' query reports success.
                    If DoRunQuerie("MAKETABLE_Basisrooster_ATVO", sSQL) Then
                        If DoExportToCSV("tempBasisroosterATVO", aCSVFile, False, "", False) Then
                        End If
                    End If
                    sSQL = ""

                Case 1 'Magister
                    aCSVFile = VB.Left(txtCSV(9).Text, Len(txtCSV(9).Text) - 4) & " " & VB6.Format(Today, "dd-mm") & ".csv"
                    lblComment.Text = "Aanmaken Magister basisrooster: "
                    lblComment.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    If IsTable("tempBasisroosterMAGISTER") Then
                        conImport.Execute("DROP Table tempBasisRoosterMAGISTER")
                    End If
                    ' 20080530: EXPORTEER-ONVOLLEDIGE-LESSEN
                    ' uitschakelen voor de UNTIS --> MAGISTER moeten alleen de lesgroepen voorkomen
                    If CBool(dGetSetting("EXPORTEER-ONVOLLEDIGE-LESSEN", 0, Nothing)) Then
                        If DoRunQuerie("MAKETABLE_Basisrooster_MAGISTER_INCL_ONVOLLEDIGE_LESSEN", "") Then
                        End If
                    Else
                        If DoRunQuerie("MAKETABLE_Basisrooster_MAGISTER", "") Then
                        End If
                    End If
                    If DoExportToCSV("tempBasisroosterMAGISTER", aCSVFile, True, "", False) Then
                    End If
                Case 2 'Noise
                    aCSVFile = txtCSV(9).Text
                    lblComment.Text = "Aanmaken Noise basisrooster: "
                    lblComment.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    If IsTable("tempBasisroosterNOISE") Then
                        conImport.Execute("DROP Table tempBasisRoosterNOISE")
                    End If
                    ' Single quotes in the three text boxes are doubled, so a typed quote stays
                    ' inside its SQL string literal. Dag 1 to 7 maps to MA to ZO, and any other
                    ' day number gives Null.
                    sSQL = "SELECT DISTINCT '" & Replace(Me.txtNoiseVolgnr.Text, "'", "''") & "' AS volgnummer, 'I' AS Expr4, 'N' AS Expr5, '" & Replace(Me.txtNoiseBSWRcode.Text, "'", "''") & "' AS BSWRcode, '' AS Expr7, '' AS Expr8, Choose(TimeTableBasic.Dag,'MA','DI','WO','DO','VR','ZA','ZO') AS Dagaanduiding, TimeTableBasic.Uur, TimeTableBasic.Uur AS Uur2, Null AS Expr9, Null AS Expr10, '' AS Expr11, Null AS Expr12, Null AS Expr13, '' AS Expr14, '' AS Expr15, Null AS Expr16, Null AS Expr1, Null AS Expr2, TimeTableBasic.Lokaal, '' AS Expr3, 'DOC' AS Expr6, TimeTableBasic.Docent, '" & Replace(Me.txtNoiseRoostercode.Text, "'", "''") & "' AS Roostercode, TimeTableBasic.Klas, TimeTableBasic.Vak INTO tempBasisroosterNOISE"
                    sSQL = sSQL & " FROM TimeTableBasic;"
                    If DoRunQuerie("MAKETABLE_Basisrooster_NOISE", sSQL) Then
                    End If
                    sSQL = ""
                    ' The ordering is passed as the fourth argument of the export, so the rows are
                    ' sorted by teacher, day and hour.
                    If DoExportToCSV("tempBasisroosterNOISE", aCSVFile, True, "Order By Docent, Dagaanduiding,Uur", True) Then
                    End If
            End Select
            If pgb.Value < pgb.Maximum Then
                pgb.Value = pgb.Value + 1
            End If
        End If
        '*********************************************************************
        'Aanmaken dagrooster

        If chkImporteer(10).CheckState And Trim(txtCSV(10).Text) <> "" Then

            Select Case giApp
                Case 0 'Untis - ATVO
                    ' The daily file gets the From date as " dd-mm", plus " tm dd-mm" of the To
                    ' date when the range covers more than one day. An example result is
                    ' "dagrooster dd-mm tm dd-mm.csv".
                    aCSVFile = VB.Left(txtCSV(10).Text, Len(txtCSV(10).Text) - 4) & IIf(bToevoegen, " " & VB6.Format(vpFromDate, "dd-mm") & IIf(vpToDate <> vpFromDate, " tm " & VB6.Format(vpToDate, "dd-mm"), ""), "") & ".csv"
                    lblComment.Text = "Aanmaken @VO dagrooster: "
                    lblComment.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    If IsTable("tempDagroosterATVO") Then
                        conImport.Execute("DROP Table tempDagroosterATVO")
                    End If

                    ' The joins are LEFT joins, but the Is Not Null tests on VestigingsID,
                    ' Persoonsnummer and the building and room IDs drop rows that lack a match.
                    ' Weekday with argument 2 numbers the days from Monday = 1 to Sunday = 7.
                    sSQL = "SELECT DISTINCT Raamwerk_type3.VestigingsID, TimeTable.Datum, Doc_vak.Persoonsnummer AS PersoneelsID, TimeTable.Lesgroepcode, Format(TimeTable.Uur,'" & Choose(CInt(UurveldOptie) + 1, "0 ", " 0", "00") & "') AS Leseenheid, Weekday(TimeTable.Datum,2) AS Roosterdag, Raamwerk_type3.GebouwcodeID AS GebouwID, Raamwerk_type3.LokaalcodeID AS LokaalID, TimeTable.VakcodeATVOID, 0 AS expr1, 'N' AS expr2 INTO tempDagroosterATVO" & " FROM (TimeTable LEFT JOIN Raamwerk_type3 ON TimeTable.Lokaal = Raamwerk_type3.Lokaalcode) LEFT JOIN Doc_vak ON TimeTable.Docent = Doc_vak.Docentcode"
                    ' Both ends of the date range are inclusive, and both are formatted for SQL by
                    ' algSQLDate.
                    sSQL = sSQL & " WHERE (((Raamwerk_type3.VestigingsID) Is Not Null)" & " AND ((TimeTable.Datum)>= " & algSQLDate(vpFromDate) & " And (TimeTable.Datum)<= " & algSQLDate(vpToDate) & ")" & " AND ((Doc_vak.Persoonsnummer) Is Not Null)" & " AND ((TimeTable.Lesgroepcode) Is Not Null)" & " AND ((Raamwerk_type3.GebouwcodeID) Is Not Null)" & " AND ((Raamwerk_type3.LokaalcodeID) Is Not Null)" & " AND ((TimeTable.VakcodeATVOID) Is Not Null) AND ((TimeTable.Docent) Is Not Null) AND ((TimeTable.Klas) Is Not Null) AND ((TimeTable.Lokaal) Is Not Null));"

                    If DoRunQuerie("MAKETABLE_Dagrooster_ATVO", sSQL) Then
                    End If
                    If DoExportToCSV("tempDagroosterATVO", aCSVFile, False, "", False) Then
                    End If
                    sSQL = ""

                Case 1 'Magister
                    aCSVFile = VB.Left(txtCSV(10).Text, Len(txtCSV(10).Text) - 4) & " " & VB6.Format(vpFromDate, "dd-mm") & IIf(vpToDate <> vpFromDate, " tm " & VB6.Format(vpToDate, "dd-mm"), "") & ".csv"
                    lblComment.Text = "Aanmaken Magister dagrooster: "
                    lblComment.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    If IsTable("tempDagroosterMAGISTER") Then
                        conImport.Execute("DROP Table tempDagroosterMAGISTER")
                    End If

                    ' Datum1 is built as yyyymmdd text, with month and day padded to two digits.
                    sSQL = "SELECT DISTINCT CStr(Year([Datum]) & Format(Month([Datum]),'00') & Format(Day([Datum]),'00')) AS Datum1, TimeTable.Les, TimeTable.Klas, TimeTable.Docent, TimeTable.Vak, TimeTable.Lokaal, TimeTable.Uur, TimeTable.Lesgroepcode, Null AS expr2" & " INTO tempDagroosterMAGISTER" & " FROM(TimeTable)" & " WHERE(((TimeTable.Datum) >= " & algSQLDate(vpFromDate) & " And (TimeTable.Datum) <= " & algSQLDate(vpToDate) & "))"
                    ' Unless incomplete lessons are exported, rows lacking Klas, Docent or Lokaal
                    ' are filtered out.
                    If CBool(dGetSetting("EXPORTEER-ONVOLLEDIGE-LESSEN", 0, Nothing)) = False Then
                        sSQL = sSQL & " AND ((TimeTable.Klas) Is Not Null) AND ((TimeTable.Docent) Is Not Null) AND ((TimeTable.Lokaal) Is Not Null)"
                    End If
                    sSQL = sSQL & " ORDER BY TimeTable.Klas;"

                    If DoRunQuerie("MAKETABLE_Dagrooster_MAGISTER", sSQL) Then
                    End If
                    sSQL = ""

                    ' This replacement acts on the temp table only, so it changes the exported
                    ' file but not TimeTable.
                    If CBool(dGetSetting("EXPORTEER-LESGROEPCODE-IPV-KLAS", 0, Nothing)) Then
                        conImport.Execute("UPDATE tempDagroosterMAGISTER set Klas=Lesgroepcode ")
                    End If

                    If DoExportToCSV("tempDagroosterMAGISTER", aCSVFile, True, "", False) Then
                    End If

                Case 2 'Noise
                    aCSVFile = txtCSV(10).Text
                    lblComment.Text = "Aanmaken Noise dagrooster: "
                    lblComment.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                    If IsTable("tempDagroosterNOISE") Then
                        conImport.Execute("DROP Table tempDagroosterNOISE")
                    End If
                    ' Dates are written as ddmmyyyy. The begin and end columns append the Short
                    ' Time format of Begintijd and Eindtijd to that date text.
                    sSQL = "SELECT DISTINCT '" & Replace(Me.txtNoiseVolgnr.Text, "'", "''") & "' AS volgnummer, 'I' AS Expr4, 'N' AS Expr5, '' AS Expr1, '' AS Expr2, '' AS Expr3, '' AS Expr6, Null AS Expr8, Null AS Expr9, Null AS Expr10, Null AS Expr11, Format([Datum],'dd') & Format([Datum],'mm') & Format([Datum],'yyyy') AS Datum2, TimeTable.Uur, TimeTable.Uur AS Uur2, Format([Datum],'dd') & Format([Datum],'mm') & Format([Datum],'yyyy') & Format([Begintijd],'Short Time') AS DatumUurBegin, Format([Datum],'dd') & Format([Datum],'mm') & Format([Datum],'yyyy') & Format([Eindtijd],'Short Time') AS DatumUurEind, Null AS Expr7, Null AS Expr12, Null AS Expr13, TimeTable.Lokaal, '' AS Expr14, 'DOC' AS Expr15, TimeTable.Docent,'" & Replace(Me.txtNoiseRoostercode.Text, "'", "''") & "' AS Roostercode, TimeTable.Klas, TimeTable.Vak INTO tempDagroosterNOISE"
                    sSQL = sSQL & " FROM(TimeTable)"
                    sSQL = sSQL & " WHERE (((TimeTable.Datum)>=" & algSQLDate(vpFromDate) & " And (TimeTable.Datum)<=" & algSQLDate(vpToDate) & "));"
                    If DoRunQuerie("MAKETABLE_Dagrooster_NOISE", sSQL) Then
                    End If
                    sSQL = ""
                    If DoExportToCSV("tempDagroosterNOISE", aCSVFile, True, "Order By Docent, Datum2,Uur", True) Then
                    End If
            End Select
            If pgb.Value < pgb.Maximum Then
                pgb.Value = pgb.Value + 1
            End If
        End If
        '*********************************************************************
        ' Aanmaken van de foutenlijsten.
        If giApp = 0 Then
            ' Error lists are produced only for giApp 0.
            Call DoFoutcodes()
        End If
        pgb.Value = 0

        ' Compression runs after all exports, once no more temp tables are being written.
        Call DoCompress()

        '*********************************************************************
        sMessage = "Het proces is succesvol uitgevoerd."
        Call algMSG(sMessage)
        lblUitgevoerd.Text = VB6.Format(Now, "dd-mm-yyyy hh:mm")

        'Tijdstempel bestanden
        For i = 0 To 7
            ' After success, the modification time of each source file that is visible and still
            ' exists is saved under a key ending in its slot number. This uses the typed path, not
            ' any temp copy.
            If txtCSV(i).Visible And txtCSV(i).Text <> "" Then
                If Dir(txtCSV(i).Text) <> "" Then
                    dSaveSetting("Bestand_datum" & i, FileDateTime(txtCSV(i).Text))
                End If
            End If
        Next
    End Sub
End Class
