' Stand-in for Microsoft.VisualBasic.Compatibility.VB6 (the VB6 compatibility library, not to be had on Mono):
' the control arrays of the designers and the support functions the forms call.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>A VB6 control array: controls by index, and their events with the control as sender.</summary>
    Public Class BaseControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly controls As New SortedDictionary(Of Short, T)

        Public Event Click As EventHandler
        Public Event TextChanged As EventHandler
        Public Event Validating As CancelEventHandler

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal ctl As T, ByVal index As Short)
            controls(index) = ctl
            AddHandler ctl.Click, Sub(s, e) RaiseEvent Click(s, e)
            AddHandler ctl.TextChanged, Sub(s, e) RaiseEvent TextChanged(s, e)
            AddHandler ctl.Validating, Sub(s, e) RaiseEvent Validating(s, e)
        End Sub

        Public Function GetIndex(ByVal ctl As Object) As Short
            For Each pair In controls
                If pair.Value Is ctl Then Return pair.Key
            Next
            Return -1
        End Function

        Default Public ReadOnly Property Item(ByVal index As Short) As T
            Get
                Return controls(index)
            End Get
        End Property

        Public ReadOnly Property Count() As Short
            Get
                Return CShort(controls.Count)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class CheckBoxArray
        Inherits BaseControlArray(Of CheckBox)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ButtonArray
        Inherits BaseControlArray(Of Button)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class LabelArray
        Inherits BaseControlArray(Of Label)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class TextBoxArray
        Inherits BaseControlArray(Of TextBox)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class RadioButtonArray
        Inherits BaseControlArray(Of RadioButton)
        Public Sub New(ByVal container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>A string that always holds exactly its length: longer values are cut, shorter ones padded.</summary>
    Public Class FixedLengthString
        Private ReadOnly length As Integer
        Private text As String

        Public Sub New(ByVal length As Integer)
            Me.length = length
            Value = ""
        End Sub

        Public Property Value() As String
            Get
                Return text
            End Get
            Set(ByVal v As String)
                text = Left(v & Space(length), length)
            End Set
        End Property
    End Class

    Public Module Support
        ''' <summary>
        ''' Fixed at 15 twips per pixel, the value for 96 dpi, where the library's conversions use
        ''' the screen's actual resolution.
        ''' </summary>
        Private Const TwipsPerPixel As Double = 15

        Public Function TwipsToPixelsX(ByVal x As Double) As Double
            Return x / TwipsPerPixel
        End Function

        Public Function TwipsToPixelsY(ByVal y As Double) As Double
            Return y / TwipsPerPixel
        End Function

        Public Function PixelsToTwipsX(ByVal x As Double) As Double
            Return x * TwipsPerPixel
        End Function

        Public Function PixelsToTwipsY(ByVal y As Double) As Double
            Return y * TwipsPerPixel
        End Function

        Public Function GetItemString(ByVal list As Object, ByVal index As Integer) As String
            Return CStr(list.Items(index))
        End Function

        Public Sub SetItemString(ByVal list As Object, ByVal index As Integer, ByVal value As String)
            list.Items(index) = value
        End Sub

        ''' <summary>
        ''' Format with VB6's rules: m and mm are the month unless they follow an hour, y d m h s in
        ''' either case; the rest is handed on to Visual Basic's Format.
        ''' </summary>
        Public Function Format(ByVal expression As Object, Optional ByVal style As String = "") As String
            If Not TypeOf expression Is Date Then Return Strings.Format(expression, style)
            Dim result As New System.Text.StringBuilder
            Dim afterHour As Boolean
            Dim i As Integer = 0
            Do While i < style.Length
                Dim c As Char = Char.ToLowerInvariant(style(i))
                Dim n As Integer = 1
                Do While i + n < style.Length AndAlso Char.ToLowerInvariant(style(i + n)) = c
                    n += 1
                Loop
                Dim token As String = New String(c, n)
                Select Case c
                    Case "m"c
                        result.Append(If(afterHour, token, token.ToUpperInvariant()))
                    Case "h"c
                        result.Append(token.ToUpperInvariant())
                    Case "y"c, "d"c, "s"c
                        result.Append(token)
                    Case Else
                        result.Append(style, i, n)
                End Select
                If Char.IsLetter(c) Then afterHour = (c = "h"c)
                i += n
            Loop
            Return Strings.Format(expression, result.ToString())
        End Function
    End Module
End Namespace
