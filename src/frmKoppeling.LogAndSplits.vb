' Imports data over the conImport ADO connection and supports that import. Two connection events
' record whether a command has finished and how many records it touched. A log file is opened on
' first use and collects messages. A text-file check picks a field delimiter from the file's first
' line. Two passes turn each TimeTable row whose Klas or Lokaal holds several tilde-separated
' values into one row per value; each pass copies the rows first and then deletes the originals.
Imports ADODB
Imports ADOX
Imports Microsoft.Win32

Partial Friend Class frmKoppeling
  Inherits System.Windows.Forms.Form

  Public WithEvents cmdKeuzeSchooladministratie As System.Windows.Forms.Button
  Public WithEvents fraNoiseVars As System.Windows.Forms.GroupBox
  Public WithEvents txtNoiseRoostercode As System.Windows.Forms.TextBox
  Public WithEvents txtNoiseBSWRcode As System.Windows.Forms.TextBox
  Public WithEvents txtNoiseVolgnr As System.Windows.Forms.TextBox
  Public WithEvents _lblNoiseVars_2 As System.Windows.Forms.Label
  Public WithEvents _lblNoiseVars_1 As System.Windows.Forms.Label
  Public WithEvents _lblNoiseVars_0 As System.Windows.Forms.Label
  Public WithEvents Label1 As System.Windows.Forms.Label
  Public WithEvents cmdSelectWerkmap As System.Windows.Forms.Button
  Public WithEvents txtWerkmap As System.Windows.Forms.TextBox

#Region "timetable maken"
#Region "events CISCO connection"
  ''' <summary>
  ''' Runs after a command on conImport finishes. It sets bKlaar and stores the affected count in
  ''' lAffected, turning the -1 that ADO reports when no count applies into 0.
  ''' </summary>
  Private Sub conImport_ExecuteComplete(ByVal RecordsAffected As Integer, ByVal pError As ADODB.Error, ByRef adStatus As ADODB.EventStatusEnum, ByVal pCommand As ADODB.Command, ByVal pRecordset As ADODB.Recordset, ByVal pConnection As ADODB.Connection)
    bKlaar = True
    If RecordsAffected = -1 Then
      lAffected = 0
    Else
      lAffected = RecordsAffected
    End If
    If Not pError Is Nothing Then
    End If
  End Sub

  ''' <summary>
  ''' Resets lAffected before each command, so the count read afterwards does not carry over from
  ''' the previous command.
  ''' </summary>
  Private Sub conImport_WillExecute(ByRef Source As String, ByRef CursorType As ADODB.CursorTypeEnum, ByRef LockType As ADODB.LockTypeEnum, ByRef Options As Integer, ByRef adStatus As ADODB.EventStatusEnum, ByVal pCommand As ADODB.Command, ByVal pRecordset As ADODB.Recordset, ByVal pConnection As ADODB.Connection)
    lAffected = 0
    If Not adStatus = ADODB.EventStatusEnum.adStatusOK Then
    End If
  End Sub
#End Region

