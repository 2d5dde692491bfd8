Imports System.Reflection

''' <summary>
''' Runs every [Fact] of this assembly in turn on one thread, as the program runs its forms: started with no
''' command line, so that the program takes its tests for a user's start.
''' </summary>
Module Runner
    <STAThread>
    Sub Main()
        Dim passed, failed As Integer
        ' A test of a start with a command line runs its class in a process of its own (UnattendedTests).
        Dim only As String = Environment.GetEnvironmentVariable("UNTIS_TEST_CLASS")
        For Each testClass As Type In GetType(Runner).Assembly.GetTypes().Where(Function(t) If(only, "") = If(t.Name.StartsWith("CommandLine"), t.Name, "")).OrderBy(Function(t) t.Name <> "StartTests").ThenBy(Function(t) t.Name)
            For Each test As MethodInfo In testClass.GetMethods().Where(Function(m) m.IsDefined(GetType(FactAttribute), False)).OrderBy(Function(m) m.MetadataToken)
                Try
                    test.Invoke(Activator.CreateInstance(testClass), Nothing)
                    passed += 1
                    Console.WriteLine("PASS " & testClass.Name & "." & test.Name)
                Catch ex As TargetInvocationException
                    failed += 1
                    Console.WriteLine("FAIL " & testClass.Name & "." & test.Name & ": " & ex.InnerException.ToString())
                End Try
            Next
        Next
        Console.WriteLine(passed & " passed, " & failed & " failed")
        Environment.Exit(If(failed = 0 AndAlso passed > 0, 0, 1))
    End Sub
End Module
