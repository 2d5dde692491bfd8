' Part of the ADODB stand-in: the Jet SQL functions the program's queries call, handed on to Visual Basic's
' run-time library. JetSql.vb renames Format(...) to JetFormat(...) and so on.
Imports System.Globalization
Imports Mono.Data.Sqlite

Namespace Global.ADODB
    ''' <summary>A Jet function of one or more values: Null in gives Null out.</summary>
    Friend MustInherit Class JetFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args As Object()) As Object
            If args.Length > 0 AndAlso IsDBNull(args(0)) Then Return DBNull.Value
            Return JetSql.ToStorage(Evaluate(args))
        End Function

        Protected MustOverride Function Evaluate(ByVal args As Object()) As Object

        ''' <summary>A stored value as Visual Basic sees it: stored dates become dates again.</summary>
        Protected Shared Function Value(ByVal v As Object) As Object
            Dim parsed As Date
            If TypeOf v Is String AndAlso CStr(v) Like "####-##-##*" AndAlso Date.TryParse(CStr(v), CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then Return parsed
            Return v
        End Function
    End Class

    ''' <summary>
    ''' Registered for exactly two arguments, so a one-argument Format(x), which Jet accepts, finds
    ''' no function here.
    ''' </summary>
    <SqliteFunction(Name:="JetFormat", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetFormatFunction
        Inherits JetFunction
        Protected Overrides Function Evaluate(ByVal args As Object()) As Object
            Return Microsoft.VisualBasic.Compatibility.VB6.Format(Value(args(0)), CStr(args(1)))
        End Function
    End Class

    <SqliteFunction(Name:="JetChoose", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class JetChooseFunction
        Inherits JetFunction
        Protected Overrides Function Evaluate(ByVal args As Object()) As Object
            Return Choose(CDbl(args(0)), args.Skip(1).ToArray())
        End Function
    End Class

    ''' <summary>
    ''' Registered for exactly two arguments, so Weekday(d) without the first day of the week, which
    ''' Jet accepts, finds no function here.
    ''' </summary>
    <SqliteFunction(Name:="JetWeekday", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetWeekdayFunction
        Inherits JetFunction
        Protected Overrides Function Evaluate(ByVal args As Object()) As Object
            Return Weekday(CDate(Value(args(0))), CType(args(1), FirstDayOfWeek))
        End Function
    End Class

    <SqliteFunction(Name:="JetYear", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetYearFunction
        Inherits JetFunction
        Protected Overrides Function Evaluate(ByVal args As Object()) As Object
            Return Year(CDate(Value(args(0))))
        End Function
    End Class

    <SqliteFunction(Name:="JetMonth", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetMonthFunction
        Inherits JetFunction
        Protected Overrides Function Evaluate(ByVal args As Object()) As Object
            Return Month(CDate(Value(args(0))))
        End Function
    End Class

    <SqliteFunction(Name:="JetDay", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetDayFunction
        Inherits JetFunction
        Protected Overrides Function Evaluate(ByVal args As Object()) As Object
            Return DateAndTime.Day(CDate(Value(args(0))))
        End Function
    End Class

    <SqliteFunction(Name:="JetCStr", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetCStrFunction
        Inherits JetFunction
        Protected Overrides Function Evaluate(ByVal args As Object()) As Object
            Return CStr(args(0))
        End Function
    End Class

    <SqliteFunction(Name:="JetDateSerial", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class JetDateSerialFunction
        Inherits JetFunction
        Protected Overrides Function Evaluate(ByVal args As Object()) As Object
            Return DateSerial(CInt(args(0)), CInt(args(1)), CInt(args(2)))
        End Function
    End Class

    <SqliteFunction(Name:="JetIsNull", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class JetIsNullFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args As Object()) As Object
            ' Jet's IsNull gives True, which is -1; this gives 1.
            Return If(IsDBNull(args(0)), 1, 0)
        End Function
    End Class
End Namespace