#Region "logfiles"
  Public Sub doLog(ByRef sMSG As String)
    doLogFile(sMSG)
  End Sub

  ''' <summary>
  ''' The first call, or the first call after SaveLog, deletes any existing Foutverslag.log in the
  ''' data directory. It then opens the file for appending (mode 8, created if missing), so each
  ''' logging session starts with an empty file. An empty message opens the file but writes nothing.
  ''' </summary>
  Public Sub doLogFile(ByRef sMSG As String)
    If fsObject Is Nothing Then
      sLogPath = getDataDir() & "\Foutverslag.log"
      If Not Dir(sLogPath) = "" Then
        Kill(sLogPath)
      End If

      fsObject = CreateObject("Scripting.FileSystemObject")
      aObject = fsObject.OpenTextFile(sLogPath, 8, True)
    End If

    If Not sMSG = "" Then
      aObject.Write(sMSG & vbNewLine)
    End If
  End Sub

  ''' <summary>
  ''' Needs an earlier doLogFile call, because aObject is only set there. Clearing both objects
  ''' makes the next doLogFile call start a fresh file.
  ''' </summary>
  Private Sub SaveLog()
    aObject.Close()
    aObject = Nothing
    fsObject = Nothing
  End Sub
#End Region

  ''' <summary>
  ''' Returns a format token for the file's separator, judged from the first line, or from the
  ''' second line when the first is blank. It returns an empty string for an empty name, a missing
  ''' file or a read error.
  ''' </summary>
  Private Function GetDelimiter(ByRef sFile As String) As String
    Dim sLine As String

    GetDelimiter = ""
    If sFile = "" Then
      Exit Function
    End If
    If Dir(sFile) = "" Then
      Exit Function
    End If

    ' Uses file number 1, so that number must be free. Errors raised by FileOpen itself come
    ' before the handler is set and do not reach L0.
    FileOpen(1, sFile, OpenMode.Input)
    On Error GoTo L0
    sLine = LineInput(1)
    If Trim(sLine) = "" Then
      sLine = LineInput(1)
    End If
    If Not sLine = "" Then
      ' Separators are tried in the order semicolon, comma, tab, space, and each must occur more
      ' than five times outside quotes. For example, a;b;c;d;e;f;g has six semicolons and gives
      ' Delimited(;), while five semicolons plus six commas gives CSVDelimited.
      If CountCharacters(sLine, ";") > 5 Then
        GetDelimiter = "Delimited(;)"
      ElseIf CountCharacters(sLine, ",") > 5 Then
        GetDelimiter = "CSVDelimited"
      ElseIf CountCharacters(sLine, vbTab) > 5 Then
        GetDelimiter = "TabDelimited"
      ElseIf CountCharacters(sLine, " ") > 5 Then
        GetDelimiter = "Delimited( )"
      Else
        GetDelimiter = "CSVDelimited"
      End If
    End If
    FileClose(1)
    Exit Function

L0:
    FileClose(1)
    ' Error 62 is input past end of file. It occurs when the file has no line, or only one blank
    ' line.
    If Err.Number = 62 Then
      algMSG("Het bestand " & sFile & " is leeg.")
    Else
      algMSG(Err.Description)
    End If
  End Function

  ''' <summary>
  ''' Counts one character only where it lies outside double quotes, because each quote flips
  ''' bInQuotes. With ";", the line "a;b";c gives 1. An empty line, or an sChar that is empty or
  ''' longer than one character, gives 0. Because sLine is ByRef, a line longer than 1000 characters
  ''' is also shortened for the caller.
  ''' </summary>
  Public Function CountCharacters(ByRef sLine As String, ByRef sChar As String) As Short
    Dim i As Short
    Dim n As Short
    Dim bInQuotes As Boolean

    If Len(sLine) > 1000 Then
      ' ongeldig veld
      sLine = Strings.Left(sLine, 1000)
    End If
    If Not sLine = "" And Not sChar = "" Then
      If Len(sChar) = 1 Then
        'dit is de eenvoudigst denkbare methode
        For i = 1 To Len(sLine)
          If Mid(sLine, i, 1) = Chr(34) Then
            bInQuotes = Not bInQuotes
          End If
          If Not bInQuotes Then
            ' de regel is voorbij het " teken van de eerste vanaf positie 1
            If Mid(sLine, i, 1) = sChar Then
              n = n + 1
            End If
          End If
        Next
      End If
    End If
    CountCharacters = n
  End Function
