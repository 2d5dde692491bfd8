Friend Class frmOpstarten
	Inherits System.Windows.Forms.Form

	Private Sub frmOpstarten_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Bij een nieuwe keuze staat de huidige schooladministratie al aangevinkt.
		If giApp >= 0 Then optSchooladministratie(giApp).Checked = True
	End Sub

	Private Sub cmdAnnuleren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnnuleren.Click
		' giApp blijft ongewijzigd; bij het opstarten (-1) wordt het programma afgesloten.
		Me.Close()
	End Sub

	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Dim iKeuze As Short = -1

		For i As Short = 0 To optSchooladministratie.Count - 1
			If optSchooladministratie(i).Checked Then iKeuze = i
		Next
		If iKeuze = -1 Then
			algMSG("Selecteer een schooladministratie")
			Exit Sub
		End If

		' Bij het opstarten wordt de keuze direct gebruikt, daarna pas na een herstart.
		If giApp = -1 Then
			giApp = iKeuze
		ElseIf iKeuze <> giApp Then
			frmKoppeling.gbChangedKeuze = True
		End If
		If secIniSetStr("ALGEMEEN", "Opstarten", CStr(iKeuze), False) Then
		End If
		Me.Close()
	End Sub
End Class
