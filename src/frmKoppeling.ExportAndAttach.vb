' Exports the rows of a table read through conImport to a CSV file, blanking listed class,
' teacher, subject and room values, and links a text file into that same database as a Jet text
' table through ADOX. DoExportToCSV drives pgbAnimation and writes through file number 1, which it
' closes on success and on error. IsTable probes for a table by querying it. DoGetFieldValue walks
' a comma-separated line one field per call.
Option Strict Off
Option Explicit On

Imports System.IO
Imports ADODB
Imports ADOX
Partial Friend Class frmKoppeling
    Inherits System.Windows.Forms.Form
	
    Private Function DoExportToCSV(ByRef sTable As String, ByRef sCSV As String, Optional ByRef bQuetesForEmptyString As Boolean = False, Optional ByRef sOrderBy As String = "", Optional ByRef bFirstFieldNoQuotes As Boolean = False) As Boolean
		On Error GoTo modError
		
		Dim sGrepKlas As String = dGetSetting("VAR-VERVANGEN0", "", Nothing)
		Dim sGrepDocent As String = dGetSetting("VAR-VERVANGEN1", "", Nothing)
		Dim sGrepVak As String = dGetSetting("VAR-VERVANGEN2", "", Nothing)
		Dim sGrepLokaal As String = dGetSetting("VAR-VERVANGEN3", "", Nothing)
		
		'Bepaald of een regel wel/niet geconverteerd moet worden
		' Eerste, laatste teken is een komma, dan beperking in grep op het begin, eind
		If sGrepKlas <> "" Then
			If Microsoft.VisualBasic.Left(Trim(sGrepKlas), 1) <> "," Then sGrepKlas = "," & sGrepKlas
			If Microsoft.VisualBasic.Right(Trim(sGrepKlas), 1) <> "," Then sGrepKlas = sGrepKlas & ","
		End If
		If sGrepDocent <> "" Then
			If Microsoft.VisualBasic.Left(Trim(sGrepDocent), 1) <> "," Then sGrepDocent = "," & sGrepDocent
			If Microsoft.VisualBasic.Right(Trim(sGrepDocent), 1) <> "," Then sGrepDocent = sGrepDocent & ","
		End If
		If sGrepVak <> "" Then
			If Microsoft.VisualBasic.Left(Trim(sGrepVak), 1) <> "," Then sGrepVak = "," & sGrepVak
			If Microsoft.VisualBasic.Right(Trim(sGrepVak), 1) <> "," Then sGrepVak = sGrepVak & ","
		End If
		If sGrepLokaal <> "" Then
			If Microsoft.VisualBasic.Left(Trim(sGrepLokaal), 1) <> "," Then sGrepLokaal = "," & sGrepLokaal
			If Microsoft.VisualBasic.Right(Trim(sGrepLokaal), 1) <> "," Then sGrepLokaal = sGrepLokaal & ","
		End If
		
		
		Dim rs As New ADODB.Recordset
		Dim i As Short
		Dim sString As String
		Dim bDoVervangen As Boolean
		Dim sSQL As String
		'Start the SQL-query
		sSQL = "Select * from " & sTable & " " & sOrderBy
		' A static cursor is opened so that RecordCount below gives the row total used as the
		' progress bar maximum.
		rs.Open(sSQL, conImport, ADODB.CursorTypeEnum.adOpenStatic)

        If rs.EOF = False Then
			' Any existing file is deleted first, so an export that finds no rows leaves the old
			' file in place.
			If Dir(sCSV) <> "" Then Kill(sCSV)
			FileOpen(1, sCSV, OpenMode.Output)
			pgbAnimation.Maximum = rs.RecordCount
			pgbAnimation.Visible = True
			
			Do While Not rs.EOF
				sString = ""
				For i = 0 To rs.Fields.Count - 1
					bDoVervangen = False
					' Values are blanked only when giApp is 1, and only in columns whose names are
					' klas, docent, vak or lokaal, compared without regard to case.
					If giApp = 1 Then
						Select Case LCase(rs.Fields(i).Name)
							Case "klas"
								If sGrepKlas <> "" Then
									If InStr(sGrepKlas, "," & rs.Fields(i).Value & ",") > 0 Then bDoVervangen = True
								End If
							Case "docent"
								If sGrepDocent <> "" Then
									If InStr(sGrepDocent, "," & rs.Fields(i).Value & ",") > 0 Then bDoVervangen = True
								End If
							Case "vak"
								If sGrepVak <> "" Then
									If InStr(sGrepVak, "," & rs.Fields(i).Value & ",") > 0 Then bDoVervangen = True
								End If
							Case "lokaal"
								If sGrepLokaal <> "" Then
									If InStr(sGrepLokaal, "," & rs.Fields(i).Value & ",") > 0 Then bDoVervangen = True
								End If
						End Select
					End If
					If i <> 0 Then sString = sString & ","
					If bDoVervangen Then
                        ' A blanked value still keeps its column position, written as an empty
                        ' quoted string or as nothing, depending on bQuetesForEmptyString.
                        sString = sString & IIf(bQuetesForEmptyString, """""", "")
                    Else
                        ' With bFirstFieldNoQuotes set, the first column is written raw and skips
                        ' DoFormatenCSV.
                        If bFirstFieldNoQuotes And i = 0 Then
                            sString = sString & rs.Fields(i).Value
                        Else
                            sString = sString & DoFormatenCSV(rs.Fields(i), bQuetesForEmptyString)
                        End If

                    End If
				Next 
				' Lines that are empty after trimming are not written.
				If Trim(sString) <> "" Then PrintLine(1, sString)
				If InStr(sString, "100003,108081,,4") > 0 Then
					Debug.Print(sString)
				End If
				rs.MoveNext()
				pgbAnimation.Value = pgbAnimation.Value + 1
			Loop 
			FileClose(1)
			DoExportToCSV = True
		Else
			algMSG("Het bestand (" & sCSV & ") is niet aangemaakt, er zijn geen gegevens geimporteerd.")
		End If
	
		If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
		rs = Nothing
		pgbAnimation.Value = 0
        pgbAnimation.Visible = False
		Exit Function
		
