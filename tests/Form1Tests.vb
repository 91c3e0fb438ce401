Imports System.Reflection

' Each test shows a new Form1, as the program does, and works it through its own controls.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The log after /Language reads exactly this text followed by the current language name, as
    ''' the Language tests compare.
    ''' </summary>
    Private Const Prompt As String = "> Please enter what your code language you want to set " & vbCrLf & "> The language in use is "
    ''' <summary>
    ''' Each test gets its own form through this field, and Dispose closes it once the test ends.
    ''' </summary>
    Private ReadOnly F As New Form1

    Public Sub New()
        F.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        F.Dispose()
    End Sub

    ''' <summary>
    ''' Reads a private control field by putting an underscore before the control's name, the
    ''' backing field VB keeps for WithEvents controls; a wrong name leaves GetField with Nothing
    ''' and fails on GetValue.
    ''' </summary>
    Private Function Part(Of T)(name As String) As T
        Return CType(GetType(Form1).GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F), T)
    End Function

    Private ReadOnly Property Input As TextBox
        Get
            Return Part(Of TextBox)("TextBox1")
        End Get
    End Property

    Private ReadOnly Property Log As TextBox
        Get
            Return Part(Of TextBox)("TextBox2")
        End Get
    End Property

    ' Does the action while a timer answers the modal forms that it opens: a message box is read and
    ' closed, the open dialog is given the path and opened. Returns the messages in order.
    Private Function Shown(action As Action, Optional path As String = Nothing) As String()
        Dim Messages As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread, so its Tick still runs while a modal
        ' message box or dialog pumps its own message loop inside action.
        Using Watch As New Timer With {.Interval = 50}
            AddHandler Watch.Tick,
                Sub()
                    ' ToList copies the open forms first, because closing a modal changes
                    ' Application.OpenForms during the loop.
                    For Each Modal In Application.OpenForms.Cast(Of Form)().Where(Function(o) o IsNot F AndAlso o.Visible).ToList()
                        ' A form with a private msgbox_text field is taken to be a message box;
                        ' any other modal is taken to be the open-file dialog.
                        Dim Message = Modal.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        If Message IsNot Nothing Then
                            Messages.Add(CStr(Message.GetValue(Modal)))
                            Modal.Close()
                        Else
                            ' The editable combo box is the file name box of the open dialog, so
                            ' the path goes there before Open is clicked.
                            Modal.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                            Modal.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                        End If
                    Next
                End Sub
            Watch.Start()
            action()
        End Using
        Return Messages.ToArray()
    End Function

    ' Types the code into the input and presses Enter.
    Private Function Typed(code As String) As String()
        Input.Text = code
        ' Invoking the virtual Form.OnKeyDown runs any override in Form1 and raises KeyDown, as a
        ' real Enter press would.
        Return Shown(Sub() GetType(Form).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {New KeyEventArgs(Keys.Enter)}))
    End Function

    Private Function Click(item As String, Optional path As String = Nothing) As String()
        Return Shown(Sub() Part(Of ToolStripMenuItem)(item).PerformClick(), path)
    End Function

    ''' <summary>
    ''' The file is written in GB2312 under a random temp name, so the Chinese text only comes back
    ''' intact if the form reads it in that encoding.
    ''' </summary>
    Private Shared Function GB2312File(content As String) As String
        Dim Path = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.File.WriteAllText(Path, content, System.Text.Encoding.GetEncoding("GB2312"))
        Return Path
    End Function

    <Fact>
    Public Sub Start_ShowsLanguageAndSample()
        Assert.Equal("DSAL Console", F.Text.Trim())
        Assert.Equal("> JavaScript", Log.Text)
        Assert.Equal("function DSAL(){return 'Hello world!'}", Input.Text)
    End Sub

    <Fact>
    Public Sub Run_ShowsResultOfDSAL_LaterDefinitionReplaces()
        Assert.Equal({"Hello world!"}, Typed(Input.Text))
        Input.Text = "function DSAL(){return 6*7}"
        ' The engine keeps earlier definitions, so the new DSAL replaces the old one and returns
        ' 42.
        Assert.Equal({"42"}, Click("运行RToolStripMenuItem"))
        Assert.Equal("> JavaScript" & vbCrLf & "> function DSAL(){return 'Hello world!'}" & vbCrLf & "> function DSAL(){return 6*7}", Log.Text)
    End Sub

    <Fact>
    Public Sub ScriptError_ShowsPlaceNumberAndDescription()
        ' A syntax error adds nothing to the log. Its place and number 1002 come from the error
        ' Jint reports, and the message repeats that place.
        Assert.Equal({"JavaScript 语法错误：行 1，列 25" & vbCrLf & vbCrLf & "错误号：1002，Unexpected end of input (<anonymous>:1:25)"}, Typed("function DSAL(){return 1"))
        Assert.Equal("> JavaScript", Log.Text)
    End Sub

    <Fact>
    Public Sub Language_SetsRunnableName_RefusesOthers()
        Assert.Empty(Typed("/Language"))
        Assert.Equal(Prompt & "JavaScript", Log.Text)
        ' Accepting JScript starts a fresh engine and replaces the prompt in the log with the new
        ' language name.
        Assert.Empty(Typed("JScript"))
        Assert.Equal("> JScript", Log.Text)
        Assert.Equal({"J"}, Typed("function DSAL(){return 'J'}"))
        Typed("/Language")
        Dim Refused = Typed("Python")
        ' The message still names JScript, because the Language setter throws before it stores the
        ' refused name.
        Assert.StartsWith("JScript 语法错误：", Refused.Single())
        Assert.Contains("Python", Refused.Single())
        Assert.Equal(Prompt & "JScript", Log.Text)
    End Sub

    <Fact>
    Public Sub ReadTextFile_PutsFileIntoInput()
        Click("读取文本文件ToolStripMenuItem", GB2312File("// 第一行" & vbCrLf & "function DSAL(){return '中文'}"))
        Assert.Equal("// 第一行" & vbCrLf & "function DSAL(){return '中文'}", Input.Text)
    End Sub

    <Fact>
    Public Sub ReadDSALFile_ShowsLinesInLog_ClearsInput()
        Click("读取DSAL文件ToolStripMenuItem", GB2312File("function DSAL(){return '一'}" & vbCrLf & "/Language"))
        Assert.Equal("> DSAL" & vbCrLf & "function DSAL(){return '一'}" & vbCrLf & "/Language" & vbCrLf & "> DSAL is ready! If you want to run the DSAL file,please enter [/DSAL Out]", Log.Text)
        Assert.Equal("", Input.Text)
    End Sub

    <Fact>
    Public Sub DSALOut_RunsEachLine_RefusesItself_GoesPastErrors()
        ' The file's lines switch the language mid-run, so the later syntax error names JScript.
        ' In the second line the hoisted n is undefined at first, which makes it 1.
        Click("读取DSAL文件ToolStripMenuItem", GB2312File(Join({"function DSAL(){return '一'}", "var n = (n || 0) + 1; function DSAL(){return '二' + n}", "/Language", "JScript", "/DSAL Out", "function DSAL(){return", "function DSAL(){return '三'}"}, vbLf)))
        Dim Messages = Typed("/DSAL Out")
        Assert.Equal({"一", "二1", "警告 | 在代码中启动DSAL是不被允许的行为"}, Messages.Take(3))
        ' Five messages come out: two results, the warning for the nested /DSAL Out, the syntax
        ' error and the last result. The /Language and JScript lines add none.
        Assert.Equal(5, Messages.Length)
        Assert.StartsWith("JScript 语法错误：行 1，", Messages(3))
        Assert.Equal("三", Messages(4))
        Assert.Equal("> JScript" & vbCrLf & "> function DSAL(){return '三'}", Log.Text)
    End Sub

    <Fact>
    Public Sub CodeAnalysis_ShowsLastError()
        ' An undefined name fails only at run time, so its number is 5022 rather than 1002.
        Dim Failed = Typed("function DSAL(){return x}")
        Assert.Equal(Failed, Click("代码分析ToolStripMenuItem"))
        Assert.Equal("JavaScript 语法错误：行 1，列 24" & vbCrLf & vbCrLf & "错误号：5022，x is not defined", Failed.Single())
    End Sub

    <Fact>
    Public Sub ResetConsole_ShowsLanguage_EndsLanguageMode()
        Typed("/Language")
        Click("重控制台ToolStripMenuItem")
        Assert.Equal("> JavaScript", Log.Text)
        ' After the reset, input runs as code again instead of being read as a language name.
        Assert.Equal({"1"}, Typed("function DSAL(){return 1}"))
    End Sub
End Class
