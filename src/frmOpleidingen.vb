' Lets the user pick an entry from a combo list, add entries through a hidden panel and delete
' them, then hands the choice to callers through the shared globals giOpleiding and gsOpleiding.
' Adding and removing change only the list, though removing also drops the INI section named after
' the item. The OPLEIDING keys are rewritten from the list only when OK is pressed. Cancel sets
' the globals to an empty name and zero.
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmOpleidingen
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdAnnuleren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnnuleren.Click
		gsOpleiding = ""
		giOpleiding = 0
		Me.Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		If cboOpleidingen.Items.Count = 0 Then Exit Sub
		
		If cboOpleidingen.SelectedIndex = -1 Then
			algMSG("Selecteer een afdeling")
			Exit Sub
		End If
		
		' The number is 1-based so it matches the key SaveOpleidingen writes. For example, index 2
		' gives 3, which is the key OPLEIDING3.
		giOpleiding = cboOpleidingen.SelectedIndex + 1
		gsOpleiding = VB6.GetItemString(cboOpleidingen, cboOpleidingen.SelectedIndex)
		
		
		SaveOpleidingen()
		Me.Close()
	End Sub

	Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
		Dim sMessage As String
		
		If cboOpleidingen.Items.Count = 0 Then Exit Sub
		
		If cboOpleidingen.SelectedIndex = -1 Then
			algMSG("Selecteer eerst een afdeling")
			Exit Sub
		End If
		
		sMessage = "Wilt de de afdeling '" & VB6.GetItemString(cboOpleidingen, cboOpleidingen.SelectedIndex) & "' verwijderen uit het instellingen bestand? "
		
		If algYESNO(sMessage, True, True) Then
			' Passing Nothing as the key deletes the whole INI section named by the item text,
			' before the item leaves the list.
			WritePrivateProfileString(VB6.GetItemString(cboOpleidingen, cboOpleidingen.SelectedIndex), Nothing, Nothing, getDataDir & gsAppINI & ".ini")
			cboOpleidingen.Items.RemoveAt(cboOpleidingen.SelectedIndex)
		End If
	End Sub
	
	Private Sub cmdToevoegen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdToevoegen.Click
		fratoevoegen.Visible = True
		Me.txtAfdeling.Focus()
	End Sub
	
	Private Sub SaveOpleidingen()
		Dim iOpleidingCount As Short
		Dim iCount As Short
		
		iOpleidingCount = 1
		' Blanks OPLEIDING1, 2 and so on until the first empty value. With three stored entries
		' and two listed, all three keys are blanked and only two are rewritten, so OPLEIDING3
		' stays empty and this loop would stop there.
		Do While secIniGetStr("ALGEMEEN", "OPLEIDING" & iOpleidingCount, "", True, "") <> ""
			If secIniSetStr("ALGEMEEN", "OPLEIDING" & iOpleidingCount, "", True) Then
			End If
			iOpleidingCount = iOpleidingCount + 1
		Loop 
		
		For iCount = 0 To cboOpleidingen.Items.Count - 1
			If secIniSetStr("ALGEMEEN", "OPLEIDING" & iCount + 1, Trim(VB6.GetItemString(cboOpleidingen, iCount)), True) Then
			End If
		Next 
	End Sub
	
    Private Sub btnAfdelingToevoegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAfdelingToevoegen.Click
        Dim sNew As String
        Dim iCount As Short

        sNew = Trim(Me.txtAfdeling.Text)

        If sNew = "" Then
            algMSG("Voer de naam in van de afdeling.")
            Exit Sub
        ElseIf sNew <> "" Then
            For iCount = 0 To cboOpleidingen.Items.Count - 1
                ' The match ignores case and surrounding spaces, so " Sales" counts as a duplicate
                ' of "sales".
                If Trim(LCase(sNew)) = Trim(LCase(VB6.GetItemString(cboOpleidingen, iCount))) Then
                    algMSG("De afdeling is al toegevoegd aan de lijst.")
                    Exit Sub
                End If
            Next
        End If

        cboOpleidingen.Items.Add(Trim(sNew))

        ' Selects the new item so OK can use it without another click.
        cboOpleidingen.SelectedIndex = cboOpleidingen.Items.Count - 1

        Me.txtAfdeling.Text = ""

        fratoevoegen.Visible = False
    End Sub

    Private Sub btnAfdelingAnnuleren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAfdelingAnnuleren.Click
        Me.txtAfdeling.Text = ""
        fratoevoegen.Visible = False
    End Sub
End Class
