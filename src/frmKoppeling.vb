' Declares the designer-side members of a Windows Forms dialog: its child controls, timers and
' file dialogs, plus private state fields for a database connection, logging and progress. The
' constructor builds the controls through InitializeComponent, and Dispose releases the components
' container before the base form cleans up. Option Strict Off allows the Object-typed fields below
' to be used late-bound.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmKoppeling
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent must run before any control field is touched, since until then every
	''' control field below is Nothing.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only for an explicit Dispose call; on the finalizer path other managed
		' objects may already be finalized, so they are left alone.
		If Disposing Then
			' The container is created only when the designer adds container-owned components, so
			' it may be Nothing.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs whether or not Disposing is set, so the form's own window resources
		' are always released.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Declared without WithEvents, so no event handlers can be bound to the tooltip.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtLog As System.Windows.Forms.TextBox
	Public WithEvents cmdSluitenLog As System.Windows.Forms.Button
	Public WithEvents fraFouten As System.Windows.Forms.GroupBox
	Public WithEvents chkAutomatischUitvoeren As System.Windows.Forms.CheckBox
	Public WithEvents tmrWachten As System.Windows.Forms.Timer
	Public WithEvents tmr As System.Windows.Forms.Timer
	Public WithEvents lblUitgevoerd As System.Windows.Forms.Label
	Public WithEvents lblUitgevoerd1 As System.Windows.Forms.Label
	Public WithEvents pctMinuten As System.Windows.Forms.Panel
	Public WithEvents cmdInifile As System.Windows.Forms.Button
	Public WithEvents cmdVervangInstellingen As System.Windows.Forms.Button
	Public WithEvents cmdLog As System.Windows.Forms.Button
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents cmdSluiten As System.Windows.Forms.Button
	Public WithEvents tmrAnimation As System.Windows.Forms.Timer
	Public CDialogOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lblVersie As System.Windows.Forms.Label
	Public WithEvents lblComment As System.Windows.Forms.Label
	Public WithEvents lblAnimation As System.Windows.Forms.Label
	Public WithEvents fraUitvoeren As System.Windows.Forms.GroupBox
	''' <summary>
	''' The numeric suffix is part of each name, so every control here is a separate field rather
	''' than an element of a control array.
	''' </summary>
	Public WithEvents _chkImporteer_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkImporteer_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkImporteer_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkImporteer_0 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdSelectFile_3 As System.Windows.Forms.Button
	Public WithEvents _txtCSV_3 As System.Windows.Forms.TextBox
	Public WithEvents _cmdSelectFile_2 As System.Windows.Forms.Button
	Public WithEvents _txtCSV_2 As System.Windows.Forms.TextBox
	Public WithEvents _cmdSelectFile_1 As System.Windows.Forms.Button
	Public WithEvents _txtCSV_1 As System.Windows.Forms.TextBox
	Public WithEvents _cmdSelectFile_0 As System.Windows.Forms.Button
	Public WithEvents _txtCSV_0 As System.Windows.Forms.TextBox
	Public WithEvents fraATVOimport As System.Windows.Forms.GroupBox
	Public WithEvents chkUnderScore As System.Windows.Forms.CheckBox
	Public WithEvents _cmdSelectFile_5 As System.Windows.Forms.Button
	Public WithEvents _txtCSV_5 As System.Windows.Forms.TextBox
	Public WithEvents _chkImporteer_5 As System.Windows.Forms.CheckBox
	Public WithEvents _cmdSelectFile_7 As System.Windows.Forms.Button
	Public WithEvents _txtCSV_7 As System.Windows.Forms.TextBox
	Friend WithEvents pgb As System.Windows.Forms.ProgressBar
	Friend WithEvents pgbAnimation As System.Windows.Forms.ProgressBar
	Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
	Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
	Friend WithEvents lblSelectie As System.Windows.Forms.Label
	Friend WithEvents CDialogSave As System.Windows.Forms.SaveFileDialog
	Friend WithEvents fraWerkmap As System.Windows.Forms.GroupBox
	Friend WithEvents CDialogFolder As System.Windows.Forms.FolderBrowserDialog
#End Region 

	''' <summary>
	''' Public, so code outside this form can read or set it directly.
	''' </summary>
	Public gbChangedKeuze As Boolean
	Private bInreposition As Boolean
	Private bChanged As Boolean 'Key Down en Changed naar elkaar: Delete(Key)&Chr(KeyAscii)
	'Voor ImportCSV
	Private conImport As ADODB.Connection
	''' <summary>
	''' Integer holds counts up to 2,147,483,647.
	''' </summary>
	Private lAffected As Integer
	Private bKlaar As Boolean
	Private bStop As Boolean
	''' <summary>
	''' Short limits both minute fields to -32768 through 32767; for example 40000 would overflow.
	''' </summary>
	Private giMinuten As Short
	Private giStart As Short
	'Used by ADO-LIKE commando
	Private fsObject As Object
	Private aObject As Object
	'Used for logging en Doorlooptijd
	Private sLogPath As String
	'Voor encoding UTF-8 op CVS bestanden
	Private gbHasTilde As Boolean
	Private gsTemp As String
End Class
