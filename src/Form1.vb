' Hosts a small script console: a COM script engine created at load runs text typed in TextBox1,
' and TextBox2 acts as a console log that also holds state. RunCode dispatches on the input.
' "/Language" puts a prompt in the console, and while that exact prompt is shown, the next input
' becomes the engine's language. Anything else is added to the engine, and its DSAL procedure is
' run. Loading a DSAL file copies its lines into the console between a header and a ready line,
' and "/DSAL Out" then replays those lines through the same dispatch.
Imports System.IO
Imports System.Text

Public Class Form1
    ''' <summary>
    ''' Late-bound and untyped, so every member call on it is resolved at run time; it is only set
    ''' in Form1_Load.
    ''' </summary>
    Private ScriptControl
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lets Form1_KeyDown see Enter even while a text box has focus.
        Me.KeyPreview = True
        ScriptControl = CreateObject("MSScriptControl.ScriptControl")
        ScriptControl.Language = "JavaScript"
        ' -1 turns off the engine's execution time limit, so long-running script is not
        ' interrupted.
        ScriptControl.timeout = -1
    End Sub
    Private Sub RunCode()
        Try
            If TextBox1.Text <> "/DSAL Out" Then
                If TextBox1.Text <> "/Language" Then
                    ' The console text itself is the mode flag: only when it equals the prompt
                    ' exactly, with the current language, is the input taken as a language name,
                    ' and the console is then reset so the next input runs as code.
                    If TextBox2.Text = "> Please enter what your code language you want to set " & vbCrLf & "> The language in use is " & ScriptControl.Language Then
                        ScriptControl.Language = TextBox1.Text
                        TextBox2.Text = "> " & ScriptControl.Language
                    ElseIf TextBox2.Text <> "> Please enter what your code language you want to set " & vbCrLf & "> The language in use is " & ScriptControl.Language Then
                        ' Code accumulates in the engine across calls, and each run calls a
                        ' procedure named DSAL, so the added code must define it; its return value
                        ' is shown.
                        ScriptControl.Addcode(TextBox1.Text)
                        MsgBox(ScriptControl.Run("DSAL"))
                        TextBox2.Text &= vbCrLf & "> " & TextBox1.Text
                    End If
                ElseIf TextBox1.Text = "/Language" Then
                    TextBox2.Text = "> Please enter what your code language you want to set " & vbCrLf & "> The language in use is " & ScriptControl.Language
                End If
            ElseIf TextBox1.Text = "/DSAL Out" Then
                Dim sSplit() As String = Split(TextBox2.Text, vbCrLf)
                For I As Integer = 1 To UBound(sSplit) - 1
                    ' Each line goes through TextBox1 so the same checks apply; the split was
                    ' taken beforehand, so console changes during the loop don't alter which lines
                    ' run.
                    TextBox1.Text = sSplit(I)
                    Try
                        If TextBox1.Text <> "/DSAL Out" Then
                            If TextBox1.Text <> "/Language" Then
                                If TextBox2.Text = "> Please enter what your code language you want to set " & vbCrLf & "> The language in use is " & ScriptControl.Language Then
                                    ScriptControl.Language = TextBox1.Text
                                    TextBox2.Text = "> " & ScriptControl.Language
                                ElseIf TextBox2.Text <> "> Please enter what your code language you want to set " & vbCrLf & "> The language in use is " & ScriptControl.Language Then
                                    ScriptControl.Addcode(TextBox1.Text)
                                    MsgBox(ScriptControl.Run("DSAL"))
                                    TextBox2.Text &= vbCrLf & "> " & TextBox1.Text
                                End If
                            ElseIf TextBox1.Text = "/Language" Then
                                TextBox2.Text = "> Please enter what your code language you want to set " & vbCrLf & "> The language in use is " & ScriptControl.Language
                            End If
                        ElseIf TextBox1.Text = "/DSAL Out" Then
                            ' Nested replay is refused with a warning instead of recursing.
                            MsgBox("警告 | 在代码中启动DSAL是不被允许的行为")
                        End If
                    Catch
                        ' A failing line is reported from the engine's last error, and the loop
                        ' continues with the next line.
                        MsgBox(ScriptControl.Language & " 语法错误：行 " & ScriptControl.Error.Line & "，列 " & ScriptControl.Error.Column & vbCrLf & vbCrLf & "错误号：" & ScriptControl.Error.Number & "，" & ScriptControl.Error.Description)
                    End Try
                Next
            End If
        Catch
            MsgBox(ScriptControl.Language & " 语法错误：行 " & ScriptControl.Error.Line & "，列 " & ScriptControl.Error.Column & vbCrLf & vbCrLf & "错误号：" & ScriptControl.Error.Number & "，" & ScriptControl.Error.Description)
        End Try
    End Sub
    Private Sub 读取文本文件ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 读取文本文件ToolStripMenuItem.Click
        If OpenFileDialogTEXT.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                ' The file text replaces the input box, read as GB2312.
                Using objReader1 As New StreamReader(OpenFileDialogTEXT.FileName, Encoding.GetEncoding("GB2312"))
                    TextBox1.Text = objReader1.ReadToEnd
                End Using
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub 读取DSAL文件ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 读取DSAL文件ToolStripMenuItem.Click
        If OpenFileDialogTEXT.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Using objReader1 As New StreamReader(OpenFileDialogTEXT.FileName, Encoding.GetEncoding("GB2312"))
                    TextBox1.Text = objReader1.ReadToEnd
                End Using
                Dim sSplit() As String, I As Integer
                TextBox2.Text = "> DSAL"
                ' CRLF is folded to LF first so files with either line ending split into the same
                ' lines.
                sSplit = Split(Replace(TextBox1.Text, vbCrLf, vbLf), vbLf)
                For I = 0 To UBound(sSplit)
                    TextBox2.Text = TextBox2.Text & vbCrLf & sSplit(I)
                Next
                ' The /DSAL Out branch of RunCode skips exactly the first and last console lines,
                ' so this header and ready line must bracket the file lines.
                TextBox2.Text = TextBox2.Text & vbCrLf & "> DSAL is ready! If you want to run the DSAL file,please enter [/DSAL Out]"
                TextBox1.Text = ""
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub 运行RToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 运行RToolStripMenuItem.Click
        运行RToolStripMenuItem.BackColor = Color.DodgerBlue
        运行RToolStripMenuItem.ForeColor = Color.White
        ' The item stays highlighted for the run and is restored afterwards.
        RunCode()
        运行RToolStripMenuItem.BackColor = Color.White
        运行RToolStripMenuItem.ForeColor = Color.Black
    End Sub

    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            RunCode()
        End If
    End Sub

    Private Sub 代码分析ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 代码分析ToolStripMenuItem.Click
        ' Shows the engine's most recent error details on demand.
        MsgBox(ScriptControl.Language & " 语法错误：行 " & ScriptControl.Error.Line & "，列 " & ScriptControl.Error.Column & vbCrLf & vbCrLf & "错误号：" & ScriptControl.Error.Number & "，" & ScriptControl.Error.Description)
    End Sub

    Private Sub 重控制台ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 重控制台ToolStripMenuItem.Click
        ' Resets the console to one line naming the language, which also leaves language-prompt
        ' mode.
        TextBox2.Text = "> " & ScriptControl.Language
    End Sub
End Class
