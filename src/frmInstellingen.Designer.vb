<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstellingen
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdAnnuleren As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents lstConversie As System.Windows.Forms.ListBox
    Public WithEvents cmdSelectFile As System.Windows.Forms.Button
    Public WithEvents txtConversieFile As System.Windows.Forms.TextBox
    Public WithEvents _txtLokaal_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtLokaal_1 As System.Windows.Forms.TextBox
    Public WithEvents cmdToevoegen As System.Windows.Forms.Button
    Public WithEvents cmdVerwijderregel As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents fraConversietabelLokalen As System.Windows.Forms.GroupBox
    Public WithEvents _optUurveldoptie_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optUurveldoptie_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optUurveldoptie_0 As System.Windows.Forms.RadioButton
    Public WithEvents chkDatumExportbestanden As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents fraUurOptie As System.Windows.Forms.GroupBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents optUurveldoptie As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtLokaal As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInstellingen))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.fraUurOptie = New System.Windows.Forms.GroupBox
        Me._optUurveldoptie_2 = New System.Windows.Forms.RadioButton
        Me._optUurveldoptie_1 = New System.Windows.Forms.RadioButton
        Me._optUurveldoptie_0 = New System.Windows.Forms.RadioButton
        Me.chkDatumExportbestanden = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdAnnuleren = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.fraConversietabelLokalen = New System.Windows.Forms.GroupBox
        Me.lstConversie = New System.Windows.Forms.ListBox
        Me.cmdSelectFile = New System.Windows.Forms.Button
        Me.txtConversieFile = New System.Windows.Forms.TextBox
        Me._txtLokaal_0 = New System.Windows.Forms.TextBox
        Me._txtLokaal_1 = New System.Windows.Forms.TextBox
        Me.cmdToevoegen = New System.Windows.Forms.Button
        Me.cmdVerwijderregel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.optUurveldoptie = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.txtLokaal = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Frame1.SuspendLayout()
        Me.fraUurOptie.SuspendLayout()
        Me.fraConversietabelLokalen.SuspendLayout()
        CType(Me.optUurveldoptie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLokaal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.fraUurOptie)
        Me.Frame1.Controls.Add(Me.cmdAnnuleren)
        Me.Frame1.Controls.Add(Me.cmdOk)
        Me.Frame1.Controls.Add(Me.fraConversietabelLokalen)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(9, 5)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(492, 569)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'fraUurOptie
        '
        Me.fraUurOptie.BackColor = System.Drawing.SystemColors.Control
        Me.fraUurOptie.Controls.Add(Me._optUurveldoptie_2)
        Me.fraUurOptie.Controls.Add(Me._optUurveldoptie_1)
        Me.fraUurOptie.Controls.Add(Me._optUurveldoptie_0)
        Me.fraUurOptie.Controls.Add(Me.chkDatumExportbestanden)
        Me.fraUurOptie.Controls.Add(Me.Label1)
        Me.fraUurOptie.Controls.Add(Me.Label6)
        Me.fraUurOptie.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraUurOptie.Location = New System.Drawing.Point(13, 14)
        Me.fraUurOptie.Name = "fraUurOptie"
        Me.fraUurOptie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraUurOptie.Size = New System.Drawing.Size(467, 209)
        Me.fraUurOptie.TabIndex = 2
        Me.fraUurOptie.TabStop = False
        Me.fraUurOptie.Text = "Frame2"
        '
        '_optUurveldoptie_2
        '
        Me._optUurveldoptie_2.BackColor = System.Drawing.SystemColors.Control
        Me._optUurveldoptie_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optUurveldoptie_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUurveldoptie.SetIndex(Me._optUurveldoptie_2, CType(2, Short))
        Me._optUurveldoptie_2.Location = New System.Drawing.Point(16, 78)
        Me._optUurveldoptie_2.Name = "_optUurveldoptie_2"
        Me._optUurveldoptie_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optUurveldoptie_2.Size = New System.Drawing.Size(139, 21)
        Me._optUurveldoptie_2.TabIndex = 6
        Me._optUurveldoptie_2.TabStop = True
        Me._optUurveldoptie_2.Text = "Voorloop nul"
        Me._optUurveldoptie_2.UseVisualStyleBackColor = False
        '
        '_optUurveldoptie_1
        '
        Me._optUurveldoptie_1.BackColor = System.Drawing.SystemColors.Control
        Me._optUurveldoptie_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optUurveldoptie_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUurveldoptie.SetIndex(Me._optUurveldoptie_1, CType(1, Short))
        Me._optUurveldoptie_1.Location = New System.Drawing.Point(16, 50)
        Me._optUurveldoptie_1.Name = "_optUurveldoptie_1"
        Me._optUurveldoptie_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optUurveldoptie_1.Size = New System.Drawing.Size(139, 21)
        Me._optUurveldoptie_1.TabIndex = 5
        Me._optUurveldoptie_1.TabStop = True
        Me._optUurveldoptie_1.Text = "Recht uitvullen"
        Me._optUurveldoptie_1.UseVisualStyleBackColor = False
        '
        '_optUurveldoptie_0
        '
        Me._optUurveldoptie_0.BackColor = System.Drawing.SystemColors.Control
        Me._optUurveldoptie_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optUurveldoptie_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUurveldoptie.SetIndex(Me._optUurveldoptie_0, CType(0, Short))
        Me._optUurveldoptie_0.Location = New System.Drawing.Point(16, 22)
        Me._optUurveldoptie_0.Name = "_optUurveldoptie_0"
        Me._optUurveldoptie_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optUurveldoptie_0.Size = New System.Drawing.Size(139, 21)
        Me._optUurveldoptie_0.TabIndex = 4
        Me._optUurveldoptie_0.TabStop = True
        Me._optUurveldoptie_0.Text = "Links uitvullen"
        Me._optUurveldoptie_0.UseVisualStyleBackColor = False
        '
        'chkDatumExportbestanden
        '
        Me.chkDatumExportbestanden.BackColor = System.Drawing.SystemColors.Control
        Me.chkDatumExportbestanden.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDatumExportbestanden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDatumExportbestanden.Location = New System.Drawing.Point(18, 169)
        Me.chkDatumExportbestanden.Name = "chkDatumExportbestanden"
        Me.chkDatumExportbestanden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDatumExportbestanden.Size = New System.Drawing.Size(282, 21)
        Me.chkDatumExportbestanden.TabIndex = 3
        Me.chkDatumExportbestanden.Text = "Datum toevoegen aan exportbestanden"
        Me.chkDatumExportbestanden.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(109, 19)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Uurveld opties:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(9, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(100, 23)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Exportbestanden"
        '
        'cmdAnnuleren
        '
        Me.cmdAnnuleren.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAnnuleren.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnuleren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnnuleren.Location = New System.Drawing.Point(132, 534)
        Me.cmdAnnuleren.Name = "cmdAnnuleren"
        Me.cmdAnnuleren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAnnuleren.Size = New System.Drawing.Size(105, 25)
        Me.cmdAnnuleren.TabIndex = 22
        Me.cmdAnnuleren.Text = "&Annuleren"
        Me.cmdAnnuleren.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(20, 534)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(105, 25)
        Me.cmdOk.TabIndex = 21
        Me.cmdOk.Text = "&Ok"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'fraConversietabelLokalen
        '
        Me.fraConversietabelLokalen.BackColor = System.Drawing.SystemColors.Control
        Me.fraConversietabelLokalen.Controls.Add(Me.lstConversie)
        Me.fraConversietabelLokalen.Controls.Add(Me.cmdSelectFile)
        Me.fraConversietabelLokalen.Controls.Add(Me.txtConversieFile)
        Me.fraConversietabelLokalen.Controls.Add(Me._txtLokaal_0)
        Me.fraConversietabelLokalen.Controls.Add(Me._txtLokaal_1)
        Me.fraConversietabelLokalen.Controls.Add(Me.cmdToevoegen)
        Me.fraConversietabelLokalen.Controls.Add(Me.cmdVerwijderregel)
        Me.fraConversietabelLokalen.Controls.Add(Me.Label2)
        Me.fraConversietabelLokalen.Controls.Add(Me.Label3)
        Me.fraConversietabelLokalen.Controls.Add(Me.Label4)
        Me.fraConversietabelLokalen.Controls.Add(Me.Label5)
        Me.fraConversietabelLokalen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraConversietabelLokalen.Location = New System.Drawing.Point(12, 229)
        Me.fraConversietabelLokalen.Name = "fraConversietabelLokalen"
        Me.fraConversietabelLokalen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraConversietabelLokalen.Size = New System.Drawing.Size(468, 282)
        Me.fraConversietabelLokalen.TabIndex = 9
        Me.fraConversietabelLokalen.TabStop = False
        '
        'lstConversie
        '
        Me.lstConversie.BackColor = System.Drawing.SystemColors.Window
        Me.lstConversie.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstConversie.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstConversie.Location = New System.Drawing.Point(8, 33)
        Me.lstConversie.Name = "lstConversie"
        Me.lstConversie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstConversie.Size = New System.Drawing.Size(187, 186)
        Me.lstConversie.TabIndex = 16
        '
        'cmdSelectFile
        '
        Me.cmdSelectFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectFile.Image = CType(resources.GetObject("cmdSelectFile.Image"), System.Drawing.Image)
        Me.cmdSelectFile.Location = New System.Drawing.Point(439, 249)
        Me.cmdSelectFile.Name = "cmdSelectFile"
        Me.cmdSelectFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectFile.Size = New System.Drawing.Size(23, 21)
        Me.cmdSelectFile.TabIndex = 15
        Me.cmdSelectFile.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdSelectFile.UseVisualStyleBackColor = False
        '
        'txtConversieFile
        '
        Me.txtConversieFile.AcceptsReturn = True
        Me.txtConversieFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtConversieFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConversieFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConversieFile.Location = New System.Drawing.Point(8, 249)
        Me.txtConversieFile.MaxLength = 0
        Me.txtConversieFile.Name = "txtConversieFile"
        Me.txtConversieFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConversieFile.Size = New System.Drawing.Size(425, 20)
        Me.txtConversieFile.TabIndex = 14
        '
        '_txtLokaal_0
        '
        Me._txtLokaal_0.AcceptsReturn = True
        Me._txtLokaal_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtLokaal_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtLokaal_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLokaal.SetIndex(Me._txtLokaal_0, CType(0, Short))
        Me._txtLokaal_0.Location = New System.Drawing.Point(207, 34)
        Me._txtLokaal_0.MaxLength = 0
        Me._txtLokaal_0.Name = "_txtLokaal_0"
        Me._txtLokaal_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtLokaal_0.Size = New System.Drawing.Size(113, 20)
        Me._txtLokaal_0.TabIndex = 13
        '
        '_txtLokaal_1
        '
        Me._txtLokaal_1.AcceptsReturn = True
        Me._txtLokaal_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtLokaal_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtLokaal_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLokaal.SetIndex(Me._txtLokaal_1, CType(1, Short))
        Me._txtLokaal_1.Location = New System.Drawing.Point(325, 34)
        Me._txtLokaal_1.MaxLength = 0
        Me._txtLokaal_1.Name = "_txtLokaal_1"
        Me._txtLokaal_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtLokaal_1.Size = New System.Drawing.Size(113, 20)
        Me._txtLokaal_1.TabIndex = 12
        '
        'cmdToevoegen
        '
        Me.cmdToevoegen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdToevoegen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdToevoegen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdToevoegen.Location = New System.Drawing.Point(207, 76)
        Me.cmdToevoegen.Name = "cmdToevoegen"
        Me.cmdToevoegen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdToevoegen.Size = New System.Drawing.Size(113, 25)
        Me.cmdToevoegen.TabIndex = 11
        Me.cmdToevoegen.Text = "Nieuwe regel"
        Me.cmdToevoegen.UseVisualStyleBackColor = False
        '
        'cmdVerwijderregel
        '
        Me.cmdVerwijderregel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVerwijderregel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVerwijderregel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVerwijderregel.Location = New System.Drawing.Point(327, 76)
        Me.cmdVerwijderregel.Name = "cmdVerwijderregel"
        Me.cmdVerwijderregel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVerwijderregel.Size = New System.Drawing.Size(111, 25)
        Me.cmdVerwijderregel.TabIndex = 10
        Me.cmdVerwijderregel.Text = "Verwijder regel"
        Me.cmdVerwijderregel.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 231)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(169, 17)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Conversietabel-lokalen opslaan in:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(207, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(87, 15)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Oude lokaalcode:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(325, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(111, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Nieuwe lokaalcode:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(13, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(87, 15)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Conversietabel:"
        '
        'frmInstellingen
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdAnnuleren
        Me.ClientSize = New System.Drawing.Size(508, 582)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(255, 73)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInstellingen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Instellingen"
        Me.Frame1.ResumeLayout(False)
        Me.fraUurOptie.ResumeLayout(False)
        Me.fraConversietabelLokalen.ResumeLayout(False)
        Me.fraConversietabelLokalen.PerformLayout()
        CType(Me.optUurveldoptie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLokaal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
