<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOpstarten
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
	Public WithEvents _optSchooladministratie_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optSchooladministratie_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optSchooladministratie_2 As System.Windows.Forms.RadioButton
	Public WithEvents fraSchooladministratie As System.Windows.Forms.GroupBox
	Public WithEvents cmdAnnuleren As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents optSchooladministratie As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.fraSchooladministratie = New System.Windows.Forms.GroupBox
		Me._optSchooladministratie_0 = New System.Windows.Forms.RadioButton
		Me._optSchooladministratie_1 = New System.Windows.Forms.RadioButton
		Me._optSchooladministratie_2 = New System.Windows.Forms.RadioButton
		Me.cmdAnnuleren = New System.Windows.Forms.Button
		Me.cmdOk = New System.Windows.Forms.Button
		Me.optSchooladministratie = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.fraSchooladministratie.SuspendLayout()
		Me.SuspendLayout()
		CType(Me.optSchooladministratie, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'fraSchooladministratie
		'
		Me.fraSchooladministratie.Controls.Add(Me._optSchooladministratie_0)
		Me.fraSchooladministratie.Controls.Add(Me._optSchooladministratie_1)
		Me.fraSchooladministratie.Controls.Add(Me._optSchooladministratie_2)
		Me.fraSchooladministratie.Location = New System.Drawing.Point(8, 8)
		Me.fraSchooladministratie.Name = "fraSchooladministratie"
		Me.fraSchooladministratie.Size = New System.Drawing.Size(284, 100)
		Me.fraSchooladministratie.TabIndex = 0
		Me.fraSchooladministratie.TabStop = False
		Me.fraSchooladministratie.Text = "Met welke schooladministratie wilt u UNTIS koppelen?"
		'
		'_optSchooladministratie_0
		'
		Me._optSchooladministratie_0.Location = New System.Drawing.Point(16, 22)
		Me._optSchooladministratie_0.Name = "_optSchooladministratie_0"
		Me._optSchooladministratie_0.Size = New System.Drawing.Size(250, 20)
		Me._optSchooladministratie_0.TabIndex = 1
		Me._optSchooladministratie_0.Text = "@VO"
		Me.optSchooladministratie.SetIndex(Me._optSchooladministratie_0, CType(0, Short))
		'
		'_optSchooladministratie_1
		'
		Me._optSchooladministratie_1.Location = New System.Drawing.Point(16, 46)
		Me._optSchooladministratie_1.Name = "_optSchooladministratie_1"
		Me._optSchooladministratie_1.Size = New System.Drawing.Size(250, 20)
		Me._optSchooladministratie_1.TabIndex = 2
		Me._optSchooladministratie_1.Text = "Magister"
		Me.optSchooladministratie.SetIndex(Me._optSchooladministratie_1, CType(1, Short))
		'
		'_optSchooladministratie_2
		'
		Me._optSchooladministratie_2.Location = New System.Drawing.Point(16, 70)
		Me._optSchooladministratie_2.Name = "_optSchooladministratie_2"
		Me._optSchooladministratie_2.Size = New System.Drawing.Size(250, 20)
		Me._optSchooladministratie_2.TabIndex = 3
		Me._optSchooladministratie_2.Text = "Noise"
		Me.optSchooladministratie.SetIndex(Me._optSchooladministratie_2, CType(2, Short))
		'
		'cmdOk
		'
		Me.cmdOk.Location = New System.Drawing.Point(136, 116)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.Size = New System.Drawing.Size(75, 25)
		Me.cmdOk.TabIndex = 4
		Me.cmdOk.Text = "OK"
		'
		'cmdAnnuleren
		'
		Me.cmdAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdAnnuleren.Location = New System.Drawing.Point(217, 116)
		Me.cmdAnnuleren.Name = "cmdAnnuleren"
		Me.cmdAnnuleren.Size = New System.Drawing.Size(75, 25)
		Me.cmdAnnuleren.TabIndex = 5
		Me.cmdAnnuleren.Text = "Annuleren"
		'
		'frmOpstarten
		'
		Me.AcceptButton = Me.cmdOk
		Me.CancelButton = Me.cmdAnnuleren
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(300, 150)
		Me.Controls.Add(Me.fraSchooladministratie)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdAnnuleren)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOpstarten"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Schooladministratie"
		CType(Me.optSchooladministratie, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraSchooladministratie.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
