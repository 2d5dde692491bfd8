Partial Friend Class frmKoppeling
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents _chkImporteer_7 As System.Windows.Forms.CheckBox
    Public WithEvents _chkImporteer_6 As System.Windows.Forms.CheckBox
    Public WithEvents _chkImporteer_4 As System.Windows.Forms.CheckBox
    Public WithEvents _txtCSV_4 As System.Windows.Forms.TextBox
    Public WithEvents _cmdSelectFile_4 As System.Windows.Forms.Button
    Public WithEvents _txtCSV_6 As System.Windows.Forms.TextBox
    Public WithEvents _cmdSelectFile_6 As System.Windows.Forms.Button
    Public WithEvents fraUNTISImport As System.Windows.Forms.GroupBox
    Public WithEvents _chkImporteer_10 As System.Windows.Forms.CheckBox
    Public WithEvents _chkImporteer_9 As System.Windows.Forms.CheckBox
    Public WithEvents _chkImporteer_8 As System.Windows.Forms.CheckBox
    Public WithEvents cmdInstellingen As System.Windows.Forms.Button
    Public WithEvents _txtCSV_8 As System.Windows.Forms.TextBox
    Public WithEvents _cmdSelectFile_8 As System.Windows.Forms.Button
    Public WithEvents _txtCSV_9 As System.Windows.Forms.TextBox
    Public WithEvents _cmdSelectFile_9 As System.Windows.Forms.Button
    Public WithEvents _txtCSV_10 As System.Windows.Forms.TextBox
    Public WithEvents _cmdSelectFile_10 As System.Windows.Forms.Button
    Public WithEvents fraOutput As System.Windows.Forms.GroupBox
    Public WithEvents fraMain As System.Windows.Forms.GroupBox
    Public WithEvents chkImporteer As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents cmdSelectFile As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents lblNoiseVars As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents txtCSV As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
#End Region 
End Class
