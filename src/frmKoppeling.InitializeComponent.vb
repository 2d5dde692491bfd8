Partial Friend Class frmKoppeling
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKoppeling))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdInifile = New System.Windows.Forms.Button
		Me.cmdVervangInstellingen = New System.Windows.Forms.Button
		Me.cmdKeuzeSchooladministratie = New System.Windows.Forms.Button()
		Me.fraFouten = New System.Windows.Forms.GroupBox
		Me.txtLog = New System.Windows.Forms.TextBox
		Me.cmdSluitenLog = New System.Windows.Forms.Button
		Me.fraMain = New System.Windows.Forms.GroupBox
		Me.fraNoiseVars = New System.Windows.Forms.GroupBox
		Me.txtNoiseRoostercode = New System.Windows.Forms.TextBox
		Me.txtNoiseBSWRcode = New System.Windows.Forms.TextBox
		Me.txtNoiseVolgnr = New System.Windows.Forms.TextBox
		Me._lblNoiseVars_2 = New System.Windows.Forms.Label
		Me._lblNoiseVars_1 = New System.Windows.Forms.Label
		Me._lblNoiseVars_0 = New System.Windows.Forms.Label
		Me.chkAutomatischUitvoeren = New System.Windows.Forms.CheckBox
		Me.pctMinuten = New System.Windows.Forms.Panel
		Me.lblUitgevoerd = New System.Windows.Forms.Label
		Me.lblUitgevoerd1 = New System.Windows.Forms.Label
		Me.fraUitvoeren = New System.Windows.Forms.GroupBox
		Me.pgbAnimation = New System.Windows.Forms.ProgressBar
		Me.pgb = New System.Windows.Forms.ProgressBar
		Me.cmdLog = New System.Windows.Forms.Button
		Me.cmdStart = New System.Windows.Forms.Button
		Me.cmdSluiten = New System.Windows.Forms.Button
		Me.lblVersie = New System.Windows.Forms.Label
		Me.lblComment = New System.Windows.Forms.Label
		Me.lblAnimation = New System.Windows.Forms.Label
		Me.fraATVOimport = New System.Windows.Forms.GroupBox
		Me._chkImporteer_3 = New System.Windows.Forms.CheckBox
		Me._chkImporteer_2 = New System.Windows.Forms.CheckBox
		Me._chkImporteer_1 = New System.Windows.Forms.CheckBox
		Me._chkImporteer_0 = New System.Windows.Forms.CheckBox
		Me._cmdSelectFile_3 = New System.Windows.Forms.Button
		Me._txtCSV_3 = New System.Windows.Forms.TextBox
		Me._cmdSelectFile_2 = New System.Windows.Forms.Button
		Me._txtCSV_2 = New System.Windows.Forms.TextBox
		Me._cmdSelectFile_1 = New System.Windows.Forms.Button
		Me._txtCSV_1 = New System.Windows.Forms.TextBox
		Me._cmdSelectFile_0 = New System.Windows.Forms.Button
		Me._txtCSV_0 = New System.Windows.Forms.TextBox
		Me.fraUNTISImport = New System.Windows.Forms.GroupBox
		Me.chkUnderScore = New System.Windows.Forms.CheckBox()
		Me._cmdSelectFile_5 = New System.Windows.Forms.Button
		Me._txtCSV_5 = New System.Windows.Forms.TextBox
		Me._chkImporteer_5 = New System.Windows.Forms.CheckBox
		Me._cmdSelectFile_7 = New System.Windows.Forms.Button
		Me._txtCSV_7 = New System.Windows.Forms.TextBox
		Me._chkImporteer_7 = New System.Windows.Forms.CheckBox
		Me._chkImporteer_6 = New System.Windows.Forms.CheckBox
		Me._chkImporteer_4 = New System.Windows.Forms.CheckBox
		Me._txtCSV_4 = New System.Windows.Forms.TextBox
		Me._cmdSelectFile_4 = New System.Windows.Forms.Button
		Me._txtCSV_6 = New System.Windows.Forms.TextBox
		Me._cmdSelectFile_6 = New System.Windows.Forms.Button
		Me.fraOutput = New System.Windows.Forms.GroupBox
		Me.lblSelectie = New System.Windows.Forms.Label
		Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
		Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
		Me._chkImporteer_10 = New System.Windows.Forms.CheckBox
		Me._chkImporteer_9 = New System.Windows.Forms.CheckBox
		Me._chkImporteer_8 = New System.Windows.Forms.CheckBox
		Me.cmdInstellingen = New System.Windows.Forms.Button
		Me._txtCSV_8 = New System.Windows.Forms.TextBox
		Me._cmdSelectFile_8 = New System.Windows.Forms.Button
		Me._txtCSV_9 = New System.Windows.Forms.TextBox
		Me._cmdSelectFile_9 = New System.Windows.Forms.Button
		Me._txtCSV_10 = New System.Windows.Forms.TextBox
		Me._cmdSelectFile_10 = New System.Windows.Forms.Button
		Me.tmrWachten = New System.Windows.Forms.Timer(Me.components)
		Me.tmr = New System.Windows.Forms.Timer(Me.components)
		Me.tmrAnimation = New System.Windows.Forms.Timer(Me.components)
		Me.CDialogOpen = New System.Windows.Forms.OpenFileDialog
		Me.chkImporteer = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
		Me.cmdSelectFile = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.lblNoiseVars = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.txtCSV = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.CDialogSave = New System.Windows.Forms.SaveFileDialog
		Me.fraWerkmap = New System.Windows.Forms.GroupBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmdSelectWerkmap = New System.Windows.Forms.Button
		Me.txtWerkmap = New System.Windows.Forms.TextBox
		Me.CDialogFolder = New System.Windows.Forms.FolderBrowserDialog
		Me.fraFouten.SuspendLayout()
		Me.fraMain.SuspendLayout()
		Me.fraNoiseVars.SuspendLayout()
		Me.pctMinuten.SuspendLayout()
		Me.fraUitvoeren.SuspendLayout()
		Me.fraATVOimport.SuspendLayout()
		Me.fraUNTISImport.SuspendLayout()
		Me.fraOutput.SuspendLayout()
		CType(Me.chkImporteer, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdSelectFile, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblNoiseVars, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtCSV, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraWerkmap.SuspendLayout()
		Me.SuspendLayout()
		' 
		' cmdInifile
		' 
		Me.cmdInifile.BackColor = System.Drawing.SystemColors.Control
		Me.cmdInifile.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdInifile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdInifile.Location = New System.Drawing.Point(8, 574)
		Me.cmdInifile.Name = "cmdInifile"
		Me.cmdInifile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdInifile.Size = New System.Drawing.Size(196, 27)
		Me.cmdInifile.TabIndex = 63
		Me.cmdInifile.Text = "Instellingen opslaan per afdeling"
		Me.ToolTip1.SetToolTip(Me.cmdInifile, "Hiermee wordt een ini-bestand aangemaakt, waarin per afdeling alle veldwaarden wo" & "rden opgeslagen")
		Me.cmdInifile.UseVisualStyleBackColor = False
		Me.cmdInifile.Visible = False
		' 
		' cmdVervangInstellingen
		' 
		Me.cmdVervangInstellingen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdVervangInstellingen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdVervangInstellingen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdVervangInstellingen.Location = New System.Drawing.Point(179, 90)
		Me.cmdVervangInstellingen.Name = "cmdVervangInstellingen"
		Me.cmdVervangInstellingen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdVervangInstellingen.Size = New System.Drawing.Size(95, 24)
		Me.cmdVervangInstellingen.TabIndex = 39
		Me.cmdVervangInstellingen.Text = "&Instellingen ..."
		Me.ToolTip1.SetToolTip(Me.cmdVervangInstellingen, "Vervang instellingen")
		Me.cmdVervangInstellingen.UseVisualStyleBackColor = False
		Me.cmdVervangInstellingen.Visible = False
		' 
		' cmdKeuzeSchooladministratie
		' 
		Me.cmdKeuzeSchooladministratie.BackColor = System.Drawing.SystemColors.Control
		Me.cmdKeuzeSchooladministratie.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdKeuzeSchooladministratie.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdKeuzeSchooladministratie.Location = New System.Drawing.Point(280, 90)
		Me.cmdKeuzeSchooladministratie.Name = "cmdKeuzeSchooladministratie"
		Me.cmdKeuzeSchooladministratie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdKeuzeSchooladministratie.Size = New System.Drawing.Size(133, 24)
		Me.cmdKeuzeSchooladministratie.TabIndex = 40
		Me.cmdKeuzeSchooladministratie.Text = "&Schooladministratie ..."
		Me.ToolTip1.SetToolTip(Me.cmdKeuzeSchooladministratie, "Vervang instellingen")
		Me.cmdKeuzeSchooladministratie.UseVisualStyleBackColor = False
		' 
		' fraFouten
		' 
		Me.fraFouten.BackColor = System.Drawing.SystemColors.Control
		Me.fraFouten.Controls.Add(Me.txtLog)
		Me.fraFouten.Controls.Add(Me.cmdSluitenLog)
		Me.fraFouten.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraFouten.Location = New System.Drawing.Point(689, 0)
		Me.fraFouten.Name = "fraFouten"
		Me.fraFouten.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraFouten.Size = New System.Drawing.Size(334, 609)
		Me.fraFouten.TabIndex = 54
		Me.fraFouten.TabStop = False
		Me.fraFouten.Text = "Foutverslag"
		Me.fraFouten.Visible = False
		' 
		' txtLog
		' 
		Me.txtLog.AcceptsReturn = True
		Me.txtLog.BackColor = System.Drawing.SystemColors.Window
		Me.txtLog.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLog.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLog.Location = New System.Drawing.Point(12, 18)
		Me.txtLog.MaxLength = 0
		Me.txtLog.Multiline = True
		Me.txtLog.Name = "txtLog"
		Me.txtLog.ReadOnly = True
		Me.txtLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtLog.Size = New System.Drawing.Size(633, 549)
		Me.txtLog.TabIndex = 56
		Me.txtLog.TabStop = False
		' 
		' cmdSluitenLog
		' 
		Me.cmdSluitenLog.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSluitenLog.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSluitenLog.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSluitenLog.Location = New System.Drawing.Point(12, 574)
		Me.cmdSluitenLog.Name = "cmdSluitenLog"
		Me.cmdSluitenLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSluitenLog.Size = New System.Drawing.Size(107, 23)
		Me.cmdSluitenLog.TabIndex = 55
		Me.cmdSluitenLog.Text = "&Sluiten"
		Me.cmdSluitenLog.UseVisualStyleBackColor = False
		' 
		' fraMain
		' 
		Me.fraMain.BackColor = System.Drawing.SystemColors.Control
		Me.fraMain.Controls.Add(Me.fraNoiseVars)
		Me.fraMain.Controls.Add(Me.chkAutomatischUitvoeren)
		Me.fraMain.Controls.Add(Me.pctMinuten)
		Me.fraMain.Controls.Add(Me.cmdInifile)
		Me.fraMain.Controls.Add(Me.fraUitvoeren)
		Me.fraMain.Controls.Add(Me.fraATVOimport)
		Me.fraMain.Controls.Add(Me.fraUNTISImport)
		Me.fraMain.Controls.Add(Me.fraOutput)
		Me.fraMain.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMain.Location = New System.Drawing.Point(4, 0)
		Me.fraMain.Name = "fraMain"
		Me.fraMain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMain.Size = New System.Drawing.Size(679, 609)
		Me.fraMain.TabIndex = 44
		Me.fraMain.TabStop = False
		' 
		' fraNoiseVars
		' 
		Me.fraNoiseVars.BackColor = System.Drawing.SystemColors.Control
		Me.fraNoiseVars.Controls.Add(Me.txtNoiseRoostercode)
		Me.fraNoiseVars.Controls.Add(Me.txtNoiseBSWRcode)
		Me.fraNoiseVars.Controls.Add(Me.txtNoiseVolgnr)
		Me.fraNoiseVars.Controls.Add(Me._lblNoiseVars_2)
		Me.fraNoiseVars.Controls.Add(Me._lblNoiseVars_1)
		Me.fraNoiseVars.Controls.Add(Me._lblNoiseVars_0)
		Me.fraNoiseVars.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraNoiseVars.Location = New System.Drawing.Point(8, 8)
		Me.fraNoiseVars.Name = "fraNoiseVars"
		Me.fraNoiseVars.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraNoiseVars.Size = New System.Drawing.Size(661, 132)
		Me.fraNoiseVars.TabIndex = 68
		Me.fraNoiseVars.TabStop = False
		Me.fraNoiseVars.Text = "Variabelen voor Noise"
		' 
		' txtNoiseRoostercode
		' 
		Me.txtNoiseRoostercode.AcceptsReturn = True
		Me.txtNoiseRoostercode.BackColor = System.Drawing.SystemColors.Window
		Me.txtNoiseRoostercode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNoiseRoostercode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNoiseRoostercode.Location = New System.Drawing.Point(124, 72)
		Me.txtNoiseRoostercode.MaxLength = 50
		Me.txtNoiseRoostercode.Name = "txtNoiseRoostercode"
		Me.txtNoiseRoostercode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNoiseRoostercode.Size = New System.Drawing.Size(129, 20)
		Me.txtNoiseRoostercode.TabIndex = 14
		' 
		' txtNoiseBSWRcode
		' 
		Me.txtNoiseBSWRcode.AcceptsReturn = True
		Me.txtNoiseBSWRcode.BackColor = System.Drawing.SystemColors.Window
		Me.txtNoiseBSWRcode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNoiseBSWRcode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNoiseBSWRcode.Location = New System.Drawing.Point(124, 46)
		Me.txtNoiseBSWRcode.MaxLength = 50
		Me.txtNoiseBSWRcode.Name = "txtNoiseBSWRcode"
		Me.txtNoiseBSWRcode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNoiseBSWRcode.Size = New System.Drawing.Size(129, 20)
		Me.txtNoiseBSWRcode.TabIndex = 13
		' 
		' txtNoiseVolgnr
		' 
		Me.txtNoiseVolgnr.AcceptsReturn = True
		Me.txtNoiseVolgnr.BackColor = System.Drawing.SystemColors.Window
		Me.txtNoiseVolgnr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNoiseVolgnr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNoiseVolgnr.Location = New System.Drawing.Point(124, 20)
		Me.txtNoiseVolgnr.MaxLength = 10
		Me.txtNoiseVolgnr.Name = "txtNoiseVolgnr"
		Me.txtNoiseVolgnr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNoiseVolgnr.Size = New System.Drawing.Size(129, 20)
		Me.txtNoiseVolgnr.TabIndex = 12
		' 
		' _lblNoiseVars_2
		' 
		Me._lblNoiseVars_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblNoiseVars_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNoiseVars_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblNoiseVars_2.Location = New System.Drawing.Point(29, 74)
		Me._lblNoiseVars_2.Name = "_lblNoiseVars_2"
		Me._lblNoiseVars_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNoiseVars_2.Size = New System.Drawing.Size(77, 17)
		Me._lblNoiseVars_2.TabIndex = 60
		Me._lblNoiseVars_2.Text = "Roostercode"
		' 
		' _lblNoiseVars_1
		' 
		Me._lblNoiseVars_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblNoiseVars_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNoiseVars_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblNoiseVars_1.Location = New System.Drawing.Point(29, 48)
		Me._lblNoiseVars_1.Name = "_lblNoiseVars_1"
		Me._lblNoiseVars_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNoiseVars_1.Size = New System.Drawing.Size(77, 17)
		Me._lblNoiseVars_1.TabIndex = 59
		Me._lblNoiseVars_1.Text = "BSWR-code"
		' 
		' _lblNoiseVars_0
		' 
		Me._lblNoiseVars_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblNoiseVars_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblNoiseVars_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblNoiseVars_0.Location = New System.Drawing.Point(26, 22)
		Me._lblNoiseVars_0.Name = "_lblNoiseVars_0"
		Me._lblNoiseVars_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblNoiseVars_0.Size = New System.Drawing.Size(80, 19)
		Me._lblNoiseVars_0.TabIndex = 58
		Me._lblNoiseVars_0.Text = "Volgnummer"
		' 
		' chkAutomatischUitvoeren
		' 
		Me.chkAutomatischUitvoeren.BackColor = System.Drawing.SystemColors.Control
		Me.chkAutomatischUitvoeren.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutomatischUitvoeren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAutomatischUitvoeren.Location = New System.Drawing.Point(210, 580)
		Me.chkAutomatischUitvoeren.Name = "chkAutomatischUitvoeren"
		Me.chkAutomatischUitvoeren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutomatischUitvoeren.Size = New System.Drawing.Size(140, 19)
		Me.chkAutomatischUitvoeren.TabIndex = 66
		Me.chkAutomatischUitvoeren.Text = "Automatisch uitvoeren"
		Me.chkAutomatischUitvoeren.UseVisualStyleBackColor = False
		' 
		' pctMinuten
		' 
		Me.pctMinuten.BackColor = System.Drawing.SystemColors.Control
		Me.pctMinuten.Controls.Add(Me.lblUitgevoerd)
		Me.pctMinuten.Controls.Add(Me.lblUitgevoerd1)
		Me.pctMinuten.Cursor = System.Windows.Forms.Cursors.Default
		Me.pctMinuten.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pctMinuten.Location = New System.Drawing.Point(356, 575)
		Me.pctMinuten.Name = "pctMinuten"
		Me.pctMinuten.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pctMinuten.Size = New System.Drawing.Size(313, 29)
		Me.pctMinuten.TabIndex = 65
		Me.pctMinuten.TabStop = True
		Me.pctMinuten.Visible = False
		' 
		' lblUitgevoerd
		' 
		Me.lblUitgevoerd.BackColor = System.Drawing.SystemColors.Control
		Me.lblUitgevoerd.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUitgevoerd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUitgevoerd.Location = New System.Drawing.Point(63, 6)
		Me.lblUitgevoerd.Name = "lblUitgevoerd"
		Me.lblUitgevoerd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUitgevoerd.Size = New System.Drawing.Size(211, 13)
		Me.lblUitgevoerd.TabIndex = 68
		Me.lblUitgevoerd.Text = "..."
		' 
		' lblUitgevoerd1
		' 
		Me.lblUitgevoerd1.BackColor = System.Drawing.SystemColors.Control
		Me.lblUitgevoerd1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUitgevoerd1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUitgevoerd1.Location = New System.Drawing.Point(20, 6)
		Me.lblUitgevoerd1.Name = "lblUitgevoerd1"
		Me.lblUitgevoerd1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUitgevoerd1.Size = New System.Drawing.Size(45, 21)
		Me.lblUitgevoerd1.TabIndex = 67
		Me.lblUitgevoerd1.Text = "status:"
		' 
		' fraUitvoeren
		' 
		Me.fraUitvoeren.BackColor = System.Drawing.SystemColors.Control
		Me.fraUitvoeren.Controls.Add(Me.cmdKeuzeSchooladministratie)
		Me.fraUitvoeren.Controls.Add(Me.pgbAnimation)
		Me.fraUitvoeren.Controls.Add(Me.pgb)
		Me.fraUitvoeren.Controls.Add(Me.cmdVervangInstellingen)
		Me.fraUitvoeren.Controls.Add(Me.cmdLog)
		Me.fraUitvoeren.Controls.Add(Me.cmdStart)
		Me.fraUitvoeren.Controls.Add(Me.cmdSluiten)
		Me.fraUitvoeren.Controls.Add(Me.lblVersie)
		Me.fraUitvoeren.Controls.Add(Me.lblComment)
		Me.fraUitvoeren.Controls.Add(Me.lblAnimation)
		Me.fraUitvoeren.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUitvoeren.Location = New System.Drawing.Point(8, 445)
		Me.fraUitvoeren.Name = "fraUitvoeren"
		Me.fraUitvoeren.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraUitvoeren.Size = New System.Drawing.Size(661, 121)
		Me.fraUitvoeren.TabIndex = 49
		Me.fraUitvoeren.TabStop = False
		' 
		' pgbAnimation
		' 
		Me.pgbAnimation.Location = New System.Drawing.Point(11, 71)
		Me.pgbAnimation.Name = "pgbAnimation"
		Me.pgbAnimation.Size = New System.Drawing.Size(637, 13)
		Me.pgbAnimation.TabIndex = 65
		' 
		' pgb
		' 
		Me.pgb.Location = New System.Drawing.Point(12, 35)
		Me.pgb.Name = "pgb"
		Me.pgb.Size = New System.Drawing.Size(635, 13)
		Me.pgb.TabIndex = 64
		' 
		' cmdLog
		' 
		Me.cmdLog.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLog.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLog.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLog.Location = New System.Drawing.Point(179, 91)
		Me.cmdLog.Name = "cmdLog"
		Me.cmdLog.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLog.Size = New System.Drawing.Size(85, 23)
		Me.cmdLog.TabIndex = 41
		Me.cmdLog.Text = "&Fouten"
		Me.cmdLog.UseVisualStyleBackColor = False
		' 
		' cmdStart
		' 
		Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStart.Location = New System.Drawing.Point(472, 90)
		Me.cmdStart.Name = "cmdStart"
		Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStart.Size = New System.Drawing.Size(89, 25)
		Me.cmdStart.TabIndex = 42
		Me.cmdStart.Text = "&Uitvoeren"
		Me.cmdStart.UseVisualStyleBackColor = False
		' 
		' cmdSluiten
		' 
		Me.cmdSluiten.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSluiten.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSluiten.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSluiten.Location = New System.Drawing.Point(567, 90)
		Me.cmdSluiten.Name = "cmdSluiten"
		Me.cmdSluiten.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSluiten.Size = New System.Drawing.Size(79, 25)
		Me.cmdSluiten.TabIndex = 43
		Me.cmdSluiten.Text = "&Sluiten"
		Me.cmdSluiten.UseVisualStyleBackColor = False
		' 
		' lblVersie
		' 
		Me.lblVersie.BackColor = System.Drawing.SystemColors.Control
		Me.lblVersie.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVersie.ForeColor = System.Drawing.Color.Blue
		Me.lblVersie.Location = New System.Drawing.Point(8, 95)
		Me.lblVersie.Name = "lblVersie"
		Me.lblVersie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVersie.Size = New System.Drawing.Size(139, 18)
		Me.lblVersie.TabIndex = 62
		Me.lblVersie.Text = "versie"
		' 
		' lblComment
		' 
		Me.lblComment.BackColor = System.Drawing.SystemColors.Control
		Me.lblComment.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblComment.Location = New System.Drawing.Point(16, 15)
		Me.lblComment.Name = "lblComment"
		Me.lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComment.Size = New System.Drawing.Size(630, 17)
		Me.lblComment.TabIndex = 53
		' 
		' lblAnimation
		' 
		Me.lblAnimation.BackColor = System.Drawing.SystemColors.Control
		Me.lblAnimation.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnimation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnimation.Location = New System.Drawing.Point(14, 52)
		Me.lblAnimation.Name = "lblAnimation"
		Me.lblAnimation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnimation.Size = New System.Drawing.Size(633, 17)
		Me.lblAnimation.TabIndex = 52
		' 
		' fraATVOimport
		' 
		Me.fraATVOimport.BackColor = System.Drawing.SystemColors.Control
		Me.fraATVOimport.Controls.Add(Me._chkImporteer_3)
		Me.fraATVOimport.Controls.Add(Me._chkImporteer_2)
		Me.fraATVOimport.Controls.Add(Me._chkImporteer_1)
		Me.fraATVOimport.Controls.Add(Me._chkImporteer_0)
		Me.fraATVOimport.Controls.Add(Me._cmdSelectFile_3)
		Me.fraATVOimport.Controls.Add(Me._txtCSV_3)
		Me.fraATVOimport.Controls.Add(Me._cmdSelectFile_2)
		Me.fraATVOimport.Controls.Add(Me._txtCSV_2)
		Me.fraATVOimport.Controls.Add(Me._cmdSelectFile_1)
		Me.fraATVOimport.Controls.Add(Me._txtCSV_1)
		Me.fraATVOimport.Controls.Add(Me._cmdSelectFile_0)
		Me.fraATVOimport.Controls.Add(Me._txtCSV_0)
		Me.fraATVOimport.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraATVOimport.Location = New System.Drawing.Point(8, 14)
		Me.fraATVOimport.Name = "fraATVOimport"
		Me.fraATVOimport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraATVOimport.Size = New System.Drawing.Size(661, 126)
		Me.fraATVOimport.TabIndex = 45
		Me.fraATVOimport.TabStop = False
		Me.fraATVOimport.Text = "Te importeren basis bestanden uit @VO"
		' 
		' _chkImporteer_3
		' 
		Me._chkImporteer_3.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_3, CType(3, Short))
		Me._chkImporteer_3.Location = New System.Drawing.Point(12, 96)
		Me._chkImporteer_3.Name = "_chkImporteer_3"
		Me._chkImporteer_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_3.Size = New System.Drawing.Size(189, 18)
		Me._chkImporteer_3.TabIndex = 9
		Me._chkImporteer_3.Text = "Leerling met vakken"
		Me._chkImporteer_3.UseVisualStyleBackColor = False
		' 
		' _chkImporteer_2
		' 
		Me._chkImporteer_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_2, CType(2, Short))
		Me._chkImporteer_2.Location = New System.Drawing.Point(12, 70)
		Me._chkImporteer_2.Name = "_chkImporteer_2"
		Me._chkImporteer_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_2.Size = New System.Drawing.Size(189, 16)
		Me._chkImporteer_2.TabIndex = 6
		Me._chkImporteer_2.Text = "Docenten met vakken"
		Me._chkImporteer_2.UseVisualStyleBackColor = False
		' 
		' _chkImporteer_1
		' 
		Me._chkImporteer_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_1, CType(1, Short))
		Me._chkImporteer_1.Location = New System.Drawing.Point(12, 44)
		Me._chkImporteer_1.Name = "_chkImporteer_1"
		Me._chkImporteer_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_1.Size = New System.Drawing.Size(189, 19)
		Me._chkImporteer_1.TabIndex = 3
		Me._chkImporteer_1.Text = "(Rooster) opleiding met vakken"
		Me._chkImporteer_1.UseVisualStyleBackColor = False
		' 
		' _chkImporteer_0
		' 
		Me._chkImporteer_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_0, CType(0, Short))
		Me._chkImporteer_0.Location = New System.Drawing.Point(12, 18)
		Me._chkImporteer_0.Name = "_chkImporteer_0"
		Me._chkImporteer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_0.Size = New System.Drawing.Size(189, 18)
		Me._chkImporteer_0.TabIndex = 0
		Me._chkImporteer_0.Text = "Raamwerk"
		Me._chkImporteer_0.UseVisualStyleBackColor = False
		' 
		' _cmdSelectFile_3
		' 
		Me._cmdSelectFile_3.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_3.Image = CType(resources.GetObject("_cmdSelectFile_3.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_3, CType(3, Short))
		Me._cmdSelectFile_3.Location = New System.Drawing.Point(610, 96)
		Me._cmdSelectFile_3.Name = "_cmdSelectFile_3"
		Me._cmdSelectFile_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_3.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_3.TabIndex = 11
		Me._cmdSelectFile_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_3.UseVisualStyleBackColor = False
		' 
		' _txtCSV_3
		' 
		Me._txtCSV_3.AcceptsReturn = True
		Me._txtCSV_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_3, CType(3, Short))
		Me._txtCSV_3.Location = New System.Drawing.Point(202, 96)
		Me._txtCSV_3.MaxLength = 0
		Me._txtCSV_3.Name = "_txtCSV_3"
		Me._txtCSV_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_3.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_3.TabIndex = 10
		' 
		' _cmdSelectFile_2
		' 
		Me._cmdSelectFile_2.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_2.Image = CType(resources.GetObject("_cmdSelectFile_2.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_2, CType(2, Short))
		Me._cmdSelectFile_2.Location = New System.Drawing.Point(610, 70)
		Me._cmdSelectFile_2.Name = "_cmdSelectFile_2"
		Me._cmdSelectFile_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_2.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_2.TabIndex = 8
		Me._cmdSelectFile_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_2.UseVisualStyleBackColor = False
		' 
		' _txtCSV_2
		' 
		Me._txtCSV_2.AcceptsReturn = True
		Me._txtCSV_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_2, CType(2, Short))
		Me._txtCSV_2.Location = New System.Drawing.Point(202, 70)
		Me._txtCSV_2.MaxLength = 0
		Me._txtCSV_2.Name = "_txtCSV_2"
		Me._txtCSV_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_2.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_2.TabIndex = 7
		' 
		' _cmdSelectFile_1
		' 
		Me._cmdSelectFile_1.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_1.Image = CType(resources.GetObject("_cmdSelectFile_1.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_1, CType(1, Short))
		Me._cmdSelectFile_1.Location = New System.Drawing.Point(610, 44)
		Me._cmdSelectFile_1.Name = "_cmdSelectFile_1"
		Me._cmdSelectFile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_1.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_1.TabIndex = 5
		Me._cmdSelectFile_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_1.UseVisualStyleBackColor = False
		' 
		' _txtCSV_1
		' 
		Me._txtCSV_1.AcceptsReturn = True
		Me._txtCSV_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_1, CType(1, Short))
		Me._txtCSV_1.Location = New System.Drawing.Point(202, 44)
		Me._txtCSV_1.MaxLength = 0
		Me._txtCSV_1.Name = "_txtCSV_1"
		Me._txtCSV_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_1.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_1.TabIndex = 4
		' 
		' _cmdSelectFile_0
		' 
		Me._cmdSelectFile_0.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_0.Image = CType(resources.GetObject("_cmdSelectFile_0.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_0, CType(0, Short))
		Me._cmdSelectFile_0.Location = New System.Drawing.Point(610, 19)
		Me._cmdSelectFile_0.Name = "_cmdSelectFile_0"
		Me._cmdSelectFile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_0.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_0.TabIndex = 2
		Me._cmdSelectFile_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_0.UseVisualStyleBackColor = False
		' 
		' _txtCSV_0
		' 
		Me._txtCSV_0.AcceptsReturn = True
		Me._txtCSV_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_0, CType(0, Short))
		Me._txtCSV_0.Location = New System.Drawing.Point(202, 18)
		Me._txtCSV_0.MaxLength = 0
		Me._txtCSV_0.Name = "_txtCSV_0"
		Me._txtCSV_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_0.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_0.TabIndex = 1
		' 
		' fraUNTISImport
		' 
		Me.fraUNTISImport.BackColor = System.Drawing.SystemColors.Control
		Me.fraUNTISImport.Controls.Add(Me.chkUnderScore)
		Me.fraUNTISImport.Controls.Add(Me._cmdSelectFile_5)
		Me.fraUNTISImport.Controls.Add(Me._txtCSV_5)
		Me.fraUNTISImport.Controls.Add(Me._chkImporteer_5)
		Me.fraUNTISImport.Controls.Add(Me._cmdSelectFile_7)
		Me.fraUNTISImport.Controls.Add(Me._txtCSV_7)
		Me.fraUNTISImport.Controls.Add(Me._chkImporteer_7)
		Me.fraUNTISImport.Controls.Add(Me._chkImporteer_6)
		Me.fraUNTISImport.Controls.Add(Me._chkImporteer_4)
		Me.fraUNTISImport.Controls.Add(Me._txtCSV_4)
		Me.fraUNTISImport.Controls.Add(Me._cmdSelectFile_4)
		Me.fraUNTISImport.Controls.Add(Me._txtCSV_6)
		Me.fraUNTISImport.Controls.Add(Me._cmdSelectFile_6)
		Me.fraUNTISImport.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraUNTISImport.Location = New System.Drawing.Point(8, 139)
		Me.fraUNTISImport.Name = "fraUNTISImport"
		Me.fraUNTISImport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraUNTISImport.Size = New System.Drawing.Size(661, 152)
		Me.fraUNTISImport.TabIndex = 46
		Me.fraUNTISImport.TabStop = False
		Me.fraUNTISImport.Text = "Te importeren roosterbestanden uit UNTIS"
		' 
		' chkUnderScore
		' 
		Me.chkUnderScore.BackColor = System.Drawing.SystemColors.Control
		Me.chkUnderScore.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUnderScore.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUnderScore.Location = New System.Drawing.Point(12, 19)
		Me.chkUnderScore.Name = "chkUnderScore"
		Me.chkUnderScore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUnderScore.Size = New System.Drawing.Size(393, 18)
		Me.chkUnderScore.TabIndex = 14
		Me.chkUnderScore.Text = "Gebruikt underscore tussen vak en clusteraanduiding"
		Me.chkUnderScore.UseVisualStyleBackColor = False
		Me.chkUnderScore.Visible = False
		' 
		' _cmdSelectFile_5
		' 
		Me._cmdSelectFile_5.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_5.Image = CType(resources.GetObject("_cmdSelectFile_5.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_5, CType(5, Short))
		Me._cmdSelectFile_5.Location = New System.Drawing.Point(610, 74)
		Me._cmdSelectFile_5.Name = "_cmdSelectFile_5"
		Me._cmdSelectFile_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_5.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_5.TabIndex = 20
		Me._cmdSelectFile_5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_5.UseVisualStyleBackColor = False
		' 
		' _txtCSV_5
		' 
		Me._txtCSV_5.AcceptsReturn = True
		Me._txtCSV_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_5, CType(5, Short))
		Me._txtCSV_5.Location = New System.Drawing.Point(202, 74)
		Me._txtCSV_5.MaxLength = 0
		Me._txtCSV_5.Name = "_txtCSV_5"
		Me._txtCSV_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_5.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_5.TabIndex = 19
		' 
		' _chkImporteer_5
		' 
		Me._chkImporteer_5.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_5, CType(5, Short))
		Me._chkImporteer_5.Location = New System.Drawing.Point(12, 74)
		Me._chkImporteer_5.Name = "_chkImporteer_5"
		Me._chkImporteer_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_5.Size = New System.Drawing.Size(189, 17)
		Me._chkImporteer_5.TabIndex = 18
		Me._chkImporteer_5.Text = "Timetablebasic"
		Me._chkImporteer_5.UseVisualStyleBackColor = False
		' 
		' _cmdSelectFile_7
		' 
		Me._cmdSelectFile_7.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_7.Image = CType(resources.GetObject("_cmdSelectFile_7.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_7, CType(7, Short))
		Me._cmdSelectFile_7.Location = New System.Drawing.Point(610, 126)
		Me._cmdSelectFile_7.Name = "_cmdSelectFile_7"
		Me._cmdSelectFile_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_7.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_7.TabIndex = 26
		Me._cmdSelectFile_7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_7.UseVisualStyleBackColor = False
		' 
		' _txtCSV_7
		' 
		Me._txtCSV_7.AcceptsReturn = True
		Me._txtCSV_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_7, CType(7, Short))
		Me._txtCSV_7.Location = New System.Drawing.Point(202, 126)
		Me._txtCSV_7.MaxLength = 0
		Me._txtCSV_7.Name = "_txtCSV_7"
		Me._txtCSV_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_7.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_7.TabIndex = 25
		' 
		' _chkImporteer_7
		' 
		Me._chkImporteer_7.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_7, CType(7, Short))
		Me._chkImporteer_7.Location = New System.Drawing.Point(12, 126)
		Me._chkImporteer_7.Name = "_chkImporteer_7"
		Me._chkImporteer_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_7.Size = New System.Drawing.Size(189, 16)
		Me._chkImporteer_7.TabIndex = 24
		Me._chkImporteer_7.Text = "Lesson"
		Me._chkImporteer_7.UseVisualStyleBackColor = False
		' 
		' _chkImporteer_6
		' 
		Me._chkImporteer_6.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_6, CType(6, Short))
		Me._chkImporteer_6.Location = New System.Drawing.Point(12, 100)
		Me._chkImporteer_6.Name = "_chkImporteer_6"
		Me._chkImporteer_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_6.Size = New System.Drawing.Size(189, 16)
		Me._chkImporteer_6.TabIndex = 21
		Me._chkImporteer_6.Text = "Coursechoice"
		Me._chkImporteer_6.UseVisualStyleBackColor = False
		' 
		' _chkImporteer_4
		' 
		Me._chkImporteer_4.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_4, CType(4, Short))
		Me._chkImporteer_4.Location = New System.Drawing.Point(12, 48)
		Me._chkImporteer_4.Name = "_chkImporteer_4"
		Me._chkImporteer_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_4.Size = New System.Drawing.Size(189, 16)
		Me._chkImporteer_4.TabIndex = 15
		Me._chkImporteer_4.Text = "Timetable"
		Me._chkImporteer_4.UseVisualStyleBackColor = False
		' 
		' _txtCSV_4
		' 
		Me._txtCSV_4.AcceptsReturn = True
		Me._txtCSV_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_4, CType(4, Short))
		Me._txtCSV_4.Location = New System.Drawing.Point(202, 48)
		Me._txtCSV_4.MaxLength = 0
		Me._txtCSV_4.Name = "_txtCSV_4"
		Me._txtCSV_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_4.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_4.TabIndex = 16
		' 
		' _cmdSelectFile_4
		' 
		Me._cmdSelectFile_4.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_4.Image = CType(resources.GetObject("_cmdSelectFile_4.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_4, CType(4, Short))
		Me._cmdSelectFile_4.Location = New System.Drawing.Point(610, 48)
		Me._cmdSelectFile_4.Name = "_cmdSelectFile_4"
		Me._cmdSelectFile_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_4.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_4.TabIndex = 17
		Me._cmdSelectFile_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_4.UseVisualStyleBackColor = False
		' 
		' _txtCSV_6
		' 
		Me._txtCSV_6.AcceptsReturn = True
		Me._txtCSV_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_6, CType(6, Short))
		Me._txtCSV_6.Location = New System.Drawing.Point(202, 100)
		Me._txtCSV_6.MaxLength = 0
		Me._txtCSV_6.Name = "_txtCSV_6"
		Me._txtCSV_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_6.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_6.TabIndex = 22
		' 
		' _cmdSelectFile_6
		' 
		Me._cmdSelectFile_6.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_6.Image = CType(resources.GetObject("_cmdSelectFile_6.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_6, CType(6, Short))
		Me._cmdSelectFile_6.Location = New System.Drawing.Point(610, 100)
		Me._cmdSelectFile_6.Name = "_cmdSelectFile_6"
		Me._cmdSelectFile_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_6.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_6.TabIndex = 23
		Me._cmdSelectFile_6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_6.UseVisualStyleBackColor = False
		' 
		' fraOutput
		' 
		Me.fraOutput.BackColor = System.Drawing.SystemColors.Control
		Me.fraOutput.Controls.Add(Me.lblSelectie)
		Me.fraOutput.Controls.Add(Me.DateTimePicker2)
		Me.fraOutput.Controls.Add(Me.DateTimePicker1)
		Me.fraOutput.Controls.Add(Me._chkImporteer_10)
		Me.fraOutput.Controls.Add(Me._chkImporteer_9)
		Me.fraOutput.Controls.Add(Me._chkImporteer_8)
		Me.fraOutput.Controls.Add(Me.cmdInstellingen)
		Me.fraOutput.Controls.Add(Me._txtCSV_8)
		Me.fraOutput.Controls.Add(Me._cmdSelectFile_8)
		Me.fraOutput.Controls.Add(Me._txtCSV_9)
		Me.fraOutput.Controls.Add(Me._cmdSelectFile_9)
		Me.fraOutput.Controls.Add(Me._txtCSV_10)
		Me.fraOutput.Controls.Add(Me._cmdSelectFile_10)
		Me.fraOutput.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraOutput.Location = New System.Drawing.Point(8, 294)
		Me.fraOutput.Name = "fraOutput"
		Me.fraOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraOutput.Size = New System.Drawing.Size(661, 151)
		Me.fraOutput.TabIndex = 47
		Me.fraOutput.TabStop = False
		Me.fraOutput.Text = "Aan te maken importbestanden voor @VO"
		' 
		' lblSelectie
		' 
		Me.lblSelectie.AutoSize = True
		Me.lblSelectie.Location = New System.Drawing.Point(26, 98)
		Me.lblSelectie.Name = "lblSelectie"
		Me.lblSelectie.Size = New System.Drawing.Size(117, 13)
		Me.lblSelectie.TabIndex = 51
		Me.lblSelectie.Text = "Datum van / tot en met"
		' 
		' DateTimePicker2
		' 
		Me.DateTimePicker2.Location = New System.Drawing.Point(408, 98)
		Me.DateTimePicker2.Name = "DateTimePicker2"
		Me.DateTimePicker2.Size = New System.Drawing.Size(200, 20)
		Me.DateTimePicker2.TabIndex = 37
		' 
		' DateTimePicker1
		' 
		Me.DateTimePicker1.CustomFormat = ""
		Me.DateTimePicker1.Location = New System.Drawing.Point(202, 98)
		Me.DateTimePicker1.Name = "DateTimePicker1"
		Me.DateTimePicker1.Size = New System.Drawing.Size(184, 20)
		Me.DateTimePicker1.TabIndex = 36
		Me.DateTimePicker1.Value = New System.DateTime(2011, 1, 27, 13, 26, 55, 0)
		' 
		' _chkImporteer_10
		' 
		Me._chkImporteer_10.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_10, CType(10, Short))
		Me._chkImporteer_10.Location = New System.Drawing.Point(12, 71)
		Me._chkImporteer_10.Name = "_chkImporteer_10"
		Me._chkImporteer_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_10.Size = New System.Drawing.Size(183, 17)
		Me._chkImporteer_10.TabIndex = 33
		Me._chkImporteer_10.Text = "@VO Dagrooster"
		Me._chkImporteer_10.UseVisualStyleBackColor = False
		' 
		' _chkImporteer_9
		' 
		Me._chkImporteer_9.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_9, CType(9, Short))
		Me._chkImporteer_9.Location = New System.Drawing.Point(12, 45)
		Me._chkImporteer_9.Name = "_chkImporteer_9"
		Me._chkImporteer_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_9.Size = New System.Drawing.Size(190, 19)
		Me._chkImporteer_9.TabIndex = 30
		Me._chkImporteer_9.Text = "@VO Basisrooster"
		Me._chkImporteer_9.UseVisualStyleBackColor = False
		' 
		' _chkImporteer_8
		' 
		Me._chkImporteer_8.BackColor = System.Drawing.SystemColors.Control
		Me._chkImporteer_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkImporteer_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkImporteer.SetIndex(Me._chkImporteer_8, CType(8, Short))
		Me._chkImporteer_8.Location = New System.Drawing.Point(12, 19)
		Me._chkImporteer_8.Name = "_chkImporteer_8"
		Me._chkImporteer_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkImporteer_8.Size = New System.Drawing.Size(190, 20)
		Me._chkImporteer_8.TabIndex = 27
		Me._chkImporteer_8.Text = "@VO Lesgroepen"
		Me._chkImporteer_8.UseVisualStyleBackColor = False
		' 
		' cmdInstellingen
		' 
		Me.cmdInstellingen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdInstellingen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdInstellingen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdInstellingen.Location = New System.Drawing.Point(29, 122)
		Me.cmdInstellingen.Name = "cmdInstellingen"
		Me.cmdInstellingen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdInstellingen.Size = New System.Drawing.Size(107, 23)
		Me.cmdInstellingen.TabIndex = 38
		Me.cmdInstellingen.Text = "&Instellingen"
		Me.cmdInstellingen.UseVisualStyleBackColor = False
		' 
		' _txtCSV_8
		' 
		Me._txtCSV_8.AcceptsReturn = True
		Me._txtCSV_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_8, CType(8, Short))
		Me._txtCSV_8.Location = New System.Drawing.Point(202, 19)
		Me._txtCSV_8.MaxLength = 0
		Me._txtCSV_8.Name = "_txtCSV_8"
		Me._txtCSV_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_8.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_8.TabIndex = 28
		' 
		' _cmdSelectFile_8
		' 
		Me._cmdSelectFile_8.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_8.Image = CType(resources.GetObject("_cmdSelectFile_8.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_8, CType(8, Short))
		Me._cmdSelectFile_8.Location = New System.Drawing.Point(610, 19)
		Me._cmdSelectFile_8.Name = "_cmdSelectFile_8"
		Me._cmdSelectFile_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_8.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_8.TabIndex = 29
		Me._cmdSelectFile_8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_8.UseVisualStyleBackColor = False
		' 
		' _txtCSV_9
		' 
		Me._txtCSV_9.AcceptsReturn = True
		Me._txtCSV_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_9, CType(9, Short))
		Me._txtCSV_9.Location = New System.Drawing.Point(202, 45)
		Me._txtCSV_9.MaxLength = 0
		Me._txtCSV_9.Name = "_txtCSV_9"
		Me._txtCSV_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_9.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_9.TabIndex = 31
		' 
		' _cmdSelectFile_9
		' 
		Me._cmdSelectFile_9.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_9.Image = CType(resources.GetObject("_cmdSelectFile_9.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_9, CType(9, Short))
		Me._cmdSelectFile_9.Location = New System.Drawing.Point(610, 45)
		Me._cmdSelectFile_9.Name = "_cmdSelectFile_9"
		Me._cmdSelectFile_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_9.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_9.TabIndex = 32
		Me._cmdSelectFile_9.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_9.UseVisualStyleBackColor = False
		' 
		' _txtCSV_10
		' 
		Me._txtCSV_10.AcceptsReturn = True
		Me._txtCSV_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtCSV_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCSV_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCSV.SetIndex(Me._txtCSV_10, CType(10, Short))
		Me._txtCSV_10.Location = New System.Drawing.Point(202, 71)
		Me._txtCSV_10.MaxLength = 0
		Me._txtCSV_10.Name = "_txtCSV_10"
		Me._txtCSV_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCSV_10.Size = New System.Drawing.Size(405, 20)
		Me._txtCSV_10.TabIndex = 34
		' 
		' _cmdSelectFile_10
		' 
		Me._cmdSelectFile_10.BackColor = System.Drawing.SystemColors.Control
		Me._cmdSelectFile_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSelectFile_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me._cmdSelectFile_10.Image = CType(resources.GetObject("_cmdSelectFile_10.Image"), System.Drawing.Image)
		Me.cmdSelectFile.SetIndex(Me._cmdSelectFile_10, CType(10, Short))
		Me._cmdSelectFile_10.Location = New System.Drawing.Point(610, 71)
		Me._cmdSelectFile_10.Name = "_cmdSelectFile_10"
		Me._cmdSelectFile_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSelectFile_10.Size = New System.Drawing.Size(23, 21)
		Me._cmdSelectFile_10.TabIndex = 35
		Me._cmdSelectFile_10.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me._cmdSelectFile_10.UseVisualStyleBackColor = False
		' 
		' tmrWachten
		' 
		Me.tmrWachten.Interval = 60000
		' 
		' tmr
		' 
		Me.tmr.Interval = 5000
		' 
		' CDialogSave
		' 
		Me.CDialogSave.DefaultExt = "csv"
		Me.CDialogSave.Filter = "Comma seperated files|*.csv"
		' 
		' fraWerkmap
		' 
		Me.fraWerkmap.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.fraWerkmap.AutoSize = True
		Me.fraWerkmap.Controls.Add(Me.Label1)
		Me.fraWerkmap.Controls.Add(Me.cmdSelectWerkmap)
		Me.fraWerkmap.Controls.Add(Me.txtWerkmap)
		Me.fraWerkmap.Location = New System.Drawing.Point(4, 600)
		Me.fraWerkmap.Name = "fraWerkmap"
		Me.fraWerkmap.Size = New System.Drawing.Size(679, 57)
		Me.fraWerkmap.TabIndex = 55
		Me.fraWerkmap.TabStop = False
		' 
		' Label1
		' 
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(37, 20)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(149, 21)
		Me.Label1.TabIndex = 68
		Me.Label1.Text = "Werkmap (met schrijfrechten)"
		' 
		' cmdSelectWerkmap
		' 
		Me.cmdSelectWerkmap.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSelectWerkmap.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSelectWerkmap.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSelectWerkmap.Image = CType(resources.GetObject("cmdSelectWerkmap.Image"), System.Drawing.Image)
		Me.cmdSelectWerkmap.Location = New System.Drawing.Point(610, 17)
		Me.cmdSelectWerkmap.Name = "cmdSelectWerkmap"
		Me.cmdSelectWerkmap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSelectWerkmap.Size = New System.Drawing.Size(23, 21)
		Me.cmdSelectWerkmap.TabIndex = 36
		Me.cmdSelectWerkmap.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdSelectWerkmap.UseVisualStyleBackColor = False
		' 
		' txtWerkmap
		' 
		Me.txtWerkmap.AcceptsReturn = True
		Me.txtWerkmap.BackColor = System.Drawing.SystemColors.Window
		Me.txtWerkmap.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWerkmap.Enabled = False
		Me.txtWerkmap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWerkmap.Location = New System.Drawing.Point(210, 17)
		Me.txtWerkmap.MaxLength = 50
		Me.txtWerkmap.Name = "txtWerkmap"
		Me.txtWerkmap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWerkmap.Size = New System.Drawing.Size(394, 20)
		Me.txtWerkmap.TabIndex = 15
		' 
		' frmKoppeling
		' 
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0F, 13.0F)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(693, 669)
		Me.Controls.Add(Me.fraWerkmap)
		Me.Controls.Add(Me.fraFouten)
		Me.Controls.Add(Me.fraMain)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(74, 113)
		Me.MaximizeBox = False
		Me.Name = "frmKoppeling"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Koppeling UNTIS naar @VO"
		Me.fraFouten.ResumeLayout(False)
		Me.fraFouten.PerformLayout()
		Me.fraMain.ResumeLayout(False)
		Me.fraNoiseVars.ResumeLayout(False)
		Me.fraNoiseVars.PerformLayout()
		Me.pctMinuten.ResumeLayout(False)
		Me.fraUitvoeren.ResumeLayout(False)
		Me.fraATVOimport.ResumeLayout(False)
		Me.fraATVOimport.PerformLayout()
		Me.fraUNTISImport.ResumeLayout(False)
		Me.fraUNTISImport.PerformLayout()
		Me.fraOutput.ResumeLayout(False)
		Me.fraOutput.PerformLayout()
		CType(Me.chkImporteer, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdSelectFile, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblNoiseVars, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCSV, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraWerkmap.ResumeLayout(False)
		Me.fraWerkmap.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
