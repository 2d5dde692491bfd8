Imports System.Reflection

''' <summary>
''' Starts the program once, as a user does: a stored choice of administration, the department chosen in
''' frmOpleidingen, the main form shown. Dialogs the program opens are answered by Answer.
''' </summary>
Friend Module TestProgram
    Public ReadOnly DataFolder As String = Path.Combine(Path.GetTempPath(), "untis-tests-" & Process.GetCurrentProcess().Id)
    Private started As Boolean

    ''' <summary>What to do with a dialog when it opens (from a timer, as a user would).</summary>
    Public Answer As Action(Of Form) = Sub(f) If TypeOf f Is frmOpleidingen Then DirectCast(f, frmOpleidingen).cmdOk.PerformClick()

    Private WithEvents answerer As New Timer With {.Interval = 50}

    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal Then Answer(f)
        Next
    End Sub

    Public Function MainForm() As frmKoppeling
        If Not started Then
            started = True
            Directory.CreateDirectory(DataFolder)
            gsDataFolder = DataFolder
            secIniSetStr("ALGEMEEN", "Opstarten", "0", False)
            answerer.Start()
            Global.UNTISkoppelingen.My.MyProject.Forms.frmKoppeling.Show()
        End If
        Return Global.UNTISkoppelingen.My.MyProject.Forms.frmKoppeling
    End Function

    ''' <summary>Calls a private member of the main form.</summary>
    Public Function Run(ByVal name As String, ParamArray args As Object()) As Object
        Return GetType(frmKoppeling).InvokeMember(name, BindingFlags.InvokeMethod Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance, Nothing, MainForm(), args)
    End Function
End Module
