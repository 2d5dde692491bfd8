' Edits the replacement variables and two export flags held in frmKoppeling's settings store:
' loading fills every field from its key, OK writes them all back, and Cancel closes without
' writing.
Option Strict Off
Option Explicit On
Friend Class frmVervangInstellingen
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdAnnuleren_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnnuleren.Click
		' Nothing is saved here, so edits made in the dialog are dropped.
		Me.Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		DoSaveSettings()
		
		Me.Close()
	End Sub
	
    Private Sub frmVervangInstellingen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        DoFillSettings()
    End Sub


    Private Sub DoFillSettings()
		'=========================================================
		'Vul alle instellingen in vanuit de database
		'=========================================================
		Dim i As Short
		
		
		' Each text box maps to its key by index, so txtVars(2) reads "VAR-VERVANGEN2"; a missing
		' key gives an empty box.
		For i = 0 To (txtVars.Count - 1)
			txtVars(i).Text = frmKoppeling.dGetSetting("VAR-VERVANGEN" & i, "", Nothing)
		Next i
		
		'Exporteeroptie van onvolledige lessen
		chkExporteerOnvolledigeLessen.CheckState = CShort(frmKoppeling.dGetSetting("EXPORTEER-ONVOLLEDIGE-LESSEN", "0", Nothing))
        'Lesgroepcode standaard op de plaats van Klas exporteren
        chkLesgroepCodeOpKlas.CheckState = CShort(frmKoppeling.dGetSetting("EXPORTEER-LESGROEPCODE-IPV-KLAS", "0", Nothing))
    End Sub
	
	Private Function DoSaveSettings() As Boolean
		'========================================================
		'Sla alle instellingen op.
		'========================================================
		Dim j As Short
		
		' Uses the same index-to-key scheme as DoFillSettings, so reordering txtVars would swap
		' stored values.
		For j = 0 To (txtVars.Count - 1)
			frmKoppeling.dSaveSetting("VAR-VERVANGEN" & j, txtVars(j).Text)
		Next j
		' The CheckState is stored as its number, e.g. Checked as "1", which DoFillSettings turns
		' back with CShort.
		frmKoppeling.dSaveSetting("EXPORTEER-ONVOLLEDIGE-LESSEN", CStr(chkExporteerOnvolledigeLessen.CheckState))
        frmKoppeling.dSaveSetting("EXPORTEER-LESGROEPCODE-IPV-KLAS", CStr(chkLesgroepCodeOpKlas.CheckState))
    End Function
End Class
