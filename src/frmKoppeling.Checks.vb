' Cleans and checks the import database reached through conImport, reporting progress through
' lblComment, the progress bars and DoEvents. DoCheckTemp makes sure a temp folder exists.
' DoCheckForTilde sets gbHasTilde, and DoFilterRecords reads that flag to decide whether a class
' code may also match tilde-joined class lists. DoFilterRecords deletes lessons marked '#' in
' Regeltekst1, together with their timetable and course-choice rows. DoFoutcodes logs reference
' and date errors with doLog, saves the log and offers to open it through cmdLog_Click.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.IO
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmKoppeling
	Inherits System.Windows.Forms.Form

    Public Sub DoCheckTemp()
        Dim sMsg As String
        ' Only an empty gsTemp is filled in, so a path set earlier is kept as it is and is not
        ' checked for existence.
        If gsTemp = "" Then
            gsTemp = getDataDir() & "\Temp\"

            If Not My.Computer.FileSystem.DirectoryExists(gsTemp) Then
                My.Computer.FileSystem.CreateDirectory(gsTemp)
                ' Existence is tested again after CreateDirectory, and the user is warned if the
                ' folder is still missing.
                If Not My.Computer.FileSystem.DirectoryExists(gsTemp) Then
                    sMsg = "U heeft geen rechten om tijdelijke bestanden te schrijven in de map: " & vbCr & gsTemp & vbCr & "Neem contact op met uw systeembeheerder"
                    algMSG(sMsg)
                    ' Clearing gsTemp tells later code that no temp folder is available, and it
                    ' makes the next call try again.
                    gsTemp = ""
                End If
            End If
        End If

    End Sub
    Public Sub DoCheckForTilde()
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.MaxRecords = 1
        ' Reset before the query so that a True from an earlier import does not carry over.
        gbHasTilde = False
        rs.Open("Select count(*) as tildes from Timetable WHERE Klas like '%~%'", conImport, ADODB.CursorTypeEnum.adOpenStatic)
        If Not rs.EOF Then
            ' Concatenating with "" turns a Null count into "", which skips the comparison.
            If "" & rs.Fields("tildes").Value <> "" Then
                ' Only more than 10 tilde rows count: 11 rows set the flag, while 10 or fewer
                ' leave it False.
                If rs.Fields("tildes").Value > 10 Then
                    gbHasTilde = True
                End If
            End If
        End If
        rs.Close()
        rs = Nothing
    End Sub
    ''' <summary>
    ''' Each lesson marked '#' first tags its matching rows in Timetable and TimetableBasic with
    ''' lesgroepcode '#', and the tagged rows are deleted after the loop. Null fields are matched
    ''' with Is Null because a comparison with Null is never true.
    ''' </summary>
    Public Sub DoFilterRecords()

        Dim lsWhere As String
        Dim lsWhere2 As String
        Dim lsSQLUpd As String
        Dim rs As ADODB.Recordset
        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        lblComment.Text = "Verwijderen records met '#' op regeltekst1"
        lblComment.Refresh()
        System.Windows.Forms.Application.DoEvents()

        ' Statements that have already run stay applied; the handler only hides the progress,
        ' shows the error text and closes the recordset.
        On Error GoTo ERR_ORGANISATION
        lsSQLUpd = "Select * from Lesson WHERE Regeltekst1='#' Order By Lesnr"
        rs.Open(lsSQLUpd, conImport, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            ' RecordCount gives a real count here because the cursor is client-side.
            pgbAnimation.Maximum = rs.RecordCount
            pgbAnimation.Value = 0
            pgbAnimation.Visible = True
            Do While Not rs.EOF
                lsWhere = ""
                lsWhere2 = ""
                If "" & rs.Fields("Lesnr").Value = "31" Then
                    Debug.Print("31")
                End If
                ' Prefixing with "" makes Null and empty read the same, and doubling single quotes
                ' keeps the value a valid SQL literal.
                If "" & rs.Fields("Docent").Value <> "" Then
                    lsWhere = lsWhere & " AND Docent='" & Replace("" & rs.Fields("Docent").Value, "'", "''") & "'"
                Else
                    lsWhere = lsWhere & " AND Docent Is Null"
                End If
                ' lsWhere2 copies the Docent condition before Klas is added, so TimetableBasic
                ' always gets an exact Klas match while Timetable may get the tilde-aware one.
                lsWhere2 = lsWhere
                If "" & rs.Fields("Klas").Value <> "" Then
                    lsWhere2 = lsWhere2 & " AND Klas='" & Replace("" & rs.Fields("Klas").Value, "'", "''") & "'"
                    If gbHasTilde Then
                        ' Matches the class alone, as the first, a middle or the last item of a
                        ' tilde list: '4A' matches '4A', '4A~4B', '3C~4A~4B' and '4B~4A'.
                        lsWhere = lsWhere & " AND ( (Klas='" & Replace("" & rs.Fields("Klas").Value, "'", "''") & "') OR (Klas  like '" & Replace("" & rs.Fields("Klas").Value, "'", "''") & "~%') OR (Klas  like '%~" & Replace("" & rs.Fields("Klas").Value, "'", "''") & "~%') OR (Klas  like '%~" & Replace("" & rs.Fields("Klas").Value, "'", "''") & "')) "
                    Else
                        lsWhere = lsWhere & " AND Klas='" & Replace("" & rs.Fields("Klas").Value, "'", "''") & "'"
                    End If
                Else
                    lsWhere = lsWhere & " AND Klas Is Null"
                    lsWhere2 = lsWhere2 & " AND Klas Is Null"
                End If
                If "" & rs.Fields("Vak").Value <> "" Then
                    lsWhere = lsWhere & " AND Vak='" & Replace("" & rs.Fields("Vak").Value, "'", "''") & "'"
                    lsWhere2 = lsWhere2 & " AND Vak='" & Replace("" & rs.Fields("Vak").Value, "'", "''") & "'"
                Else
                    lsWhere = lsWhere & " AND Vak Is Null"
                    lsWhere2 = lsWhere2 & " AND Vak Is Null"
                End If

                ' The lesson number is inserted unquoted, so it is treated as numeric; Timetable
                ' keys it as Les and TimetableBasic as LesNr.
                lsSQLUpd = "UPDATE timetable set lesgroepcode='#' WHERE Les=" & rs.Fields("Lesnr").Value & lsWhere
                conImport.Execute(lsSQLUpd)
                lsSQLUpd = "UPDATE timetablebasic set lesgroepcode='#' WHERE LesNr=" & rs.Fields("Lesnr").Value & lsWhere2
                conImport.Execute(lsSQLUpd)
                rs.MoveNext()
                pgbAnimation.Value = pgbAnimation.Value + 1
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If
        rs.Close()
        rs = Nothing
        ' Rows tagged inside the loop are removed here in one statement per table.
        conImport.Execute("DELETE FROM Timetable WHERE Lesgroepcode='#' ")
        conImport.Execute("DELETE FROM TimetableBasic WHERE Lesgroepcode='#' ")
        ' CourseChoice is tagged by joining on Lesson, so this must run before the Lesson rows are
        ' deleted; otherwise the join finds nothing and those choices remain.
        conImport.Execute("UPDATE CourseChoice INNER JOIN Lesson ON CourseChoice.Lesnr = Lesson.Lesnr SET CourseChoice.Lesgroepcode = '#' WHERE Lesson.Regeltekst1='#'")
        conImport.Execute("DELETE FROM CourseChoice WHERE Lesgroepcode='#'")
        conImport.Execute("DELETE FROM Lesson WHERE Regeltekst1='#' ")
        pgbAnimation.Value = 0
        pgbAnimation.Visible = False
        lblComment.Text = ""
        System.Windows.Forms.Application.DoEvents()
        Exit Sub
ERR_ORGANISATION:
        pgbAnimation.Value = 0
        pgbAnimation.Visible = False
        lblComment.Text = ""
        algMSG(Err.Description)
        If Not rs Is Nothing AndAlso rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        rs = Nothing
    End Sub
    ''' <summary>
    ''' Runs a fixed series of checks. Each check is a query whose every returned row is one error:
    ''' it is logged with doLog and sets bErr, and pgb counts it. Most checks are anti-joins, where
    ''' a LEFT JOIN plus a Null key on the lookup side yields codes with no matching row in Doc_vak
    ''' or Raamwerk_type3.
    ''' </summary>
    Public Sub DoFoutcodes()
        Dim sMsg As String
        Dim rs As ADODB.Recordset
        Dim sSQL As String
        Dim bErr As Boolean
        Dim dtStart As Date
        Dim dtEind As Date
        rs = New ADODB.Recordset
        doLog("----------------------------------------------------")
        doLog("Evt fouten in LESGROEPEN")
        doLog("----------------------------------------------------")
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        lblComment.Text = "Controleren fouten voor lesgroepen ..."
        pgb.Value = 0
        ' Selects course choices with no VakcodeATVO. Rows with a Null Regeltekst1 are included
        ' explicitly because "<> '#'" alone would drop them, while lessons marked '#' are
        ' excluded.
        sSQL = "SELECT DISTINCT CourseChoice.Lesnr, CourseChoice.Vak, CourseChoice.leerlingafk, CourseChoice.Klas From CourseChoice Where (((CourseChoice.Regeltekst1) <> '#' Or (CourseChoice.Regeltekst1) Is Null) And ((CourseChoice.VakcodeATVO) Is Null)) ORDER BY CourseChoice.Lesnr;"

        rs.Open(sSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)
        ' pgb.Maximum is changed only when rows exist; with no rows the bar keeps its old maximum
        ' at value 0.
        If rs.RecordCount > 0 Then pgb.Maximum = rs.RecordCount
        Do Until rs.EOF
            doLog("Vak niet gevonden in leering_vak:  Vak " & rs.Fields("Vak").Value & ", Leerling " & rs.Fields("Leerlingafk").Value & ", Les " & rs.Fields("lesnr").Value & ", Klas " & rs.Fields("Klas").Value)
            rs.MoveNext()
            pgb.Value = pgb.Value + 1
            bErr = True
        Loop

        pgb.Value = 0
        doLog("----------------------------------------------------")
        doLog("Evt fouten in BASISROOSTER")
        doLog("----------------------------------------------------")

        'geef de fouten die gevonden zijn!
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        lblComment.Text = "Controleren fouten voor basisrooster ..."
        pgb.Value = 0
        sSQL = "SELECT DISTINCT TimeTableBasic.Docent, Doc_vak.Docentcode FROM TimeTableBasic LEFT JOIN Doc_vak ON TimeTableBasic.Docent = Doc_vak.Docentcode WHERE (((TimeTableBasic.Docent) Is Not Null) AND ((Doc_vak.Docentcode) Is Null))"

        rs.Open(sSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)
        If rs.RecordCount > 0 Then pgb.Maximum = rs.RecordCount
        Do While Not rs.EOF
            doLog("Docent " & rs.Fields("Docent").Value & " niet gevonden (uit basisrooster).")
            rs.MoveNext()
            pgb.Value = pgb.Value + 1
            bErr = True
        Loop
        pgb.Value = 0
        'geef de fouten die gevonden zijn!
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        lblComment.Text = "Controleren fouten voor basisrooster ..."
        pgb.Value = 0
        sSQL = "SELECT DISTINCT TimeTableBasic.Lokaal, Raamwerk_type3.Lokaalcode FROM TimeTableBasic LEFT JOIN Raamwerk_type3 ON TimeTableBasic.Lokaal = Raamwerk_type3.Lokaalcode WHERE ((Not (TimeTableBasic.Lokaal) Is Null) AND ((Raamwerk_type3.Lokaalcode) Is Null))"
        rs.Open(sSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)
        If rs.RecordCount > 0 Then pgb.Maximum = rs.RecordCount
        Do While Not rs.EOF
            doLog("Ruimte " & rs.Fields("Lokaal").Value & " niet gevonden (uit basisrooster).")
            rs.MoveNext()
            pgb.Value = pgb.Value + 1
            bErr = True
        Loop
        pgb.Value = 0

        doLog("----------------------------------------------------")
        doLog("Evt fouten in DAGROOSTER")
        doLog("----------------------------------------------------")
        'geef de fouten die gevonden zijn!
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        ' The earliest and latest TimeTable dates define the active period used to check the
        ' selection dates.
        sSQL = "SELECT Min([Datum]) AS Expr1 FROM TimeTable"
        rs.Open(sSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)
        If Not rs.EOF Then
            ' A Null minimum means TimeTable holds no dates, so only the period check is skipped.
            If IsDBNull(rs.Fields(0).Value) Then
                ' A Null minimum means TimeTable holds no dates, so the Max query and the range
                ' check are skipped.
                GoTo DagroosterDocenten
            End If
            dtStart = rs.Fields(0).Value
        End If
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        sSQL = "SELECT Max([Datum]) AS Expr1 FROM TimeTable"
        rs.Open(sSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)
        If Not rs.EOF Then
            ' Max cannot be Null here, because a non-Null Min means at least one date exists.
            dtEind = rs.Fields(0).Value
        End If
        ' Both picker dates must lie inside the period. For a period from 01-08-2023 to
        ' 31-07-2024, a start of 15-07-2023 falls before it and is logged.
        If DateTimePicker1.Value < dtStart Or DateTimePicker2.Value > dtEind Then
            doLog("Selectie datum valt buiten schooljaar / aktieve periode (" & VB6.Format(dtStart, "dd-mm-yyyy") & " t/m " & VB6.Format(dtEind, "dd-mm-yyyy") & ")")

            bErr = True
        End If

        'geef de fouten die gevonden zijn!
DagroosterDocenten:
        ' This line is reached both normally and through the GoTo, so the recordset from the Min
        ' or Max query is closed here in either case.
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()

        lblComment.Text = "Controleren fouten voor dagrooster (docenten)..."
        pgb.Value = 0
        sSQL = "SELECT DISTINCT TimeTable.Docent, Doc_vak.Docentcode FROM TimeTable LEFT JOIN Doc_vak ON TimeTable.Docent = Doc_vak.Docentcode WHERE (((TimeTable.Docent) Is Not Null) AND ((Doc_vak.Docentcode) Is Null))"

        rs.Open(sSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)
        If rs.RecordCount > 0 Then pgb.Maximum = rs.RecordCount
        Do Until rs.EOF
            doLog("Docent " & rs.Fields("Docent").Value & " niet gevonden (uit dagrooster).")
            rs.MoveNext()
            pgb.Value = pgb.Value + 1
            bErr = True
        Loop

        pgb.Value = 0
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()

        'geef de fouten die gevonden zijn!
        lblComment.Text = "Controleren fouten voor dagrooster (lokalen)..."
        pgb.Value = 0
        sSQL = "SELECT DISTINCT TimeTable.Lokaal, Raamwerk_type3.Lokaalcode FROM TimeTable LEFT JOIN Raamwerk_type3 ON TimeTable.Lokaal = Raamwerk_type3.Lokaalcode WHERE (((TimeTable.Lokaal) Is Not Null) AND ((Raamwerk_type3.Lokaalcode) Is Null))"

        rs.Open(sSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)
        If rs.RecordCount > 0 Then pgb.Maximum = rs.RecordCount
        Do While Not rs.EOF
            doLog("Ruimte " & rs.Fields("Lokaal").Value & " niet gevonden (uit dagrooster).")
            rs.MoveNext()
            pgb.Value = pgb.Value + 1
            bErr = True
        Loop
        pgb.Value = 0


        doLog("----------------------------------------------------")
        doLog("Evt fouten in RAAMWERK")
        doLog("----------------------------------------------------")
        'kijken of er lokalen in de Les_vak zitten, die niet in het raamwerk_ruimte staan
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()

        lblComment.Text = "Controleren op fouten raamwerk (lokalen)..."
        pgb.Value = 0

        sSQL = "SELECT DISTINCT Lesson.Vaklokaal, Raamwerk_type3.Lokaalcode FROM Lesson LEFT JOIN Raamwerk_type3 ON Lesson.Vaklokaal = Raamwerk_type3.Lokaalcode WHERE (((Lesson.Vaklokaal) Is Not Null) AND ((Raamwerk_type3.Lokaalcode) Is Null))"

        rs.Open(sSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)
        If rs.RecordCount > 0 Then pgb.Maximum = rs.RecordCount
        Do While Not rs.EOF
            ' Field 0 is Lesson.Vaklokaal, the first selected column.
            doLog("Ruimte " & rs.Fields(0).Value & " (uit lesson.txt) niet gevonden in @VO-raamwerk.")
            rs.MoveNext()
            pgb.Value = pgb.Value + 1
            bErr = True
        Loop
        pgb.Value = 0


        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        rs = Nothing
        doLog("----------------------------------------------------")
        doLog("EINDE")
        doLog("----------------------------------------------------")
        ' The log is saved before the question, so the file named in the message already exists.
        SaveLog()
        If bErr Then
            sMsg = "Er zijn fouten geconstateerd, wilt u deze inzien?" & vbCr & vbCr & "Het foutverslag is opgeslagen in " & getDataDir() & "\foutverslag.log"
            If algYESNO(sMsg) Then
                ' Calls the log button's click handler directly, so the log opens exactly as if
                ' the user had clicked it.
                cmdLog_Click(cmdLog, New EventArgs())
            End If
        End If
    End Sub
End Class
