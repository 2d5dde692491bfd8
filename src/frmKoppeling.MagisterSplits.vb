' Splits timetable rows whose room or class field holds several tilde-separated values into one
' row per value, using ADO recordsets on conImport. Each routine reads the rows to split with one
' recordset and appends copies through a second recordset opened on the whole table. It then
' removes the originals. The copies hold single values without a tilde, so the later deletes match
' only the original rows. lblComment and pgb show progress, and DoEvents keeps the form responsive
' during the loops.
Partial Friend Class frmKoppeling
    Inherits System.Windows.Forms.Form

#Region "Splitsen"
    Private Sub DoSplitsTimeTableBasicVoorTildeLokalen()
        Dim i As Short
        Dim j As Short
        Dim rst As ADODB.Recordset = New ADODB.RecordsetClass()
        Dim rstNew As ADODB.Recordset = New ADODB.RecordsetClass()
        Dim Lokaal As String
        Dim Deel As String

        Me.lblComment.Text = "Timetablebasic regels met tilde gescheiden lokalen splitsen"
        Me.lblComment.Refresh()
        Application.DoEvents()
        Me.pgb.Value = 0
        Me.pgb.Visible = True
        ' rst holds the rows to split, and rstNew is opened on the whole table only to append
        ' copies. Both read every column of TimeTableBasic, so field positions line up for the
        ' copy by index.
        rst.Open("SELECT TimeTableBasic.* FROM TimeTableBasic WHERE Lokaal like '%~%'", conImport, ADODB.CursorTypeEnum.adOpenDynamic)
        rstNew.Open("SELECT * FROM timetableBasic", conImport, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rst.EOF Then
            pgb.Maximum = rst.RecordCount
            While Not rst.EOF
                Deel = ""
                Lokaal = rst.Fields("Lokaal").Value
                Application.DoEvents()
                ' j is the position of the first tilde. Each pass of the loop peels off the text
                ' before it.
                j = InStr(Lokaal, "~")
                Me.pgb.Value = Me.pgb.Value + 1
                If j > 0 Then
                    While j > 0
                        Deel = Mid(Lokaal, 1, j - 1)
                        ' Deel takes the text before the tilde and Lokaal keeps the rest:
                        ' "101~102~103" gives Deel "101" and Lokaal "102~103".
                        Lokaal = Microsoft.VisualBasic.Right(Lokaal, Len(Lokaal) - Len(Deel) - 1)
                        ' Empty parts, as from "101~~102" or a leading tilde, add no row.
                        If Not Deel = "" Then
                            rstNew.AddNew()
                            ' The copy starts at index 0, so every column of the source row is
                            ' copied before Lokaal is overwritten.
                            For i = 0 To rstNew.Fields.Count - 1
                                rstNew.Fields(i).Value = rst.Fields(i).Value
                            Next
                            rstNew.Fields("Lokaal").Value = Deel
                            rstNew.Update()
                        End If
                        j = InStr(Lokaal, "~")
                    End While
                Else
                    Debug.Print("Niet gevonden")
                End If
                ' A tilde means a split happened, so the text after the last tilde becomes the
                ' final row: "101~102~103" adds 101 and 102 in the loop and 103 here. Otherwise
                ' the full original value is used.
                If InStr(rst.Fields("Lokaal").Value, "~") > 0 Then Deel = Lokaal Else Deel = rst.Fields("Lokaal").Value
                ' A trailing tilde, as in "101~", leaves Deel empty, so no extra row is added.
                If Not Deel = "" Then
                    rstNew.AddNew()
                    For i = 0 To rstNew.Fields.Count - 1
                        rstNew.Fields(i).Value = rst.Fields(i).Value
                    Next
                    rstNew.Fields("Lokaal").Value = Deel
                    rstNew.Update()
                End If
                rst.MoveNext()
            End While
        End If
        ' This runs after all copies are stored, and it runs even when no row matched.
        conImport.Execute("DELETE * FROM TimetableBasic WHERE Lokaal like '%~%'")
        If rst.State = ADODB.ObjectStateEnum.adStateOpen Then rst.Close()
        If rstNew.State = ADODB.ObjectStateEnum.adStateOpen Then rstNew.Close()
        rst = Nothing
        rstNew = Nothing
    End Sub

    Private Sub DoSplitsTimeTableVoorTilde()
        Dim i As Short
        Dim j As Short
        Dim rst As ADODB.Recordset = New ADODB.RecordsetClass()
        Dim rstNew As ADODB.Recordset = New ADODB.RecordsetClass()
        Dim Klas As String
        Dim Deel As String
        Me.lblComment.Text = "Timetable regels met tilde splitsen"
        Me.lblComment.Refresh()
        Application.DoEvents()
        Me.pgb.Value = 0
        Me.pgb.Visible = True
        Dim strSQl As String
        strSQl = "SELECT TimeTable.*,tempLesgroepen.regeltekst1 FROM tempLesgroepen INNER JOIN TimeTable ON "
        ' The join keeps only TimeTable rows whose lesson, subject and class match a
        ' tempLesgroepen row with a tilde class. It appends regeltekst1 as an extra last column.
        strSQl = strSQl & "(tempLesgroepen.Lesnr = TimeTable.Les)" & _
        " AND (tempLesgroepen.Vak = TimeTable.Vak)" & _
        " AND (tempLesgroepen.Klas = TimeTable.Klas)"
        strSQl = strSQl & " WHERE tempLesgroepen.Klas like '%~%'"
        rst.Open(strSQl, conImport, ADODB.CursorTypeEnum.adOpenDynamic)
        rstNew.Open("SELECT * FROM timetable", conImport, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rst.EOF Then
            pgb.Maximum = rst.RecordCount
            While Not rst.EOF
                Deel = ""
                Klas = rst.Fields("Klas").Value
                Application.DoEvents()
                j = InStr(Klas, "~")
                Me.pgb.Value = Me.pgb.Value + 1
                If j > 0 Then
                    While j > 0
                        Deel = Mid(Klas, 1, j - 1)
                        Klas = Microsoft.VisualBasic.Right(Klas, Len(Klas) - Len(Deel) - 1)
                        If Not Deel = "" Then
                            rstNew.AddNew()
                            ' Starting at 1 leaves field 0 unset on the new row, and field 0 of
                            ' the source is the RecID the delete below matches on. The extra
                            ' regeltekst1 column lies past rstNew's field count, so it is never
                            ' copied.
                            For i = 1 To rstNew.Fields.Count - 1
                                rstNew.Fields(i).Value = rst.Fields(i).Value
                            Next
                            rstNew.Fields("Klas").Value = Deel
                            ' The expression "" & turns a Null regeltekst1 into an empty string.
                            ' For example, with Klas "4a~4b", Lesgroepcode "x~y" and regeltekst1
                            ' "-", the 4a row gets Lesgroepcode "4a". With any other regeltekst1
                            ' the code stays "x~y".
                            If InStr(rstNew.Fields("Lesgroepcode").Value, "~") > 0 And "" & rst.Fields("regeltekst1").Value = "-" Then
                                rstNew.Fields("Lesgroepcode").Value = Deel
                            End If
                            rstNew.Update()
                        End If
                        j = InStr(Klas, "~")
                    End While
                Else
                    Debug.Print("Niet gevonden")
                End If
                ' This handles the text after the last tilde, as in the TimeTableBasic routine.
                If InStr(rst.Fields("Klas").Value, "~") > 0 Then Deel = Klas Else Deel = rst.Fields("Klas").Value
                If Not Deel = "" Then
                    rstNew.AddNew()
                    For i = 1 To rstNew.Fields.Count - 1
                        rstNew.Fields(i).Value = rst.Fields(i).Value
                    Next
                    rstNew.Fields("Klas").Value = Deel
                    If InStr(rstNew.Fields("Lesgroepcode").Value, "~") > 0 And "" & rst.Fields("regeltekst1").Value = "-" Then
                        rstNew.Fields("Lesgroepcode").Value = Deel
                    End If
                    rstNew.Update()
                End If
                rst.MoveNext()
            End While
        End If
        If rst.State = ADODB.ObjectStateEnum.adStateOpen Then rst.Close()
        ' The same join is reopened after the inserts to visit the original rows again. New rows
        ' carry a single class without a tilde, so they no longer match the filter.
        rst.Open(strSQl, conImport, ADODB.CursorTypeEnum.adOpenDynamic)
        ' nu nog de ongebruikte (uitgecommenteerde) regels verwijderen
        Dim cmdDelete As ADODB.Command = New ADODB.CommandClass()
        cmdDelete.ActiveConnection = conImport
        ' Each original row is deleted by its RecID through a parameter placeholder, with the
        ' value taken from field 0 of each joined row.
        cmdDelete.CommandText = "DELETE * FROM Timetable Where RecID=?"
        While Not rst.EOF
            cmdDelete.Execute(, New Object() {rst.Fields(0).Value})
            rst.MoveNext()
        End While
        If rst.State = ADODB.ObjectStateEnum.adStateOpen Then rst.Close()
        rst = Nothing

        If rstNew.State = ADODB.ObjectStateEnum.adStateOpen Then rstNew.Close()
        rstNew = Nothing
    End Sub
#End Region

End Class
