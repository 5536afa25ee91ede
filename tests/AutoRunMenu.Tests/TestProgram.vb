<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program from its own start (Sub Main) and drives it as a user would.
''' </summary>
Friend Module TestProgram
    Public Const StubLog As String = "/tmp/autorunmenu-stubs.log"

    Public Function MainWindow() As Main
        Return AutoRunMenu.My.Forms.Main
    End Function
    Public Function DetailWindow() As AppDetail
        Return AutoRunMenu.My.Forms.AppDetail
    End Function
    ''' <summary>
    ''' The program's folder as this machine writes it, and a file in it.
    ''' </summary>
    Public Function BesideProgram(strFile As String) As String
        Return ProgPath.TrimEnd("\"c) & "/" & strFile
    End Function
    ''' <summary>
    ''' Removes what the program keeps beside itself, and the stand-ins' log, so nothing is saved.
    ''' </summary>
    Public Sub StartClean(ParamArray strSettings() As String)
        For Each strFile In {SettingsFileName, IconFileName, BackgroundImageFileName}
            File.Delete(BesideProgram(strFile))
        Next
        File.Delete(StubLog)
        If strSettings.Length > 0 Then File.WriteAllLines(SettingsFilePath, strSettings)
    End Sub
    ''' <summary>
    ''' Settings lines that save one entry per name, each a file beside the program (created, unless
    ''' its name starts with "missing"), of type Tools, with the command line "%file%".
    ''' </summary>
    Public Function SavedEntries(ParamArray strNames() As String) As String()
        Dim lines As New List(Of String) From {"[AppData]", "Count=" & strNames.Length}
        For i As Integer = 1 To strNames.Length
            If Not strNames(i - 1).StartsWith("missing") Then
                File.WriteAllText(BesideProgram(strNames(i - 1)), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & BesideProgram("launched.txt") & """" & vbLf)
                Process.Start("chmod", "+x " & BesideProgram(strNames(i - 1))).WaitForExit()
            End If
            lines.AddRange({"Name" & i & "=" & strNames(i - 1), "Type" & i & "=Tools", "Path" & i & "=" & BesideProgram(strNames(i - 1)), "CommandLine" & i & "=%file%"})
        Next
        Return lines.ToArray
    End Function
    ''' <summary>
    ''' Starts the program through Sub Main and runs each step in order whenever the window is idle
    ''' and no icons are loading. A step may open a dialog; the next step then runs inside it. The
    ''' window closes after the last step has returned. A failing step ends the run and is thrown.
    ''' </summary>
    Public Sub RunProgram(ParamArray steps() As Action)
        Dim intNext As Integer = 0
        Dim intActive As Integer = 0
        Dim failure As Exception = Nothing
        Dim dialogs As New List(Of Form)
        Dim watch As Stopwatch = Stopwatch.StartNew
        Dim theMain As Main = MainWindow()
        Dim onIdle As EventHandler =
            Sub()
                If theMain.IsDisposed Then Return
                If failure Is Nothing AndAlso watch.Elapsed.TotalSeconds > 60 Then failure = New TimeoutException("Step " & intNext & " did not end.")
                If failure IsNot Nothing Then
                    ' The run ends: each open dialog is cancelled, then the window closes.
                    If TopDialog() IsNot theMain Then
                        TopDialog.DialogResult = DialogResult.Cancel
                    ElseIf intActive = 0 Then
                        theMain.Close()
                    End If
                    Return
                End If
                dialogs.AddRange(Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).Except(dialogs).ToList)
                ' Mono ends a dialog's ShowDialog some time after the dialog has closed.
                If dialogs.Any(Function(f) f.Modal AndAlso Not Application.OpenForms.Cast(Of Form).Contains(f)) Then Return
                If theMain.bgwLoadIcons.IsBusy OrElse Not IdleInMessageLoop() Then Return
                If intNext < steps.Length Then
                    intNext += 1
                    intActive += 1
                    Try
                        steps(intNext - 1)()
                    Catch ex As Exception
                        failure = ex
                    End Try
                    intActive -= 1
                ElseIf intActive = 0 Then
                    theMain.Close()
                End If
            End Sub
        AddHandler Application.Idle, onIdle
        Try
            AutoRunMenu.Program.Main()
        Finally
            RemoveHandler Application.Idle, onIdle
        End Try
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub
    ''' <summary>
    ''' False when Mono raised Idle from within the program's own code, which has not finished.
    ''' </summary>
    Private Function IdleInMessageLoop() As Boolean
        For Each frame As StackFrame In New StackTrace().GetFrames
            If frame.GetMethod.Name = "RunLoop" Then Return True
            If frame.GetMethod.DeclaringType.Assembly Is GetType(Main).Assembly Then Return False
        Next
        Return False
    End Function
    ''' <summary>
    ''' The window on top: the dialog that is open, if any.
    ''' </summary>
    Public Function TopDialog() As Form
        Return Application.OpenForms(Application.OpenForms.Count - 1)
    End Function
    Public Function ControlsOf(Of T As Control)(parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(c)
            found.AddRange(ControlsOf(Of T)(c))
        Next
        Return found
    End Function
    ''' <summary>
    ''' Presses the button of the dialog on top that reads strButton.
    ''' </summary>
    Public Sub Press(strButton As String)
        ControlsOf(Of Button)(TopDialog).First(Function(b) b.Text.Replace("&", "") = strButton).PerformClick()
    End Sub
    ''' <summary>
    ''' Chooses a file in the file browser on top.
    ''' </summary>
    Public Sub ChooseFile(strPath As String)
        ControlsOf(Of ComboBox)(TopDialog).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strPath
        Press("Open")
    End Sub
    ''' <summary>
    ''' The text of the message box on top.
    ''' </summary>
    Public Function MessageText() As String
        Return TopDialog.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(TopDialog)
    End Function
    Public Function StubCalls() As String
        Return If(File.Exists(StubLog), File.ReadAllText(StubLog), "")
    End Function
    Public Function Saved(strSection As String, strKey As String) As String
        Return Settings.INIRead(strSection, strKey, "(none)", False, False)
    End Function
End Module
