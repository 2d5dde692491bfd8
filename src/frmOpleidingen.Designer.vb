<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOpleidingen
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
	Public WithEvents cmdRemove As System.Windows.Forms.Button
	Public WithEvents cmdToevoegen As System.Windows.Forms.Button
	Public WithEvents cboOpleidingen As System.Windows.Forms.ComboBox
	Public WithEvents cmdAnnuleren As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents FramePlus1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpleidingen))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdRemove = New System.Windows.Forms.Button
		Me.cmdToevoegen = New System.Windows.Forms.Button
		Me.FramePlus1 = New System.Windows.Forms.GroupBox
		Me.fratoevoegen = New System.Windows.Forms.GroupBox
		Me.btnAfdelingAnnuleren = New System.Windows.Forms.Button
		Me.btnAfdelingToevoegen = New System.Windows.Forms.Button
		Me.txtAfdeling = New System.Windows.Forms.TextBox
		Me.cboOpleidingen = New System.Windows.Forms.ComboBox
		Me.cmdAnnuleren = New System.Windows.Forms.Button
		Me.cmdOk = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.FramePlus1.SuspendLayout()
		Me.fratoevoegen.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdRemove
		'
		Me.cmdRemove.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRemove.Image = CType(resources.GetObject("cmdRemove.Image"), System.Drawing.Image)
		Me.cmdRemove.Location = New System.Drawing.Point(492, 30)
		Me.cmdRemove.Name = "cmdRemove"
		Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemove.Size = New System.Drawing.Size(23, 21)
		Me.cmdRemove.TabIndex = 2
		Me.cmdRemove.TabStop = False
		Me.cmdRemove.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdRemove, "Verwijderen afdeling uit instellingen-bestand")
		Me.cmdRemove.UseVisualStyleBackColor = False
		'
		'cmdToevoegen
		'
		Me.cmdToevoegen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdToevoegen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdToevoegen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdToevoegen.Image = CType(resources.GetObject("cmdToevoegen.Image"), System.Drawing.Image)
		Me.cmdToevoegen.Location = New System.Drawing.Point(468, 30)
		Me.cmdToevoegen.Name = "cmdToevoegen"
		Me.cmdToevoegen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdToevoegen.Size = New System.Drawing.Size(23, 21)
		Me.cmdToevoegen.TabIndex = 51
		Me.cmdToevoegen.TabStop = False
		Me.cmdToevoegen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmdToevoegen, "Toevoegen afdeling aan instellingen-bestand")
		Me.cmdToevoegen.UseVisualStyleBackColor = False
		'
		'FramePlus1
		'
		Me.FramePlus1.BackColor = System.Drawing.SystemColors.Control
		Me.FramePlus1.Controls.Add(Me.fratoevoegen)
		Me.FramePlus1.Controls.Add(Me.cmdRemove)
		Me.FramePlus1.Controls.Add(Me.cmdToevoegen)
		Me.FramePlus1.Controls.Add(Me.cboOpleidingen)
		Me.FramePlus1.Controls.Add(Me.cmdAnnuleren)
		Me.FramePlus1.Controls.Add(Me.cmdOk)
		Me.FramePlus1.Controls.Add(Me.Label1)
		Me.FramePlus1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FramePlus1.Location = New System.Drawing.Point(8, 6)
		Me.FramePlus1.Name = "FramePlus1"
		Me.FramePlus1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FramePlus1.Size = New System.Drawing.Size(541, 179)
		Me.FramePlus1.TabIndex = 3
		Me.FramePlus1.TabStop = False
		'
		'fratoevoegen
		'
		Me.fratoevoegen.Controls.Add(Me.btnAfdelingAnnuleren)
		Me.fratoevoegen.Controls.Add(Me.btnAfdelingToevoegen)
		Me.fratoevoegen.Controls.Add(Me.txtAfdeling)
		Me.fratoevoegen.Location = New System.Drawing.Point(112, 57)
		Me.fratoevoegen.Name = "fratoevoegen"
		Me.fratoevoegen.Size = New System.Drawing.Size(379, 53)
		Me.fratoevoegen.TabIndex = 7
		Me.fratoevoegen.TabStop = False
		Me.fratoevoegen.Text = "Afdeling"
		Me.fratoevoegen.Visible = False
		'
		'btnAfdelingAnnuleren
		'
		Me.btnAfdelingAnnuleren.BackColor = System.Drawing.SystemColors.Control
		Me.btnAfdelingAnnuleren.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAfdelingAnnuleren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAfdelingAnnuleren.Location = New System.Drawing.Point(280, 19)
		Me.btnAfdelingAnnuleren.Name = "btnAfdelingAnnuleren"
		Me.btnAfdelingAnnuleren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAfdelingAnnuleren.Size = New System.Drawing.Size(82, 21)
		Me.btnAfdelingAnnuleren.TabIndex = 5
		Me.btnAfdelingAnnuleren.Text = "&Annuleren"
		Me.btnAfdelingAnnuleren.UseVisualStyleBackColor = False
		'
		'btnAfdelingToevoegen
		'
		Me.btnAfdelingToevoegen.BackColor = System.Drawing.SystemColors.Control
		Me.btnAfdelingToevoegen.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAfdelingToevoegen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAfdelingToevoegen.Location = New System.Drawing.Point(208, 19)
		Me.btnAfdelingToevoegen.Name = "btnAfdelingToevoegen"
		Me.btnAfdelingToevoegen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAfdelingToevoegen.Size = New System.Drawing.Size(66, 21)
		Me.btnAfdelingToevoegen.TabIndex = 4
		Me.btnAfdelingToevoegen.Text = "&Ok"
		Me.btnAfdelingToevoegen.UseVisualStyleBackColor = False
		'
		'txtAfdeling
		'
		Me.txtAfdeling.Location = New System.Drawing.Point(43, 19)
		Me.txtAfdeling.Name = "txtAfdeling"
		Me.txtAfdeling.Size = New System.Drawing.Size(159, 20)
		Me.txtAfdeling.TabIndex = 3
		'
		'cboOpleidingen
		'
		Me.cboOpleidingen.BackColor = System.Drawing.SystemColors.Window
		Me.cboOpleidingen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboOpleidingen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboOpleidingen.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboOpleidingen.Location = New System.Drawing.Point(112, 30)
		Me.cboOpleidingen.Name = "cboOpleidingen"
		Me.cboOpleidingen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboOpleidingen.Size = New System.Drawing.Size(351, 21)
		Me.cboOpleidingen.TabIndex = 0
		'
		'cmdAnnuleren
		'
		Me.cmdAnnuleren.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAnnuleren.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdAnnuleren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAnnuleren.Location = New System.Drawing.Point(223, 136)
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
		Me.cmdOk.Location = New System.Drawing.Point(112, 136)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(105, 25)
		Me.cmdOk.TabIndex = 6
		Me.cmdOk.Text = "&Ok"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(34, 32)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(71, 19)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "Afdeling"
		'
		'frmOpleidingen
		'
		Me.AcceptButton = Me.cmdOk
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdAnnuleren
		Me.ClientSize = New System.Drawing.Size(556, 189)
		Me.Controls.Add(Me.FramePlus1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(208, 208)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOpleidingen"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Afdeling"
		Me.FramePlus1.ResumeLayout(False)
		Me.fratoevoegen.ResumeLayout(False)
		Me.fratoevoegen.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents fratoevoegen As System.Windows.Forms.GroupBox
	Public WithEvents btnAfdelingAnnuleren As System.Windows.Forms.Button
	Public WithEvents btnAfdelingToevoegen As System.Windows.Forms.Button
    Friend WithEvents txtAfdeling As System.Windows.Forms.TextBox
#End Region 
End Class
