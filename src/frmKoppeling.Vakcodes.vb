Option Strict Off
Option Explicit On

Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmKoppeling
    Inherits System.Windows.Forms.Form

''' <summary>
''' Fills the empty Lesgroepcode values in CourseChoice in three stages: the Regeltekst1 rules, then
''' the split lessons, then Klas as fallback. The order matters, because each stage touches only
''' rows that are still Null.
''' </summary>
Sub DoVulLegeLesgroepcodesInCourceChoise()

        ' vult de lesgroepcodes van de lesaanbod
        ' ADH regeltekst 1

        Dim rstD As Recordset
        Dim i As Short
        Dim vergelijkWaarde As String

        ' eerst regeltekst1 updaten,
        ' regeltekst1 kan zijn: # (komt apart voor)
        '                       / vullen met klas
        '                       - vullen met klas
        '                       + vullen met klas + var + klas
        '                         let op klas kan staan als cluster, vb 4V2~A waarbij alleen de klas relevant is: 4V2,
        '                       Aanvullen met var

        conImport.Execute("UPDATE CourseChoice INNER JOIN Lesson ON (CourseChoice.Klas = Lesson.Klas) AND (CourseChoice.Vak = Lesson.Vak) AND (CourseChoice.Lesnr = Lesson.Lesnr) SET CourseChoice.Regeltekst1 = [lesson].[regeltekst1];")

        rstD = New Recordset
        ' Only rows without a group code are touched. A static cursor makes RecordCount available
        ' for the progress bar.
        rstD.Open("SELECT * FROM CourseChoice  WHERE Lesgroepcode Is Null", conImport, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockPessimistic)

        If Not rstD.EOF Then
            pgb.Maximum = rstD.RecordCount
            pgb.Value = 0
            lblComment.Text = "Lesgroepen bepalen in coursechoice adh regeltekst1"
            Do Until rstD.EOF

                Dim regeltekstij As String
                ' Only the first character of Regeltekst1 selects the rule. Rows starting with #
                ' are skipped here but stay Null, so later steps still fill them. A Null
                ' Regeltekst1 reads as "" and matches no rule.
                regeltekstij = VB.Left(Trim("" & rstD.Fields("Regeltekst1").Value), 1)

                If regeltekstij = "-" Then
                    rstD.Fields("Lesgroepcode").Value = rstD.Fields("Klas").Value
                    rstD.Update()
                ElseIf regeltekstij = "+" Then
                    ' Only a bare + builds a code from the class. The part of Klas before ~ loses
                    ' its last character and Vak is appended. For example, Klas 4V2~A with Vak
                    ' WISB gives 4VWISB. A + followed by more text uses Klas unchanged.
                    If Trim(rstD.Fields("Regeltekst1").Value) = "+" Then
                        vergelijkWaarde = rstD.Fields("Klas").Value
                        i = InStr(vergelijkWaarde, "~")
                        If i > 0 Then vergelijkWaarde = VB.Left(vergelijkWaarde, i - 1)

                        ' strip de laatste 1 letter
                        ' het gekke is dat in de kolom Lesgroepcode alles in hoofdletters staat
                        ' want VB is niet hoofdlettergevoelig, de gegevens stonden in hoofdletters bij het ophalen uit het leerl. admin.
                        rstD.Fields("Lesgroepcode").Value = VB.Left(vergelijkWaarde, Len(vergelijkWaarde) - 1) & "" & rstD.Fields("Vak").Value
                    Else
                        rstD.Fields("Lesgroepcode").Value = rstD.Fields("Klas").Value
                    End If
                    rstD.Update()
                ElseIf regeltekstij = "*" Then
                    ' *code sets the group code to the text after the star, so *4AB gives 4AB. A
                    ' lone * leaves the field Null for the later steps.
                    If Len(Trim(rstD.Fields("Regeltekst1").Value)) > 1 Then
                        rstD.Fields("Lesgroepcode").Value = Trim(Mid(rstD.Fields("Regeltekst1").Value, 2, Len(rstD.Fields("Regeltekst1").Value) - 1))
                        rstD.Update()
                    End If
                ElseIf regeltekstij = "#" Then
                    ' aan deze velden niets doen

                End If
                rstD.MoveNext()
                pgb.Value = pgb.Value + 1
            Loop

        End If

        ' The Recordset must be closed before it is reopened below.
        If rstD.State = ADODB.ObjectStateEnum.adStateOpen Then rstD.Close()

        '--- nu de leslgroepcode voor de rest bepalen, de toewijzing voor de splitsing van de lessen: ---
        Dim sqlD As String
        Dim vakD As String
        Dim lesnrIjD, lesgroepC As String
        Dim regelTekst2D As String

        Dim boolControleD As Boolean


        sqlD = ""
        lesnrIjD = ""
        vakD = ""
        lesgroepC = ""
        regelTekst2D = ""

        ' regeltekst_2 is scratch space for the split-lesson codes. Clearing it first keeps values
        ' from an earlier run out of the join below.
        conImport.Execute("UPDATE Lesson SET Lesson.regeltekst_2 = Null")
        ' de velden zijn naast regeltekst1 en regeltekst2 voor deze sql gebruikt: lesson.regeltekst_2
        sqlD = "SELECT DISTINCT CourseChoice.Lesnr, CourseChoice.Vak, CourseChoice.Klas, CourseChoice.Lesgroepcode "
        sqlD = sqlD & " From CourseChoice Where (((CourseChoice.Lesgroepcode) Is Null)) ORDER BY CourseChoice.Lesnr, CourseChoice.Vak, CourseChoice.Klas"

        ' This pass only reads, so the lock is left unspecified.
        rstD.Open(sqlD, conImport, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)

        Do Until rstD.EOF
            ' Rows are sorted by Lesnr, Vak, Klas, so a second row with the same Lesnr and Vak
            ' means the lesson is split over several classes. The group code is then built once
            ' from the first class of that group: drop its last character and append Vak. For
            ' example, classes 4V1 and 4V2 with Vak NAT give 4VNAT.
            If lesnrIjD = rstD.Fields("Lesnr").Value And vakD = rstD.Fields("Vak").Value Then
                If Not boolControleD Then
                    ' nu regeltekst_2 vullen
                    regelTekst2D = VB.Left(lesgroepC, Len(lesgroepC) - 1) & "" & vakD
                    ' Lesnr is inserted unquoted, so it must be numeric. Single quotes in text
                    ' values are doubled.
                    sqlD = "UPDATE Lesson SET Lesson.regeltekst_2 = '" & Replace(regelTekst2D, "'", "''") & "' WHERE Lesnr = " & lesnrIjD & " AND Vak='" & Replace(vakD, "'", "''") & "'"
                    conImport.Execute(sqlD)
                    ' Stops the same Lesnr and Vak group from being written again for its third or
                    ' later class. The flag resets as soon as the pair changes.
                    boolControleD = True
                End If
            Else
                boolControleD = False
            End If

            lesnrIjD = rstD.Fields("Lesnr").Value
            vakD = rstD.Fields("Vak").Value
            lesgroepC = rstD.Fields("Klas").Value
            rstD.MoveNext()
        Loop

        ' Copies the split-lesson code only to rows that are still Null. Lessons taught to one
        ' class keep Null here and get their Klas in the next update.
        sqlD = "UPDATE Lesson INNER JOIN CourseChoice ON (Lesson.Vak = CourseChoice.Vak) AND (Lesson.Lesnr = CourseChoice.Lesnr) SET CourseChoice.Lesgroepcode = [lesson].[regeltekst_2] WHERE (((Lesson.regeltekst_2) Is Not Null) AND ((CourseChoice.Lesgroepcode) Is Null))"
        conImport.Execute(sqlD)

        ' indien geen lessprt.
        sqlD = "UPDATE CourseChoice SET Lesgroepcode = klas WHERE Lesgroepcode Is Null"
        conImport.Execute(sqlD)

    End Sub

    ''' <summary>
    ''' Fills VakcodeATVO, VakcodeATVOID, Opleidingscode and OpleidingscodeID from Leerling_vak.
    ''' With chkUnderScore checked, one joined UPDATE is used on Vak2. Otherwise each row is looked
    ''' up separately.
    ''' </summary>
    Sub DoBepaalVakIDenOpleidingscodeID()

        ' vult het het VakcodeID en Opleidingscode en is velden van de CourseChoice
        '   het veld 'Vak' bestaat uit 2 delen: <vakcode>_<clusteraanduiding>, vb: WISB_SM
        '   het gedeelte <vakID> wordt opgezocht in de aangeleverde tabel vanuit ATVO
        ' Het veld Vak2 wordt gebruikt voor koppeling aan de tabel Leerling_vak, waaruit ook het opleidingsvakken moeten
        ' worden opgezocht
        ' vooraf moet het veld vak2 gevuld zijn met het gedeelte tot (niet inclusief) '_'
        ' De lengte van vak2 is 6 posities

        Dim sqlE, sqlF As String
        Dim vakE, vak2E As String
        Dim rstE, rstG As Recordset
        Dim clusteraanduiding As Short
        Dim boolControleE As Boolean
        Dim vakIJE As Object
        Dim boolClusteraanduidingE As Boolean

        On Error GoTo errorE

        rstE = New Recordset
        rstG = New Recordset

        ' Copies Regeltekst1 again, joined on Lesnr only. Lesson rows with an empty Regeltekst1 do
        ' not overwrite anything.
        conImport.Execute("UPDATE CourseChoice INNER JOIN Lesson ON CourseChoice.Lesnr = Lesson.Lesnr SET CourseChoice.Regeltekst1 = [Lesson].[Regeltekst1] WHERE (((Lesson.Regeltekst1) Is Not Null))")

        If chkUnderScore.CheckState Then
            boolClusteraanduidingE = True
        End If

        If boolClusteraanduidingE = True Then
            If rstE.State = ADODB.ObjectStateEnum.adStateOpen Then rstE.Close()
            sqlE = "SELECT CourseChoice.* FROM CourseChoice Order By Vak"
            rstE.Open(sqlE, conImport, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
            lblComment.Text = "Bepalen vakcodeID (clusteraanduiding verwijderen)"
            pgb.Value = 0
            pgb.Maximum = rstE.RecordCount
            vak2E = ""
            vakE = ""
            Do Until rstE.EOF
                ' vul een vakcode zonder clusteraanduiding
                If vak2E <> "" & rstE.Fields("Vak").Value Then
                    vakE = "" & rstE.Fields("Vak").Value
                    clusteraanduiding = InStr(vakE, "_")
                    If clusteraanduiding > 0 Then vakE = VB.Left(vakE, clusteraanduiding - 1)
                End If
                ' vullen vak 2
                rstE.Fields("Vak2").Value = vakE
                vak2E = "" & rstE.Fields("Vak").Value
                rstE.Update()
                rstE.MoveNext()
                pgb.Value = pgb.Value + 1
            Loop
        End If

        vakE = ""
        If rstE.State = ADODB.ObjectStateEnum.adStateOpen Then rstE.Close()
        lblComment.Text = "Bepalen vakcodeID"
        ' DoEvents lets the label and progress bar repaint before the long update that follows.
        System.Windows.Forms.Application.DoEvents()
        pgb.Value = 0
        lblComment.Refresh()
        System.Windows.Forms.Application.DoEvents()

        ' voor het vullen van de waarden kan nu in 1 keer 
        ' deze manier werkt alleen als de vakken dezelfde naam hebben als de afkortingen bij de lesgroepen.

        If boolClusteraanduidingE = True Then
            ' With the LEFT JOIN, rows without a matching student and subject get Null in all four
            ' fields. Rows whose Regeltekst1 is # keep their values.
            sqlE = "UPDATE CourseChoice LEFT JOIN Leerling_vak ON (CourseChoice.leerlingafk = Leerling_vak.Persoonsnummer) AND (CourseChoice.Vak2 = Leerling_vak.Vakcode) SET CourseChoice.VakcodeATVO = [Leerling_vak].[Vakcode], CourseChoice.VakcodeATVOID = [Leerling_vak].[VakcodeID], CourseChoice.Opleidingscode = [Leerling_vak].[Opleidingscode], CourseChoice.OpleidingscodeID = [Leerling_vak].[OpleidingscodeID] WHERE Regeltekst1<>'#' OR ISNULL(Regeltekst1) "
            conImport.Execute(sqlE)
        Else
            'opzoeken in de leerling_vak

            ' voor het vullen van de waarden moige slag om de arm,
            ' de vakken staan in CourseChoice: vakcode_cluter
            ' waarbij vakcode eigenlijk de afkorting is, vb: Kenw
            ' de naam onderverdeling staat voor de splitsing als er meer klassen in een lesgroep zouden zitten
            ' kijk naar: Leerling_vak daar staan de 3 cijferige afkortingen in.
            ' Kenw is Kee of eventueel ook Kew: onderscheid de leerlingen in de lesgroep

            sqlE = "SELECT CourseChoice.* FROM CourseChoice Order By Vak"
            rstE.Open(sqlE, conImport, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
            If Not rstE.EOF Then
                pgb.Maximum = rstE.RecordCount
                Do Until rstE.EOF
                    System.Windows.Forms.Application.DoEvents()
                    boolControleE = False


                    vak2E = ""
                    vakIJE = "" & rstE.Fields("Vak" & VB.IIf(boolClusteraanduidingE, "2", "")).Value

                    If vakIJE = "" Then
                        '' niets doen: nog geen vakcode aanwezig bv voor opdracht natte zakdoek
                        GoTo lEind
                    End If

                    ' / drops the last character of Vak before the lookup. # gives an empty code,
                    ' so no lookup runs and the row keeps its values.
                    Select Case "" & rstE.Fields("Regeltekst1").Value
                        Case "/"
                            If boolClusteraanduidingE Then
                                vak2E = VB.Left(CStr(rstE.Fields("Vak2").Value), Len(rstE.Fields("Vak2").Value) - 1)
                            Else
                                vak2E = VB.Left(CStr(rstE.Fields("Vak").Value), Len(rstE.Fields("Vak").Value) - 1)
                            End If
                        Case "#"
                            '' niets doen: nog geen vakcode aanwezig bv voor opdracht natte zakdoek
                            '' Dit is op 4-11-05 nieuw
                            vak2E = ""
                        Case Else
                            ' met Regeltekst +
                            If boolClusteraanduidingE Then
                                vak2E = "" & rstE.Fields("Vak2").Value
                            Else
                                vak2E = "" & rstE.Fields("Vak").Value
                            End If
                    End Select

                    sqlF = "" & rstE.Fields("Leerlingafk").Value
                    ' zoek de vakcode
                    If Len(vak2E) > 1 Then
                        ' Tries the exact Vakcode for this student first, then drops one character
                        ' from the end until a row matches or fewer than 2 characters remain. For
                        ' example, KenwA is tried, then Kenw, then Ken. With the underscore option
                        ' set, only the exact code is tried.
                        Do Until boolControleE
                            If rstG.State = ADODB.ObjectStateEnum.adStateOpen Then rstG.Close()
                            ' Persoonsnummer is inserted unquoted, so Leerlingafk must hold a
                            ' number.
                            rstG.Open("Select * from Leerling_vak WHERE Persoonsnummer = " & sqlF & " AND Vakcode ='" & Replace(vak2E, "'", "''") & "'", conImport, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                            If rstG.EOF Or rstG.BOF Then
                                If boolClusteraanduidingE Then Exit Do
                                'afsnijdne: Abijaardenlijke verbetering: vb weesuurwerk -> bottom-up: weesuurwerkHWft -> weesuurwerkHW
                                vak2E = VB.Left(vak2E, Len(vak2E) - 1)
                                ' er is vak2 is een lengte van 6 posities
                                '  Zie dit: Vak_ID
                                If Len(vak2E) < 2 Then Exit Do
                            Else
                                boolControleE = True
                            End If
                        Loop
                    End If

                    ' alleen leerlingen met vak invullen
                    If boolControleE Then
                        rstE.Fields("VakcodeATVO").Value = "" & rstG.Fields("Vakcode").Value ' CourseChoice.Vak
                        rstE.Fields("VakcodeATVOID").Value = "" & rstG.Fields("VakcodeID").Value
                        rstE.Fields("Opleidingscode").Value = "" & rstG.Fields("Opleidingscode").Value
                        rstE.Fields("OpleidingscodeID").Value = "" & rstG.Fields("OpleidingscodeID").Value
                    End If

                    ' pgrbar updaten, alles in 1 keer is handiger.
                    rstE.Update()

' Rows with an empty Vak skip the Update.
lEind:
                    rstE.MoveNext()
                    pgb.Value = pgb.Value + 1
                Loop


            End If
        End If

        If rstE.State = ADODB.ObjectStateEnum.adStateOpen Then rstE.Close()
        rstE = Nothing
        If rstG.State = ADODB.ObjectStateEnum.adStateOpen Then rstG.Close()
        rstG = Nothing  ' evt alleen maar sluiten.

        pgb.Value = 0

        Exit Sub

' Any error ends the whole pass and shows the message. Rows already written by Update stay
' changed, because no transaction is used.
errorE:
        If Not rstE Is Nothing AndAlso rstE.State = ADODB.ObjectStateEnum.adStateOpen Then rstE.Close()
        If Not rstG Is Nothing AndAlso rstG.State = ADODB.ObjectStateEnum.adStateOpen Then rstG.Close()
        rstE = Nothing
        rstG = Nothing
        algMSG(Err.Description)

    End Sub

    ''' <summary>
    ''' Fills VakcodeID in tempLesgroepen from tempVakcodeIDs, in the same two modes as
    ''' DoBepaalVakIDenOpleidingscodeID.
    ''' </summary>
    Public Sub DoBepaalVakcodeIDsTempLesgroepen()
        ' vult het het VakcodeID van temp-lesgroepen
        '   het veld 'Vak' bestaat uit 2 delen: <vakcode>_<clusteraanduiding>, vb: WISB_SM
        '   het gedeelte <vakID> wordt opgezocht in de tempVakcodeIDs
        ' Het veld Vak2 wordt gebruikt voor koppeling aan de tabel tempVakcodeIDs, waaruit deze vakken moeten worden opgezocht
        ' vooraf moet het veld vak2 gevuld zijn met het gedeelte tot (niet inclusief) '_'
        ' De lengte van vak2 is 6 posities

        Dim sqlE As String
        Dim vakE, vak2E, vak2ijE As String
        Dim rstE, rstG As Recordset
        Dim clusteraanduiding As Short
        Dim boolControleE, booDClusteraanduiding As Boolean

        On Error GoTo errorE

        rstE = New Recordset
        rstG = New Recordset

        vakE = ""
        vak2E = ""
        vak2ijE = ""

        If chkUnderScore.CheckState Then
            booDClusteraanduiding = True
        End If

        ' clusteraanduiding verwijderen bij de vakken
        If booDClusteraanduiding = True Then
            If rstE.State = ADODB.ObjectStateEnum.adStateOpen Then rstE.Close()
            sqlE = "SELECT tempLesgroepen.* FROM tempLesgroepen Order By Vak"
            rstE.Open(sqlE, conImport, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
            lblComment.Text = "Bepalen vakcodeID in tempLesgroepen (clusteraanduiding verwijderen)"
            pgb.Value = 0
            pgb.Maximum = rstE.RecordCount
            Do Until rstE.EOF
                ' vul een vakcode zonder clusteraanduiding
                If vak2ijE <> "" & rstE.Fields("Vak").Value Then
                    vak2E = "" & rstE.Fields("Vak").Value
                    clusteraanduiding = InStr(vak2E, "_")
                    If clusteraanduiding > 0 Then vak2E = VB.Left(vak2E, clusteraanduiding - 1)
                End If
                ' vullen vak 2
                rstE.Fields("Vak2").Value = vak2E
                vak2ijE = "" & rstE.Fields("Vak").Value
                rstE.Update()
                rstE.MoveNext()
                pgb.Value = pgb.Value + 1
            Loop
        End If
        vak2E = ""
        vak2ijE = ""
        If rstE.State = ADODB.ObjectStateEnum.adStateOpen Then rstE.Close()
        pgb.Value = 0
        lblComment.Refresh()
        System.Windows.Forms.Application.DoEvents()

        ' voor het vullen van de waarden kan nu in 1 keer
        If booDClusteraanduiding = True Then
            ' Unmatched rows get a Null VakcodeID, and rows marked # are left alone.
            sqlE = "UPDATE tempLesgroepen LEFT JOIN tempVakcodeIDs ON (tempLesgroepen.vak2 = tempVakcodeIDs.vakcode) SET tempLesgroepen.VakcodeID = tempVakcodeIDs.VakcodeID WHERE Regeltekst1<>'#' OR ISNULL(Regeltekst1) "
            conImport.Execute(sqlE)
        Else
            'opzoeken in de tempVakcodeIDs
            sqlE = "Select * from tempLesgroepen Order By Vak"
            rstG.Open(sqlE, conImport, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
            If Not rstG.EOF Then
                lblComment.Text = "Bepalen vakcodeID in tempLesgroepen"
                pgb.Value = 0
                pgb.Maximum = rstG.RecordCount
                Do Until rstG.EOF
                    System.Windows.Forms.Application.DoEvents()
                    If vakE = "en" Then
                        Debug.Print("wacht")
                    End If

                    Select Case "" & rstG.Fields("Regeltekst1").Value
                        Case "/"
                            vakE = VB.Left(CStr(rstG.Fields("vak").Value), Len(rstG.Fields("Vak").Value) - 1)
                        Case "#"
                            '' niets doen: nog geen vakcode aanwezig bv voor opdracht natte zakdoek
                            ' lege waarde!
                            vakE = ""
                        Case Else
                            vakE = "" & rstG.Fields("Vak").Value
                    End Select

                    ' The lookup runs again only when the code differs from the previous row's
                    ' final, possibly trimmed code. Otherwise the earlier match in rstE and
                    ' boolControleE is reused. Sorting by Vak keeps equal codes next to each
                    ' other.
                    If vakE <> vak2E Then
                        boolControleE = False
                        If vakE <> "" Then
                            Do Until boolControleE
                                If rstE.State = ADODB.ObjectStateEnum.adStateOpen Then rstE.Close()
                                ' Trimming here goes down to a single character, and the lookup is
                                ' by Vakcode only, without a student number.
                                rstE.Open("Select * from tempVakcodeIDs WHERE  Vakcode ='" & Replace(vakE, "'", "''") & "'", conImport, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockUnspecified)
                                If rstE.EOF Or rstE.BOF Then
                                    'afsnijdne: Abijaardenlijke verbetering: vb weesuurwerk -> bottom-up: weesuurwerkHWft -> weesuurwerkHW
                                    vakE = VB.Left(vakE, Len(vakE) - 1)
                                    If vakE = "" Then
                                        Exit Do
                                    End If
                                Else
                                    boolControleE = True
                                End If
                            Loop
                        End If
                    End If
                    If boolControleE Then
                        rstG.Fields("VakcodeID").Value = "" & rstE.Fields("VakcodeID").Value
                        rstG.Update()
                    End If
                    vak2E = vakE
                    rstG.MoveNext()
                    pgb.Value = pgb.Value + 1
                Loop
            End If
        End If

        If rstE.State = ADODB.ObjectStateEnum.adStateOpen Then rstE.Close()
        rstE = Nothing
        If rstG.State = ADODB.ObjectStateEnum.adStateOpen Then rstG.Close()
        rstG = Nothing

        pgb.Value = 0

        Exit Sub

errorE:
        rstE = Nothing
        rstG = Nothing
        algMSG(Err.Description)

    End Sub

    ''' <summary>
    ''' Turns one field into a CSV value. Text (adVarWChar) is quoted even when it holds digits,
    ''' except for Leseenheid. Other numeric values are bare, dates become YYYY-MM-DD, and anything
    ''' else is quoted.
    ''' </summary>
    Private Function DoFormatenCSV(ByRef fld As ADODB.Field, Optional ByRef bQuetesForEmptyString As Boolean = False) As String

        ' alle velden quotes sluiten
        ' alleen als numeriek geen quotes
        '
        ' lege velden kunnen in principe z.o.z zijn, alleen velden die met quotes worden aangeleverd moete een lezg. case hebben

        If "" & fld.Value = "" Then

            ' An empty value gives nothing, or "" only for text fields when bQuetesForEmptyString
            ' is set.
            If bQuetesForEmptyString And fld.Type = ADODB.DataTypeEnum.adVarWChar Then
                Return """"""
            Else
                Return ""
            End If
        End If

        If fld.Type = ADODB.DataTypeEnum.adVarWChar Then ' text velden: adLONGVARCAR? (201), wchar? = 130?; adVARWCHAR (202)
            If fld.Name <> "Leseenheid" Then
                Return Chr(34) & fld.Value & Chr(34)
            Else
                Return fld.Value
            End If
        ElseIf IsNumeric(fld.Value) Then
            Return fld.Value
        ElseIf IsDate(fld.Value) Then
            ' The time part of a date is dropped.
            Return VB6.Format(fld.Value, "YYYY-MM-DD")
        Else
            Return Chr(34) & fld.Value & Chr(34)
        End If

    End Function


End Class
