<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVervangInstellingen
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents chkLesgroepCodeOpKlas As System.Windows.Forms.CheckBox
	Public WithEvents chkExporteerOnvolledigeLessen As System.Windows.Forms.CheckBox
	Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdAnnuleren As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents _txtVars_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtVars_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtVars_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtVars_0 As System.Windows.Forms.TextBox
	Public WithEvents _lblNoiseVars_6 As System.Windows.Forms.Label
	Public WithEvents _lblNoiseVars_3 As System.Windows.Forms.Label
	Public WithEvents _lblNoiseVars_4 As System.Windows.Forms.Label
	Public WithEvents _lblNoiseVars_5 As System.Windows.Forms.Label
	Public WithEvents fraVervangInstellingen As System.Windows.Forms.GroupBox
	Public WithEvents lblNoiseVars As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents txtVars As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVervangInstellingen))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._txtVars_3 = New System.Windows.Forms.TextBox
		Me._txtVars_2 = New System.Windows.Forms.TextBox
		Me._txtVars_1 = New System.Windows.Forms.TextBox
		Me._txtVars_0 = New System.Windows.Forms.TextBox
		Me.FramePlus1 = New System.Windows.Forms.GroupBox
		Me.chkLesgroepCodeOpKlas = New System.Windows.Forms.CheckBox
		Me.chkExporteerOnvolledigeLessen = New System.Windows.Forms.CheckBox
		Me.cmdAnnuleren = New System.Windows.Forms.Button
		Me.cmdOk = New System.Windows.Forms.Button
		Me.fraVervangInstellingen = New System.Windows.Forms.GroupBox
		Me._lblNoiseVars_6 = New System.Windows.Forms.Label
		Me._lblNoiseVars_3 = New System.Windows.Forms.Label
		Me._lblNoiseVars_4 = New System.Windows.Forms.Label
		Me._lblNoiseVars_5 = New System.Windows.Forms.Label
		Me.lblNoiseVars = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.txtVars = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.FramePlus1.SuspendLayout()
		Me.fraVervangInstellingen.SuspendLayout()
		CType(Me.lblNoiseVars, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtVars, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'_txtVars_3
		'
		Me._txtVars_3.AcceptsReturn = True
		Me._txtVars_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtVars_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtVars_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVars.SetIndex(Me._txtVars_3, CType(3, Short))
		Me._txtVars_3.Location = New System.Drawing.Point(81, 107)
		Me._txtVars_3.MaxLength = 0
		Me._txtVars_3.Name = "_txtVars_3"
		Me._txtVars_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtVars_3.Size = New System.Drawing.Size(680, 23)
		Me._txtVars_3.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me._txtVars_3, "Meerdere waarden kunt u invoeren met een comma gescheiden")
		'
		'_txtVars_2
		'
		Me._txtVars_2.AcceptsReturn = True
		Me._txtVars_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtVars_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtVars_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVars.SetIndex(Me._txtVars_2, CType(2, Short))
		Me._txtVars_2.Location = New System.Drawing.Point(81, 78)
		Me._txtVars_2.MaxLength = 0
		Me._txtVars_2.Name = "_txtVars_2"
		Me._txtVars_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtVars_2.Size = New System.Drawing.Size(680, 23)
		Me._txtVars_2.TabIndex = 2
		Me.ToolTip1.SetToolTip(Me._txtVars_2, "Meerdere waarden kunt u invoeren met een comma gescheiden")
		'
		'_txtVars_1
		'
		Me._txtVars_1.AcceptsReturn = True
		Me._txtVars_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtVars_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtVars_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVars.SetIndex(Me._txtVars_1, CType(1, Short))
		Me._txtVars_1.Location = New System.Drawing.Point(81, 49)
		Me._txtVars_1.MaxLength = 0
		Me._txtVars_1.Name = "_txtVars_1"
		Me._txtVars_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtVars_1.Size = New System.Drawing.Size(680, 23)
		Me._txtVars_1.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me._txtVars_1, "Meerdere waarden kunt u invoeren met een comma gescheiden")
		'
		'_txtVars_0
		'
		Me._txtVars_0.AcceptsReturn = True
		Me._txtVars_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtVars_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtVars_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVars.SetIndex(Me._txtVars_0, CType(0, Short))
		Me._txtVars_0.Location = New System.Drawing.Point(81, 19)
		Me._txtVars_0.MaxLength = 0
		Me._txtVars_0.Name = "_txtVars_0"
		Me._txtVars_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtVars_0.Size = New System.Drawing.Size(680, 23)
		Me._txtVars_0.TabIndex = 0
		Me.ToolTip1.SetToolTip(Me._txtVars_0, "Meerdere waarden kunt u invoeren met een comma gescheiden")
		'
		'FramePlus1
		'
		Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus1.Controls.Add(Me.chkLesgroepCodeOpKlas)
		Me.FramePlus1.Controls.Add(Me.chkExporteerOnvolledigeLessen)
		Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePlus1.Location = New System.Drawing.Point(19, 158)
		Me.FramePlus1.Name = "FramePlus1"
		Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus1.Size = New System.Drawing.Size(770, 83)
		Me.FramePlus1.TabIndex = 13
		Me.FramePlus1.TabStop = False
		Me.FramePlus1.Text = "Instellingen m.b.t. exporteren"
		'
		'chkLesgroepCodeOpKlas
		'
		Me.chkLesgroepCodeOpKlas.BackColor = System.Drawing.SystemColors.Control
		Me.chkLesgroepCodeOpKlas.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLesgroepCodeOpKlas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLesgroepCodeOpKlas.Location = New System.Drawing.Point(16, 46)
		Me.chkLesgroepCodeOpKlas.Name = "chkLesgroepCodeOpKlas"
		Me.chkLesgroepCodeOpKlas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLesgroepCodeOpKlas.Size = New System.Drawing.Size(289, 21)
		Me.chkLesgroepCodeOpKlas.TabIndex = 5
		Me.chkLesgroepCodeOpKlas.Text = "'Lesgroepcode' op de plaats van 'Klas'"
		Me.chkLesgroepCodeOpKlas.UseVisualStyleBackColor = False
		'
		'chkExporteerOnvolledigeLessen
		'
		Me.chkExporteerOnvolledigeLessen.BackColor = System.Drawing.SystemColors.Control
		Me.chkExporteerOnvolledigeLessen.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkExporteerOnvolledigeLessen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkExporteerOnvolledigeLessen.Location = New System.Drawing.Point(16, 19)
		Me.chkExporteerOnvolledigeLessen.Name = "chkExporteerOnvolledigeLessen"
		Me.chkExporteerOnvolledigeLessen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkExporteerOnvolledigeLessen.Size = New System.Drawing.Size(183, 21)
		Me.chkExporteerOnvolledigeLessen.TabIndex = 4
		Me.chkExporteerOnvolledigeLessen.Text = "Exporteer onvolledige lessen"
		Me.chkExporteerOnvolledigeLessen.UseVisualStyleBackColor = False
		'
		'cmdAnnuleren
		'
		Me.cmdAnnuleren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAnnuleren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdAnnuleren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAnnuleren.Location = New System.Drawing.Point(144, 252)
		Me.cmdAnnuleren.Name = "cmdAnnuleren"
		Me.cmdAnnuleren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAnnuleren.Size = New System.Drawing.Size(105, 25)
		Me.cmdAnnuleren.TabIndex = 7
		Me.cmdAnnuleren.Text = "&Annuleren"
		Me.cmdAnnuleren.UseVisualStyleBackColor = False
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(32, 252)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(105, 25)
		Me.cmdOk.TabIndex = 6
		Me.cmdOk.Text = "&Ok"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'fraVervangInstellingen
		'
		Me.fraVervangInstellingen.BackColor = System.Drawing.SystemColors.Control
		Me.fraVervangInstellingen.Controls.Add(Me._txtVars_3)
		Me.fraVervangInstellingen.Controls.Add(Me._txtVars_2)
		Me.fraVervangInstellingen.Controls.Add(Me._txtVars_1)
		Me.fraVervangInstellingen.Controls.Add(Me._txtVars_0)
		Me.fraVervangInstellingen.Controls.Add(Me._lblNoiseVars_6)
		Me.fraVervangInstellingen.Controls.Add(Me._lblNoiseVars_3)
		Me.fraVervangInstellingen.Controls.Add(Me._lblNoiseVars_4)
		Me.fraVervangInstellingen.Controls.Add(Me._lblNoiseVars_5)
		Me.fraVervangInstellingen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraVervangInstellingen.Location = New System.Drawing.Point(18, 12)
		Me.fraVervangInstellingen.Name = "fraVervangInstellingen"
		Me.fraVervangInstellingen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraVervangInstellingen.Size = New System.Drawing.Size(772, 137)
		Me.fraVervangInstellingen.TabIndex = 8
		Me.fraVervangInstellingen.TabStop = False
		Me.fraVervangInstellingen.Text = "Vervangen door 'lege waarde'"
		'
		'_lblNoiseVars_6
		'
		Me._lblNoiseVars_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblNoiseVars_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNoiseVars_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNoiseVars.SetIndex(Me._lblNoiseVars_6, CType(6, Short))
		Me._lblNoiseVars_6.Location = New System.Drawing.Point(14, 110)
		Me._lblNoiseVars_6.Name = "_lblNoiseVars_6"
		Me._lblNoiseVars_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNoiseVars_6.Size = New System.Drawing.Size(61, 20)
		Me._lblNoiseVars_6.TabIndex = 12
		Me._lblNoiseVars_6.Text = "Lokalen"
		'
		'_lblNoiseVars_3
		'
		Me._lblNoiseVars_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblNoiseVars_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNoiseVars_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNoiseVars.SetIndex(Me._lblNoiseVars_3, CType(3, Short))
		Me._lblNoiseVars_3.Location = New System.Drawing.Point(14, 81)
		Me._lblNoiseVars_3.Name = "_lblNoiseVars_3"
		Me._lblNoiseVars_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNoiseVars_3.Size = New System.Drawing.Size(59, 17)
		Me._lblNoiseVars_3.TabIndex = 11
		Me._lblNoiseVars_3.Text = "Vakken"
		'
		'_lblNoiseVars_4
		'
		Me._lblNoiseVars_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblNoiseVars_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNoiseVars_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNoiseVars.SetIndex(Me._lblNoiseVars_4, CType(4, Short))
		Me._lblNoiseVars_4.Location = New System.Drawing.Point(14, 52)
		Me._lblNoiseVars_4.Name = "_lblNoiseVars_4"
		Me._lblNoiseVars_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNoiseVars_4.Size = New System.Drawing.Size(60, 23)
		Me._lblNoiseVars_4.TabIndex = 10
		Me._lblNoiseVars_4.Text = "Docenten"
		'
		'_lblNoiseVars_5
		'
		Me._lblNoiseVars_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblNoiseVars_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNoiseVars_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNoiseVars.SetIndex(Me._lblNoiseVars_5, CType(5, Short))
		Me._lblNoiseVars_5.Location = New System.Drawing.Point(14, 22)
		Me._lblNoiseVars_5.Name = "_lblNoiseVars_5"
		Me._lblNoiseVars_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNoiseVars_5.Size = New System.Drawing.Size(46, 20)
		Me._lblNoiseVars_5.TabIndex = 9
		Me._lblNoiseVars_5.Text = "Klassen"
		'
		'frmVervangInstellingen
		'
		Me.AcceptButton = Me.cmdOk
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdAnnuleren
		Me.ClientSize = New System.Drawing.Size(799, 285)
		Me.Controls.Add(Me.FramePlus1)
		Me.Controls.Add(Me.cmdAnnuleren)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.fraVervangInstellingen)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(246, 203)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmVervangInstellingen"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Instellingen"
		Me.FramePlus1.ResumeLayout(False)
		Me.fraVervangInstellingen.ResumeLayout(False)
		CType(Me.lblNoiseVars, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtVars, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
