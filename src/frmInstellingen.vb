Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmInstellingen
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set by adding or removing rows and by typing in the code boxes. DoSaveSettings writes the
	''' table only when this is set.
	''' </summary>
	Private bListChanged As Boolean
	''' <summary>
	''' Set on every edit of the file path. Validating reloads the list only when this is set.
	''' </summary>
	Private bFileChanged As Boolean
    
	Private Sub cmdAnnuleren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnnuleren.Click
		' - Afsluiten Instellingenform
		Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		
		DoSaveSettings()
		Close()
	End Sub

	Private Sub cmdSelectFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectFile.Click
		' Doel : zoekt conversiebestand
		' Gebruikte  : frmKoppeling.CDialogOpen
		'             txtConversieFile
        On Error GoTo ErrorHandler
        With frmKoppeling.CDialogOpen
            ' eigenschappen opendialog toekennen
            .Title = "Selecteer het conversiebestand voor lokalen"
            .DefaultExt = "*.txt"
            .Filter = "(*.txt)|*.txt"

            ' Mapnaam proberen toekennen
            If txtConversieFile.Text <> "" Then
                If Dir(txtConversieFile.Text) <> "" Then
                    ' Dir returns only the file name, so cutting its length plus one for the
                    ' backslash leaves the folder. For "C:\data\conv.txt" (16 chars), Dir gives
                    ' "conv.txt" (8), and 16 - 8 - 1 = 7 gives "C:\data".
                    .InitialDirectory = Mid(txtConversieFile.Text, 1, Len(txtConversieFile.Text) - Len(Dir(txtConversieFile.Text)) - 1)
                End If
            End If
            .FileName = ""

            ' opendialog oproepen, bij annuleren niets wijzigen
            If .ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                txtConversieFile.Focus()
                Exit Sub
            End If

            If .FileName <> txtConversieFile.Text Then
                txtConversieFile.Text = .FileName
                ' Focus stays in the text box, so Validating is called directly to reload the
                ' list. TextChanged has already set bFileChanged, so the reload does happen.
                Call txtConversieFile_Validating(txtConversieFile, New System.ComponentModel.CancelEventArgs(False))
            End If
        End With

        Exit Sub
ErrorHandler:
        txtConversieFile.Focus()
    End Sub

    Private Sub cmdToevoegen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdToevoegen.Click
        ' Doel : Voegt een lege regel toe
        ' Gebruikte:
        '           txtLokaal(0).text
        '           txtLokaal(1).text
        '           txtLokaal(0).setfocus

        GanaarlegeRegel()
        txtLokaal(0).Text = ""
        txtLokaal(1).Text = ""
        txtLokaal(0).Focus()

        bListChanged = True
    End Sub

    Private Sub cmdVerwijderregel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVerwijderregel.Click
        ' Doel : verwijdert de geselecteerde regel
        ' Gebruikte: lstConversie.ListCount
        '           lstConversie.ListIndex
        '           lstConversie.RemoveItem
        '           lstConversie.SetFocus
        '           txtLokaal(x).text
        '           bListChanged
        Dim iCurrentListIndex As Short

        If lstConversie.SelectedIndex <> -1 Then
            If lstConversie.Items.Count > 0 Then
                iCurrentListIndex = lstConversie.SelectedIndex
                lstConversie.Items.RemoveAt(lstConversie.SelectedIndex)
                bListChanged = True
                If lstConversie.Items.Count > 0 Then
                    lstConversie.Focus()
                    ' Selects the row above the removed one. Removing row 0 gives -1, which the
                    ' next line turns into 0.
                    lstConversie.SelectedIndex = iCurrentListIndex - 1
                    If lstConversie.SelectedIndex = -1 Then lstConversie.SelectedIndex = 0
                Else
                    txtLokaal(0).Text = ""
                    txtLokaal(1).Text = ""
                End If
            End If
        End If
    End Sub

    Private Sub frmInstellingen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Doel : initialisatie van lokalen frm
        ' Gebruikte : frmKoppeling.txtCSV(4).text
        Call DoFillSettings()
    End Sub
  
	Private Sub DoFillSettings()
		' Doel : Instellingenform * parameters invullen
		' Gebruikte  : frmKoppeling.txtCSV(4)
		'             frmKoppeling.dGetSetting
        ' pad van de conversietabel rechtstreeks ophalen via txtCSV

        Dim bExists As Boolean

        ' path omzetten naar conversietabellen path
        Dim sConversieFile As String = frmKoppeling.txtCSV(4).Text

        If sConversieFile <> "" Then
            ' Gaan schrijven kunnen we pas wanneer het path voor 100% bestaat
            bExists = (Dir(sConversieFile) <> "")
            If bExists Then
                ' The folder of the file in txtCSV(4) becomes the default location of the
                ' conversion table. getDataDir is used when that file is not found.
                sConversieFile = VB.Left(sConversieFile, Len(sConversieFile) - Len(Dir(sConversieFile)) - 1)
            Else
                sConversieFile = getDataDir()
            End If
        Else
            sConversieFile = getDataDir()
        End If
        ' The stored setting wins. The default is only the file Conversietabel-lokalen.txt in the
        ' folder found above.
        txtConversieFile.Text = frmKoppeling.dGetSetting("Conversietabel-lokalen", sConversieFile & "\Conversietabel-lokalen.txt", Nothing)

        ' indien er een file naam staat moet de lijst aangevuld worden
        bExists = (Dir(txtConversieFile.Text) <> "")
        If bExists Then Call DoLoadList(txtConversieFile.Text, lstConversie)

        ' The stored value indexes the radio array directly, so it must be 0, 1 or 2. The default
        ' "0" selects the first option.
        optUurveldoptie(CShort(Val(frmKoppeling.dGetSetting("UurveldOptie", "0", Nothing)))).Checked = True
        ' The default "1" equals CheckState.Checked, so a date is added unless the setting says
        ' otherwise.
        chkDatumExportbestanden.CheckState = CInt(Val(frmKoppeling.dGetSetting("DatumToevoegen", "1", Nothing)))
    End Sub

    Private Sub DoLoadList(ByRef sConversieFile As String, ByRef lstConversie As System.Windows.Forms.ListBox)
        ' Doel : lijst laden
        ' Input:
        '       sConversieFile
        '       lstConversie
        ' Gebruikte:
        '           lstconversie: items
        '           txtlokaal(0).text
        '           txtlokaal(1).text
        '           bfilechanged-blistchanged

        Dim objFSO As Object
        Dim objResultaatFile As Object
        Dim asValue As String

        lstConversie.Items.Clear()

        txtLokaal(0).Text = ""
        txtLokaal(1).Text = ""

        If sConversieFile = "" Then Exit Sub

        objFSO = CreateObject("Scripting.FileSystemObject")
        With objFSO
            ' resultaatfile openen om te lezen
            objResultaatFile = .OpenTextFile(sConversieFile, 1, True)

            ' AtEndOfLine is also true at the start of an empty line, so reading stops at the
            ' first blank line as well as at the end of the file.
            Do While Not objResultaatFile.AtEndOfLine
                asValue = "" & objResultaatFile.ReadLine
                ' The file separates old and new code with a comma, but list rows use a tab.
                ' DoSaveList turns the tab back into a comma.
                lstConversie.Items.Add(GetFirstItem(asValue, ",") & vbTab & GetSecondItem(asValue, ","))
            Loop

            ' file afsluiten en pointers wissen
            objResultaatFile.Close()
        End With
        objResultaatFile = Nothing
        objFSO = Nothing

        ' A freshly loaded list counts as unchanged, so OK does not write it back unless the user
        ' edits it.
        bFileChanged = False
        bListChanged = False
    End Sub

    Private Sub DoSaveList(ByRef sConversieFile As String, ByRef lstConversie As System.Windows.Forms.ListBox)
        ' Doel : lijst wegschrijven
        '
        '	Input: sConversieFile
        '       lstConversie

        ' Gebruikte  : lstconversie.list
        '              lstconversie.listcount

        Dim objFSO As Object
        Dim objResultaatFile As Object
        Dim asItem As String
        Dim i As Short

        objFSO = CreateObject("Scripting.FileSystemObject")
        With objFSO
            ' resultaatfile aanmaken of aanvullen
            objResultaatFile = .OpenTextFile(sConversieFile, 8, True)
            For i = 0 To lstConversie.Items.Count - 1
                asItem = Compatibility.VB6.GetItemString(lstConversie, i)
                objResultaatFile.Write(GetFirstItem(asItem) & "," & GetSecondItem(asItem) & vbNewLine)
            Next i

            ' file afsluiten en pointers wissen
            objResultaatFile.Close()
        End With
        objResultaatFile = Nothing
        objFSO = Nothing
    End Sub
	
    Private Function DoSaveSettings() As Boolean

        ' An empty list is never written, so removing every row leaves the existing file as it
        ' was.
        If lstConversie.Items.Count > 0 Then
            If bListChanged Then
                If Dir(txtConversieFile.Text) <> "" Then
                    If algYESNO("De bestaande conversietabel-lokalen wordt hiermee overschreven." & vbCr & "Wilt u doorgaan?", False, True) Then
                        ' DoSaveList opens the file for appending, so the old file is deleted
                        ' first. Otherwise the rows would be added after the existing ones.
                        Kill(txtConversieFile.Text)
                    Else
                        ' Answering No skips every setting below as well as the table. cmdOk still
                        ' closes the form.
                        Exit Function
                    End If
                End If
                Call DoSaveList(txtConversieFile.Text, lstConversie)
            End If
        End If

        frmKoppeling.dSaveSetting("Conversietabel-lokalen", txtConversieFile.Text)
        If optUurveldoptie(0).Checked = True Then
            frmKoppeling.dSaveSetting("UurveldOptie", "0")
        ElseIf optUurveldoptie(1).Checked = True Then
            frmKoppeling.dSaveSetting("UurveldOptie", "1")
        ElseIf optUurveldoptie(2).Checked = True Then
            frmKoppeling.dSaveSetting("UurveldOptie", "2")
        End If

        ' Saved as the numeric CheckState, so the Val in DoFillSettings reads back the same state.
        frmKoppeling.dSaveSetting("DatumToevoegen", CStr(chkDatumExportbestanden.CheckState))
    End Function
	
	Private Sub lstConversie_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstConversie.SelectedIndexChanged
		' Doel : invullen txtLokaal vanuit de geselecteerde regel
		' Gebruikte:
		'           txtLokaal.text
		
		' invullen txtbox
		If Me.ActiveControl Is lstConversie Then
			' The outer check limits this to selections made by the user in the list. Code that
			' sets SelectedIndex while another control has focus leaves the text boxes alone.
			If Compatibility.VB6.GetItemString(lstConversie, lstConversie.SelectedIndex) <> "" Then
                txtLokaal(0).Text = GetFirstItem(Compatibility.VB6.GetItemString(lstConversie, lstConversie.SelectedIndex))
                txtLokaal(1).Text = GetSecondItem(Compatibility.VB6.GetItemString(lstConversie, lstConversie.SelectedIndex))
            Else
                txtLokaal(0).Text = ""
                txtLokaal(1).Text = ""
            End If
        End If
    End Sub

    Private Function GetFirstItem(ByRef sLine As String, Optional ByRef sSeperator As String = "") As String
        ' Doel : deel voor het scheidingsteken
        ' Input: sLine, sSeperator

        Dim bySeperatorLoc As Byte

        GetFirstItem = ""
        If sLine <> "" Then
            ' The position is held in a Byte. CByte raises an overflow error when the separator
            ' lies beyond position 255. Without a separator argument the tab is used.
            bySeperatorLoc = CByte(VB.InStr(sLine, CStr(VB.IIf(sSeperator <> "", sSeperator, VB.vbTab))))
            If bySeperatorLoc > 0 Then
                GetFirstItem = VB.Mid(sLine, 1, bySeperatorLoc - 1)
            Else
                GetFirstItem = sLine
            End If
        End If

    End Function

    Private Function GetSecondItem(ByRef sLine As String, Optional ByRef sSeperator As String = "") As String
        ' Doel : deel na het scheidingsteken
        ' Input: sLine, sSeperator

        Dim bySeperatorLoc As Byte

        GetSecondItem = ""
        If sLine <> "" Then
            bySeperatorLoc = CByte(VB.InStr(sLine, CStr(VB.IIf(sSeperator <> "", sSeperator, VB.vbTab))))
            If bySeperatorLoc > 0 Then
                ' For "A12" & vbTab & "B03", the tab is at 4, so Mid starts at 5 for 7 - 4 = 3
                ' chars, giving "B03". Without a separator this returns "", while GetFirstItem
                ' returns the whole line.
                GetSecondItem = VB.Mid(sLine, bySeperatorLoc + 1, VB.Len(sLine) - bySeperatorLoc)
            End If
        End If
    End Function

    Private Sub GanaarlegeRegel()
        ' Doel : gaat naar een lege regel
        'Gebruikte:         lstconversie.listcount
        '                   lstconversie.listitem
        '                   lstconversie.add
        '                   lstconversie.listindex

        Dim iAantal As Integer

        ' lege regel op het einde van de lijst voorzien
        If lstConversie.Items.Count = 0 Then
            iAantal = lstConversie.Items.Add("")
            lstConversie.SelectedIndex = iAantal
        ElseIf Compatibility.VB6.GetItemString(lstConversie, lstConversie.Items.Count - 1) = "" Or Compatibility.VB6.GetItemString(lstConversie, lstConversie.Items.Count - 1) = vbTab Then
            lstConversie.SelectedIndex = lstConversie.Items.Count - 1
        Else
            iAantal = lstConversie.Items.Add("")
            lstConversie.SelectedIndex = iAantal
        End If
    End Sub

    Private Sub txtConversieFile_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConversieFile.TextChanged
        ' Doel : txt op changed zetten
        bFileChanged = True
    End Sub

    Private Sub txtConversieFile_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtConversieFile.Validating
        ' Doel : bestand controleren en lijst laden
        ' Gebruikte: backcolor
        '            white
        '            red
        If bFileChanged Then
            If Dir(txtConversieFile.Text) <> "" Then
                txtConversieFile.BackColor = System.Drawing.Color.White
                Call DoLoadList(txtConversieFile.Text, lstConversie)
            Else
                txtConversieFile.BackColor = System.Drawing.Color.Red
            End If
        End If
    End Sub

    Private Sub txtLokaal_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLokaal.Validating
        ' Doel : Voeg een item toe aan de lijst
        ' Input: Index --> index txt rubriek
        ' Gebruikte: lstConversie
        '           listindex
        If lstConversie.SelectedIndex = -1 Then GanaarlegeRegel()
        ' Either box rewrites the whole selected row from both boxes, joined by a tab. When
        ' nothing is selected, a blank row is selected or added first. A row that differs from the
        ' boxes counts as an edit.
        If Compatibility.VB6.GetItemString(lstConversie, lstConversie.SelectedIndex) <> txtLokaal(0).Text & vbTab & txtLokaal(1).Text Then bListChanged = True
        Compatibility.VB6.SetItemString(lstConversie, lstConversie.SelectedIndex, txtLokaal(0).Text & vbTab & txtLokaal(1).Text)
    End Sub


End Class
