' Builds a lesson-group code for each combination of lesson number, class and subject in the
' import database, then writes those codes back to the timetable and course-choice tables.
' DoBepaalLesgroep works through the scratch table tempLesgroepen in a fixed order. It fills the
' table from TimeTable, splits tilde-joined classes into separate rows and adds missing
' combinations from TimeTableBasic and Coursechoice. It then settles each code by a prefix in
' Regeltekst1, by lessons that share a teacher, and finally by the class itself. The Regeltekst1
' step overwrites codes set earlier, while the teacher and class steps only fill codes that are
' still Null, so the order of the steps decides which rule wins.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Friend Class frmKoppeling
    Inherits System.Windows.Forms.Form

#Region "Declaraties"
#End Region

    ''' <summary>
    ''' Prepares a value for a single-quoted SQL literal. Concatenating with "" turns Null into an
    ''' empty string, and each apostrophe is doubled, so a'b becomes a''b.
    ''' </summary>
    Private Function SqlTekst(ByVal waarde As Object) As String
        Return Replace("" & waarde, "'", "''")
    End Function

    ''' <summary>
    ''' Runs the whole lesson-group pipeline. Any runtime error jumps to FoutTrap, which closes both
    ''' recordsets and reports the message instead of raising it to the caller.
    ''' </summary>
    Public Sub DoBepaalLesgroep()

        On Error GoTo FoutTrap

        Dim rs As ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        Dim StrSQL As String
        Dim gevonden As Boolean
        Dim lVanaf As Short
        Dim nTeller As Short
        Dim sRest As String
        Dim sLesgroepcode As String
        Dim sVak As String
        Dim sKlas As String
        Dim sRegeltekst2 As String
        Dim sDocent As String
        Dim sToevoeging As String
        Dim sLesnr As String

        rs = New ADODB.Recordset
        rs2 = New ADODB.Recordset

        'Lesgroepen uitsluitend bepalen voor records uit Timetable
        pgb.Value = 0
        ' Clears the scratch table first so codes from an earlier run cannot mix into this one.
        conImport.Execute("Delete * from tempLesgroepen")
        ' A static cursor gives a real RecordCount, which sets the progress bar maximum. Rows without
        ' a lesson number can join no lesson group, so they are left out.
        rs.Open("Select Distinct Vak, Klas ,les from TimeTable WHERE  not isnull(Vak) AND  Not isnull(Klas) AND Not isnull(les) ", conImport, ADODB.CursorTypeEnum.adOpenStatic)


        If Not rs.EOF() Then

            pgb.Maximum = rs.RecordCount
            lblComment.Text = "Bepalen lesgroepen (uit timetable)"

            Do While Not rs.EOF()
                pgb.Value = pgb.Value + 1
                ' DoEvents lets the form repaint the progress bar and label during the long loop.
                Application.DoEvents()
                'verbinden klas en vak tot lesgroepcode

                sLesgroepcode = ""
                ' A tilde joins several classes in one Klas value. The code keeps the text before
                ' the tilde minus its last character and appends Vak: Klas "4A~4B" with Vak "wis"
                ' gives tilde position 3, Left(..., 1) = "4", code "4wis".
                lVanaf = InStr("" & rs.Fields("Klas").Value, "~")
                If lVanaf > 0 Then
                    'Kies alleen eerste gedeelte
                    sLesgroepcode = Microsoft.VisualBasic.Left(rs.Fields("Klas").Value, lVanaf - 2) & "" & rs.Fields("Vak").Value

                Else
                    ' Without a tilde the class name alone is the code; the Regeltekst1 rules
                    ' below may still change it.
                    sLesgroepcode = rs.Fields("Klas").Value
                End If

                ' Les goes into the SQL unquoted, so it has to be numeric; the query above leaves out
                ' Null.
                conImport.Execute("INSERT INTO tempLesgroepen (vak,klas,Lesgroepcode,lesnr) values( '" & SqlTekst(rs.Fields("Vak").Value) & "','" & SqlTekst(rs.Fields("Klas").Value) & "','" & SqlTekst(sLesgroepcode) & "'," & rs.Fields("Les").Value & ")")
                rs.MoveNext()
            Loop
        End If
        ' The same Recordset object is reopened with the next query, which needs it closed first.
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()

        'Lesgroepcode toekennen aan Klas,vak en lesnr
        'Klas met ~   ===> Nieuw record met losse klassen
        nTeller = 0
        ' Only tilde rows are split here. The static cursor fixes its row set when it opens, so
        ' the single-class rows the loop inserts are not visited.
        rs.Open("Select distinct Klas, Vak, Lesgroepcode, id, Lesnr from tempLesgroepen WHERE Klas like '%~%' Order by klas", conImport, ADODB.CursorTypeEnum.adOpenStatic)

        If Not rs.EOF() Then
            pgb.Maximum = rs.RecordCount
            pgb.Value = 0
            lblComment.Text = "Klassen met ~ splitsen in losse records"
            'Klas met ~~ splits out in verschillende records (andere klasnamen)
            Do While Not rs.EOF()
                sKlas = ""
                sRest = rs.Fields("Klas").Value
                sToevoeging = ""
                Application.DoEvents()
                lVanaf = InStr(sRest, "~")
                nTeller = nTeller + 1
                If lVanaf > 0 Then
                    ' Each pass takes the text up to the next tilde as one class and keeps the
                    ' rest: "4A~4B~4C" yields "4A", then "4B", and leaves "4C" in sRest. Empty
                    ' pieces from doubled tildes are skipped.
                    While lVanaf > 0
                        sKlas = Mid(sRest, 1, lVanaf - 1)
                        sRest = Microsoft.VisualBasic.Right(sRest, Len(sRest) - Len(sKlas) - 1)

                        If sKlas <> "" Then
                            ' Each split row inherits the Vak, lesson number and group code of its
                            ' tilde row, so all of its classes share one code.
                            conImport.Execute("INSERT INTO tempLesgroepen (klas,vak,Lesgroepcode,lesnr) values( '" & SqlTekst(sKlas) & "','" & SqlTekst(rs.Fields("Vak").Value) & "','" & SqlTekst(rs.Fields("Lesgroepcode").Value) & "'," & rs.Fields("Lesnr").Value & ")")
                        End If
                        lVanaf = InStr(sRest, "~")
                    End While

                Else
                    Debug.Print("Niet gevonden")
                End If
                ' After a split the tail is the last class; without a tilde the whole Klas is used.
                If InStr(rs.Fields("Klas").Value, "~") > 0 Then
                    sKlas = sRest
                Else
                    sKlas = rs.Fields("Klas").Value
                End If
                If sKlas <> "" Then
                    conImport.Execute("INSERT INTO tempLesgroepen (klas,vak,Lesgroepcode,lesnr) values( '" & SqlTekst(sKlas) & "','" & SqlTekst(rs.Fields("Vak").Value) & "','" & SqlTekst(rs.Fields("Lesgroepcode").Value) & "'," & rs.Fields("Lesnr").Value & ")")
                End If
                ' Opening a Recordset that is still open raises an error, so rs2 from the previous
                ' iteration is closed here.
                If rs2.State = ADODB.ObjectStateEnum.adStateOpen Then rs2.Close()
                ' Looks up Regeltekst1 in tempLesson for the last class of the split. The value is
                ' stored on the original tilde row by its Id, where the Regeltekst1 rules further
                ' down read it.
                rs2.Open("SELECT Regeltekst1 FROM tempLesson WHERE Lesnr=" & rs.Fields("Lesnr").Value & " AND Klas='" & SqlTekst(sKlas) & "' AND Vak='" & SqlTekst(rs.Fields("Vak").Value) & "'", conImport, ADODB.CursorTypeEnum.adOpenStatic)
                If Not rs2.EOF Then
                    'regeltekst1 meenemen = giKopieRegeltekst
                    sToevoeging = "" & rs2.Fields(0).Value
                    If sToevoeging <> "" Then
                        conImport.Execute("UPDATE tempLesgroepen set regeltekst1 ='" & SqlTekst(sToevoeging) & "' WHERE ID=" & rs.Fields("Id").Value)
                    End If
                End If
                rs.MoveNext()
                pgb.Value = pgb.Value + 1
            Loop
        End If

        'Gegevens toevoegen van alle lesgroepen in Lesson (Lestoemalligtabel)
        StrSQL = "INSERT INTO tempLesgroepen ( Lesnr, Klas, Vak )"
        ' Adds each (Lesnr, Klas, Vak) from TimeTableBasic that is not yet in the scratch table.
        ' The left join with the Null test keeps only unmatched rows, and these rows start with a
        ' Null Lesgroepcode.
        StrSQL = StrSQL & " SELECT DISTINCT TimeTableBasic.Lesnr, TimeTableBasic.Klas, TimeTableBasic.Vak "
        StrSQL = StrSQL & " FROM TimeTableBasic LEFT JOIN tempLesgroepen ON (TimeTableBasic.Lesnr = tempLesgroepen.Lesnr) AND (TimeTableBasic.Klas = tempLesgroepen.Klas) AND (TimeTableBasic.Vak = tempLesgroepen.Vak)"
        StrSQL = StrSQL & " WHERE (((TimeTableBasic.Lesnr) Is Not Null) AND ((TimeTableBasic.Klas) Is Not Null) AND ((TimeTableBasic.Vak) Is Not Null) AND ((tempLesgroepen.Lesnr) Is Null))"
        conImport.Execute(StrSQL)

        StrSQL = "INSERT INTO tempLesgroepen ( Lesnr, Klas, Vak)"
        ' Does the same for Coursechoice. Because it runs after the TimeTableBasic step,
        ' combinations just added there are not inserted twice.
        StrSQL = StrSQL & " SELECT DISTINCT Coursechoice.Lesnr, Coursechoice.Klas, Coursechoice.Vak"
        StrSQL = StrSQL & " FROM Coursechoice LEFT JOIN tempLesgroepen ON (Coursechoice.Lesnr = tempLesgroepen.Lesnr) AND (Coursechoice.Klas = tempLesgroepen.Klas) AND (Coursechoice.Vak = tempLesgroepen.Vak)"
        StrSQL = StrSQL & " WHERE (((Coursechoice.Lesnr) Is Not Null) AND ((Coursechoice.Klas) Is Not Null) AND ((Coursechoice.Vak) Is Not Null) AND ((tempLesgroepen.Lesnr) Is Null))"
        conImport.Execute(StrSQL)

        ' Copies non-Null Regeltekst1 from Lesson onto matching rows. Because this runs after the
        ' split step, it replaces a value taken from tempLesson wherever Lesson also has one.
        conImport.Execute("UPDATE templesgroepen INNER JOIN Lesson ON (templesgroepen.Lesnr = Lesson.Lesnr) AND (templesgroepen.Klas = Lesson.Klas) AND (templesgroepen.Vak = Lesson.Vak) SET templesgroepen.Regeltekst1 = [Lesson].[Regeltekst1] WHERE (((Lesson.Regeltekst1) Is Not Null))")

        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()

        'Lesgroepen adhv tabel lesson met regeltekst1
        rs.Open("SELECT Regeltekst1, Klas,Vak,Lesgroepcode FROM tempLesgroepen", conImport, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockPessimistic)

        ' The pessimistic lock on this static cursor lets the loop write Lesgroepcode back through
        ' rs.Update.
        If Not rs.EOF() Then
            pgb.Maximum = rs.RecordCount
            pgb.Value = 0
            lblComment.Text = "Lesgroepen bepalen adh regeltekst1"

            Do While Not rs.EOF()
                If ("" & rs.Fields("Regeltekst1").Value) <> "" Then
                    'Los lesformat met *
                    'Of klas toevoegen zonder annex deel of klas voluit opnemen.
                    'Of + vak toevoegen zonder annex deel
                    sRest = Microsoft.VisualBasic.Left(Trim(rs.Fields("Regeltekst1").Value), 1)
                    ' Only the first character of the trimmed Regeltekst1 picks the rule, and any
                    ' other first character leaves the code as it is. A "-" prefix forces the code
                    ' back to the plain class.
                    If sRest = "-" Then
                        ' The row is written only when the code actually differs.
                        If ("" & rs.Fields("Lesgroepcode").Value) <> ("" & rs.Fields("Klas").Value) Then
                            rs.Fields("Lesgroepcode").Value = rs.Fields("Klas").Value
                            rs.Update()
                        End If

                    ElseIf sRest = "+" Then
                        ' A bare "+" builds the code from the first class and Vak: Klas "4A~4B"
                        ' with Vak "ne" becomes "4A", drops its last character and gives "4ne". A
                        ' "+" followed by text uses the full Klas as the code.
                        If Trim(rs.Fields("Regeltekst1").Value) = "+" Then
                            'Klas toevoegen
                            sKlas = rs.Fields("Klas").Value
                            lVanaf = InStr(sKlas, "~")
                            If lVanaf > 0 Then
                                'Zonder annex deel
                                sKlas = Microsoft.VisualBasic.Left(sKlas, lVanaf - 1)
                            End If
                            rs.Fields("Lesgroepcode").Value = Microsoft.VisualBasic.Left(sKlas, Len(sKlas) - 1) & "" & rs.Fields("Vak").Value
                        Else
                            rs.Fields("Lesgroepcode").Value = rs.Fields("Klas").Value

                        End If
                        rs.Update()

                    ElseIf sRest = "*" Then
                        ' A star followed by text uses that text as the code, so
                        ' "*Ind.t.kennismaking" gives "Ind.t.kennismaking". A lone "*" changes
                        ' nothing.
                        If Len(Trim(rs.Fields("Regeltekst1").Value)) > 1 Then
                            'Staat codering in regeltekst1  (bv. Ind.t.kennismaking)
                            rs.Fields("Lesgroepcode").Value = Trim(Mid(rs.Fields("Regeltekst1").Value, 2, Len(rs.Fields("Regeltekst1").Value) - 1))
                            rs.Update()
                        End If

                    ElseIf sRest = "#" Then
                        'Parall.blok 1    kan beter in UNTIS
                        'Klassen= //  Lesgroepen = 0 1
                        'Klassen= /6A/6B  Lesgroepen = 0 // 1  enz....
                        'Skip
                    End If
                End If
                rs.MoveNext()
                pgb.Value = pgb.Value + 1
            Loop

        End If

        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()

        'Lesgroepen bepalen adh infobijlage UNTIS
        'Enkel met bepalen lesgroepen adh docent en klas
        sLesnr = ""
        sVak = ""
        sKlas = ""
        sDocent = ""

        ' Regeltekst_2 in Lesson holds the result of the teacher step, so values from an earlier
        ' run are cleared first.
        conImport.Execute("UPDATE Lesson SET Lesson.regeltekst_2 = Null")

        StrSQL = "SELECT DISTINCT tempLesgroepen.Lesnr, tempLesgroepen.Vak, tempLesgroepen.Klas, tempLesgroepen.Lesgroepcode, Lesson.Docent"
        StrSQL = StrSQL & " FROM tempLesgroepen INNER JOIN Lesson ON (tempLesgroepen.Vak = Lesson.Vak) AND (tempLesgroepen.Klas = Lesson.Klas) AND (tempLesgroepen.Lesnr = Lesson.Lesnr)"
        StrSQL = StrSQL & " WHERE (((tempLesgroepen.[Lesgroepcode]) Is Null))"
        StrSQL = StrSQL & " ORDER BY tempLesgroepen.Lesnr, tempLesgroepen.Vak, tempLesgroepen.Klas;"
        ' Only rows still without a code take part. The join with Lesson adds the teacher, and the
        ' ordering puts rows of the same lesson and subject next to each other for the run
        ' detection below.
        rs.Open(StrSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)


        gevonden = False


        Do While Not rs.EOF()
            ' A row continues a run when its lesson number, subject and teacher equal the previous
            ' row's. At the first repeat the code is built from the previous row's class: rows
            ' (12, "ne", "4A") and (12, "ne", "4B") with one teacher give "4ne", written to each
            ' Lesson row with Lesnr 12 and Vak "ne". gevonden blocks further writes until the key
            ' changes.
            If sLesnr = "" & rs.Fields("Lesnr").Value And sVak = "" & rs.Fields("Vak").Value And sDocent = "" & rs.Fields("Docent").Value Then
                'Gelijke Lesson, zelfde Reeks
                If Not gevonden Then
                    '1ste record dat gelijk is, met vorig record combineren
                    sRegeltekst2 = Microsoft.VisualBasic.Left(sKlas, Len(sKlas) - 1) & "" & sVak
                    ' sLesnr goes into the SQL unquoted, so it has to be numeric.
                    StrSQL = "UPDATE Lesson SET Lesson.regeltekst_2 = '" & SqlTekst(sRegeltekst2) & "' WHERE Lesnr = " & sLesnr & " AND Vak='" & SqlTekst(sVak) & "'"
                    conImport.Execute(StrSQL)
                    gevonden = True
                End If

            Else
                'vorige record niet combineren, nieuwe reeks starten
                gevonden = False
            End If
            sLesnr = "" & rs.Fields("Lesnr").Value
            sVak = "" & rs.Fields("Vak").Value
            sKlas = "" & rs.Fields("Klas").Value
            sDocent = "" & rs.Fields("Docent").Value
            rs.MoveNext()
        Loop

        'Lesgroep updaten met Lesongroepen afgeleid uit lesson:regeltekst2
        'vak met klas bepalen adh infobijlage
        StrSQL = "UPDATE Lesson INNER JOIN tempLesgroepen ON (Lesson.Vak = tempLesgroepen.Vak) AND (Lesson.Lesnr = tempLesgroepen.Lesnr) SET tempLesgroepen.Lesgroepcode = [lesson].[regeltekst_2] WHERE (((Lesson.regeltekst_2) Is Not Null) AND ((tempLesgroepen.Lesgroepcode) Is Null))"
        ' Joins on Vak and Lesnr only, so every class of that lesson still without a code gets the
        ' shared code, not just the rows that formed the run.
        conImport.Execute(StrSQL)

        'Enige waar lesgroep=klas
        StrSQL = "UPDATE tempLesgroepen SET Lesgroepcode = klas WHERE Lesgroepcode Is Null"
        ' Rows that no rule matched fall back to their class name.
        conImport.Execute(StrSQL)

        ' giApp picks which tables receive the codes. 0 updates only CourseChoice; 1 updates
        ' TimeTable (matched on its Les column), TimeTableBasic and CourseChoice; any other value
        ' writes nothing back.
        If giApp = 0 Then       'Courswijs

            lblComment.Text = "Tabel CourseChoice updaten met lesgroepen"
            conImport.Execute("UPDATE CourseChoice INNER JOIN tempLesgroepen ON (CourseChoice.Lesnr = tempLesgroepen.Lesnr) AND (CourseChoice.Vak = tempLesgroepen.Vak) AND (CourseChoice.Klas = tempLesgroepen.Klas) SET CourseChoice.Lesgroepcode = [tempLesgroepen].[lesgroepcode] ")


        ElseIf giApp = 1 Then         'TimeTable

            lblComment.Text = "Tabel TimeTable updaten met lesgroepen"
            conImport.Execute("UPDATE TimeTable INNER JOIN tempLesgroepen ON (TimeTable.Les = tempLesgroepen.Lesnr) AND  (TimeTable.Vak = tempLesgroepen.Vak) AND (TimeTable.Klas = tempLesgroepen.Klas) SET TimeTable.Lesgroepcode = [tempLesgroepen].[lesgroepcode] ")
            conImport.Execute("UPDATE TimeTableBasic INNER JOIN tempLesgroepen ON (TimeTableBasic.Lesnr = tempLesgroepen.Lesnr) AND  (TimeTableBasic.Vak = tempLesgroepen.Vak) AND (TimeTableBasic.Klas = tempLesgroepen.Klas) SET TimeTableBasic.Lesgroepcode = [tempLesgroepen].[lesgroepcode] ")

            conImport.Execute("UPDATE CourseChoice INNER JOIN tempLesgroepen ON (CourseChoice.Lesnr = tempLesgroepen.Lesnr) AND(CourseChoice.Vak = tempLesgroepen.Vak) AND (CourseChoice.Klas = tempLesgroepen.Klas) SET CourseChoice.Lesgroepcode = [tempLesgroepen].[lesgroepcode] ")

        End If
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        If rs2.State = ADODB.ObjectStateEnum.adStateOpen Then rs2.Close()

        rs = Nothing
        rs2 = Nothing

        ' Clearing the label marks the end of the run; the error path leaves the last step's text
        ' showing.
        lblComment.Text = ""

        Exit Sub
FoutTrap:
        ' The handler mirrors the normal cleanup, then passes Err.Description to algMSG, so the
        ' caller sees no exception.
        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        If rs2.State = ADODB.ObjectStateEnum.adStateOpen Then rs2.Close()
        rs = Nothing
        rs2 = Nothing

        algMSG(Err.Description)

    End Sub

End Class