' On any error, file 1 is closed and the progress bar is reset. The function keeps its default
' result of False.
modError: 
		rs = Nothing
		FileClose(1)
		algMSG(Err.Description)
        pgbAnimation.Value = 0
        pgbAnimation.Visible = False
	End Function
	
    ''' <summary>
    ''' Returns True when a one-row query on the name succeeds. Any error, such as a missing table,
    ''' jumps past the assignment and leaves the default False.
    ''' </summary>
    Private Function IsTable(ByRef sTable As String) As Boolean
        On Error GoTo modError

        Dim rs As New ADODB.Recordset
        rs.MaxRecords = 1
        rs.Open("Select * from " & sTable, conImport, ADODB.CursorTypeEnum.adOpenStatic)

        If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
        rs = Nothing
        IsTable = True
        Exit Function

modError:
        rs = Nothing
    End Function
	
	''' <summary>
	''' Returns the text from iStartPos up to the next comma and moves iStartPos past that comma.
	''' For "a,bc,d", successive calls return "a" (start 3), "bc" (start 6) and then "d", when the
	''' start becomes -1 to mark the last field.
	''' </summary>
	Function DoGetFieldValue(ByRef iStartPos As Short, ByRef sLine As String, ByRef iVeld As Short, ByRef iVeldType As Short) As Object
		Dim iPos As Short
		iPos = InStr(iStartPos, sLine, ",")
		If iPos > 0 Then 
			DoGetFieldValue = Mid(sLine, iStartPos, iPos - iStartPos)
			iStartPos = iPos + 1
		Else
			DoGetFieldValue = Mid(sLine, iStartPos, Len(sLine) - iStartPos + 1)
			iStartPos = - 1
		End If
    End Function
	
    Private Function DoAttach(ByRef sPath As String, ByRef sTabelname As String) As Boolean
        Dim cat As ADOX.Catalog
        Dim tbl As ADOX.Table
        Dim i As Short
        Dim X As Short
        Dim sDir As String
        Dim sFile As String

        If sPath = "" Then
            DoAttach = False
            Exit Function
        End If

        If Dir(sPath) = "" Then
            algMSG("WAARSCHUWING!" & vbCr & "Het bestand (" & sPath & ") kon niet gevonden worden.")
            Exit Function
        End If

        If FileLen(sPath) = 0 Then
            algMSG("WAARSCHUWING!" & vbCr & "Het bestand (" & sPath & ") is leeg.")
            Exit Function
        End If

        ' Takes the directory by cutting the file name and its backslash from the path: for
        ' "C:\data\x.csv", 13 - 5 - 1 = 7 gives "C:\data".
        sDir = Mid(sPath, 1, Len(sPath) - Len(Dir(sPath)) - 1)
        sFile = Dir(sPath)

        On Error GoTo modError

        ' eerst even testen of de schema.ini aanwezig is in de directory.
        If Dir(sDir & "\Schema.ini") = "" Then
            algMSG("Het bestand 'schema.ini' kan niet gemaakt worden in '" & sDir & "', controleer of u schrijf-rechten heeft in deze directory.")
            Exit Function
        End If

        ' X records the current stage so the error message can show where a failure happened.
        X = 1
        cat = New ADOX.Catalog

	    X = 100
	    cat.ActiveConnection = conImport
	    For i = 0 To cat.Tables.Count - 1
	        ' A table with the same name is deleted first so that Append does not collide with it.
	        If cat.Tables(i).Name = sTabelname Then
	            X = 2
	            cat.Tables.Delete(sTabelname)
	            Exit For
	        End If
	    Next i

        X = 3
        tbl = New ADOX.Table
	    tbl.ParentCatalog = cat
	    X = 4
	    tbl.Name = sTabelname
	    X = 5
	    ' A root path such as "C:\x.csv" yields just "C:", so a backslash is added to form "C:\".
	    If Microsoft.VisualBasic.Right(sDir, 1) = ":" Then 
	        sDir = sDir & "\"
	    End If
        ' These provider properties make the new table a link to the text file named sFile in
        ' sDir, rather than a local table.
        tbl.Properties("Jet OLEDB:Link Datasource").Value = sDir
        tbl.Properties("Jet OLEDB:Link Provider String").Value = "Text;"
        tbl.Properties("Jet OLEDB:Remote Table Name").Value = sFile
        tbl.Properties("Jet OLEDB:Create Link").Value = True
        X = 5

        cat.Tables.Append(tbl)
        DoAttach = True
        Exit Function
modError:
        algMSG("fout tijdens koppelen (" & X & ") " & sTabelname & vbCr & Err.Description)
    End Function
End Class
