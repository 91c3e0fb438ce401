' Stand-in for MSScriptControl.ScriptControl, the Windows COM script control that cannot be had here.
' CreateObject finds it by its ProgId; the JavaScript engine Jint does the real work.
' Only the members that Form1 calls are here.
Namespace MSScriptControl
    <Runtime.InteropServices.ProgId("MSScriptControl.ScriptControl")>
    Public Class ScriptControl
        Private Engine As Jint.Engine
        Private ReadOnly Deadline As New Jint.Constraints.OperationDeadlineConstraint
        Private LanguageName As String
        ''' <summary>Milliseconds a call may take; -1 is no limit.</summary>
        Public Property Timeout As Integer = 10000
        ''' <summary>The last error; before any error, 0 and an empty description.</summary>
        Public Property [Error] As New ScriptError

        ''' <summary>JavaScript or JScript; setting it starts a fresh engine.</summary>
        Public Property Language As String
            Get
                Return LanguageName
            End Get
            Set(value As String)
                If LCase(value) <> "javascript" And LCase(value) <> "jscript" Then
                    Throw Fail(New ArgumentException("不支持的脚本语言：" & value))
                End If
                LanguageName = value
                Engine = New Jint.Engine(Sub(o) o.Constraints.Constraints.Add(Deadline))
            End Set
        End Property

        ''' <summary>Runs the code; the engine keeps what it defines.</summary>
        Public Sub AddCode(code As String)
            Guarded(Function() Engine.Execute(code))
        End Sub

        ''' <summary>Calls the global function with no arguments and returns its result.</summary>
        Public Function Run(name As String) As Object
            Return Guarded(Function() Engine.Invoke(name).ToObject())
        End Function

        Private Function Guarded(Of T)(work As Func(Of T)) As T
            Deadline.Begin(If(Timeout = -1, Threading.Timeout.InfiniteTimeSpan, TimeSpan.FromMilliseconds(Timeout)), Threading.CancellationToken.None)
            Try
                Return work()
            Catch ex As Exception
                Throw Fail(ex)
            Finally
                Deadline.End()
            End Try
        End Function

        ' Keeps the error in Error: Number is 1002 for a syntax error, else 5022, an error the script did not catch.
        ' Jint names the place of the error in its message or its script stack trace as <anonymous>:line:column.
        Private Function Fail(ex As Exception) As Exception
            Dim Script = TryCast(ex, Jint.Runtime.JavaScriptException)
            [Error] = New ScriptError With {.Number = 5022, .Description = ex.Message}
            If Script IsNot Nothing Then
                Dim Place = Text.RegularExpressions.Regex.Match(ex.Message & vbLf & Script.JavaScriptStackTrace, "<anonymous>:(\d+):(\d+)")
                If Place.Success Then
                    [Error].Line = CInt(Place.Groups(1).Value)
                    [Error].Column = CInt(Place.Groups(2).Value)
                End If
                If Script.Error.ToString().StartsWith("SyntaxError") Then
                    [Error].Number = 1002
                End If
            End If
            Return ex
        End Function
    End Class

    Public Class ScriptError
        Public Property Line As Integer
        Public Property Column As Integer
        Public Property Number As Integer
        Public Property Description As String = ""
    End Class
End Namespace