#End Region

  ''' <summary>
  ''' Handles TimeTable rows joined to tempLesgroepen on Les, Vak and Klas, where Klas contains a
  ''' tilde and Regeltekst1 is '-'. Each tilde-separated class gets its own copy of the row, with
  ''' both Klas and Lesgroepcode set to that class. The originals are deleted afterwards.
  ''' </summary>
  Private Sub DoSplitsTimeTableVoorTildeEnRegeltekst()
    'Stap 2: SplitsTimeTable();
    Dim iVanaf As Short
    Dim iVeld As Short
    Dim r1 As ADODB.Recordset
    Dim r2 As ADODB.Recordset
    Dim sKlassen As String
    Dim sLesgroepcode As String
    Dim SQL As String
    Dim cmdDelete As ADODB.Command

    r1 = New ADODB.Recordset
    r2 = New ADODB.Recordset

    'TimeTable splitsen:
    lblComment.Text = "Timetable regels met tilde splitsen ( en - teken op regeltekst)"
    lblComment.Refresh()

    System.Windows.Forms.Application.DoEvents()

    pgb.Value = 0
    pgb.Visible = True

    SQL = "SELECT TimeTable.* FROM tempLesgroepen INNER JOIN TimeTable ON "
    SQL = SQL & "(tempLesgroepen.Lesnr = TimeTable.Les) AND (tempLesgroepen.Vak = TimeTable.Vak) AND (tempLesgroepen.Klas = TimeTable.Klas)"
    SQL = SQL & " WHERE tempLesgroepen.Klas like '%~%' AND tempLesgroepen.Regeltekst1='-'"
    ' The static cursor provides RecordCount for the progress bar. r2 is an updatable cursor over
    ' the whole table and is used only to append rows.
    r1.Open(SQL, conImport, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

    r2.Open("SELECT * FROM timetable", conImport, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
    If Not r1.EOF Then
      pgb.Maximum = r1.RecordCount
      Do While Not r1.EOF
        sLesgroepcode = ""
        sKlassen = r1.Fields("Klas").Value
        System.Windows.Forms.Application.DoEvents()
        iVanaf = InStr(sKlassen, "~")
        pgb.Value = pgb.Value + 1
        If iVanaf > 0 Then
          Do While iVanaf > 0
            ' Cuts off the text before the first tilde, together with the tilde itself. For
            ' 4A~4B~4C this writes rows for 4A and 4B and leaves 4C. Empty segments, such as the
            ' one between two tildes in ~~, are skipped.
            sLesgroepcode = Mid(sKlassen, 1, iVanaf - 1)
            sKlassen = Strings.Right(sKlassen, Len(sKlassen) - Len(sLesgroepcode) - 1)
            If Not sLesgroepcode = "" Then
              'schrijf een nieuwe regel met dit lesgroepcode:
              r2.AddNew()
              ' Copies fields by position from field 1 onward, so r1 and r2 must have the same
              ' columns. Field 0 is not copied; the delete step below matches its value against
              ' RecID.
              For iVeld = 1 To r2.Fields.Count - 1
                r2.Fields(iVeld).Value = r1.Fields(iVeld).Value
              Next
              r2.Fields("Klas").Value = sLesgroepcode
              r2.Fields("Lesgroepcode").Value = sLesgroepcode
              r2.Update()
            End If
            iVanaf = InStr(sKlassen, "~")
          Loop
        Else
          Debug.Print("Niet gevonden")
        End If
        ' The text after the last tilde becomes the final row. A trailing tilde leaves this text
        ' empty, so no row is written for it.
        If InStr(r1.Fields("Klas").Value, "~") > 0 Then
          sLesgroepcode = sKlassen
        Else
          sLesgroepcode = r1.Fields("Klas").Value
        End If

        If Not sLesgroepcode = "" Then
          'schrijf een nieuwe regel met dit lesgroepcode:
          r2.AddNew()
          For iVeld = 1 To r2.Fields.Count - 1
            r2.Fields(iVeld).Value = r1.Fields(iVeld).Value
          Next
          r2.Fields("Klas").Value = sLesgroepcode
          r2.Fields("Lesgroepcode").Value = sLesgroepcode
          r2.Update()

        End If

        r1.MoveNext()
      Loop
    End If

    '***** DELETE THESE ITEMS:
    If r1.State = ADODB.ObjectStateEnum.adStateOpen Then
      r1.Close()
    End If

    ' Reopens the same query after the inserts. The new rows have a Klas without a tilde and so
    ' cannot match the join, which means only the originals come back. They are deleted one by one
    ' through a single reused parameterised command.
    r1.Open(SQL, conImport, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

    cmdDelete = New ADODB.Command
    cmdDelete.ActiveConnection = conImport
    cmdDelete.CommandText = "DELETE * FROM Timetable Where RecID=?"
    cmdDelete.Parameters.Append(cmdDelete.CreateParameter("RecID", r1.Fields(0).Type, ADODB.ParameterDirectionEnum.adParamInput, r1.Fields(0).DefinedSize))

    Do While Not r1.EOF
      cmdDelete.Parameters(0).Value = r1.Fields(0).Value
      cmdDelete.Execute()
      r1.MoveNext()
    Loop

    If r1.State = ADODB.ObjectStateEnum.adStateOpen Then
      r1.Close()
    End If
    'DELETE ITEMS TO HERE !!!!!

    If r2.State = ADODB.ObjectStateEnum.adStateOpen Then r2.Close()
    r1 = Nothing
  End Sub
  ''' <summary>
  ''' Splits rows the same way as the class pass, but on Lokaal and over all TimeTable rows, and
  ''' changes only Lokaal. For example, 101~102 gives rows for 101 and 102.
  ''' </summary>
  Private Sub DoSplitsTimeTableVoorTildeLokalen()
    'Stap 3: SplitsTimeTableVoorTildeLokalen;
    Dim iVanaf As Short
    Dim iVeld As Short
    Dim r1 As ADODB.Recordset
    Dim r2 As ADODB.Recordset
    Dim sLokalen As String
    Dim sLokaal As String
    Dim SQL As String

    r1 = New ADODB.Recordset
    r2 = New ADODB.Recordset

    'TimeTable splitsen:
    lblComment.Text = "Timetable regels met tilde gescheiden lokalen splitsen"
    lblComment.Refresh()

    System.Windows.Forms.Application.DoEvents()

    pgb.Value = 0
    pgb.Visible = True

    SQL = "SELECT TimeTable.* FROM TimeTable WHERE Lokaal like '%~%'"
    r1.Open(SQL, conImport, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

    r2.Open("SELECT * FROM timetable", conImport, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)
    If Not r1.EOF Then
      pgb.Maximum = r1.RecordCount
      Do While Not r1.EOF
        sLokaal = ""
        sLokalen = r1.Fields("Lokaal").Value
        System.Windows.Forms.Application.DoEvents()
        iVanaf = InStr(sLokalen, "~")
        pgb.Value = pgb.Value + 1
        If iVanaf > 0 Then
          Do While iVanaf > 0
            sLokaal = Mid(sLokalen, 1, iVanaf - 1)
            sLokalen = Strings.Right(sLokalen, Len(sLokalen) - Len(sLokaal) - 1)
            If Not sLokaal = "" Then
              'schrijf een nieuwe regel met dit lokaal:
              r2.AddNew()
              For iVeld = 1 To r2.Fields.Count - 1
                r2.Fields(iVeld).Value = r1.Fields(iVeld).Value
              Next
              r2.Fields("Lokaal").Value = sLokaal
              r2.Update()
            End If
            iVanaf = InStr(sLokalen, "~")
          Loop
        Else
          Debug.Print("Niet gevonden")
        End If
        If InStr(r1.Fields("Lokaal").Value, "~") > 0 Then
          sLokaal = sLokalen
        Else
          sLokaal = r1.Fields("Lokaal").Value
        End If

        If Not sLokaal = "" Then
          'schrijf een nieuwe regel met dit lokaal:
          r2.AddNew()
          For iVeld = 1 To r2.Fields.Count - 1
            r2.Fields(iVeld).Value = r1.Fields(iVeld).Value
          Next
          r2.Fields("Lokaal").Value = sLokaal
          r2.Update()

        End If

        r1.MoveNext()
      Loop
    End If

    '***** DELETE THESE ITEMS:
    conImport.Execute("DELETE * FROM Timetable WHERE Lokaal like '%~%'")
    'DELETE ITEMS TO HERE !!!!!

    If r1.State = ADODB.ObjectStateEnum.adStateOpen Then
      r1.Close()
    End If

    If r2.State = ADODB.ObjectStateEnum.adStateOpen Then
      r2.Close()
    End If

    r1 = Nothing
    r2 = Nothing
  End Sub
End Class
