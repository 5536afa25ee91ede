' Edits one entry of the app list in Main.lstApps. The location comes from a browse dialog or the
' text box, and typing a path can fill in a blank name and type and show a one-time UNC warning.
' bolFormIsLoaded stays false until the end of Load, so text set before then runs none of the
' TextChanged helpers. An intListIndex of -1 makes a new ListViewItem; any other value overwrites
' that item. Saving then re-sorts the list, saves it through Main.MenuAppData and refreshes icons.
Imports System
Imports System.IO
Imports System.Windows.Forms

Public Class AppDetail
    ''' <summary>
    ''' With -1, Load opens the browse dialog at once and SaveData adds a new item; any other value
    ''' must be a valid index into Main.lstApps.Items.
    ''' </summary>
    Public intListIndex As Integer = -1
    ''' <summary>
    ''' Copied into cboType's items on every Load, replacing whatever the combo held.
    ''' </summary>
    Public lstAppDataTypes As New List(Of String)
    Private bolFormIsLoaded As Boolean = False
    ''' <summary>
    ''' Reset in Load, so the warning shows at most once per showing of the form.
    ''' </summary>
    Private bolUNCWarningShown As Boolean = False

    Private Sub UNCDriveWarn()
        If bolFormIsLoaded Then
            If bolUNCWarningShown = False Then
                If txtLocation.Text <> "" Then
                    ' A path must be longer than three characters, so "\\a" is skipped but
                    ' "\\server\x" warns.
                    If txtLocation.Text.Length > 3 Then
                        Dim strFirstTwoChars As String = txtLocation.Text.Substring(0, 2)
                        If strFirstTwoChars = "\\" Then
                            bolUNCWarningShown = True
                            MsgBox("Warning: UNC paths are not fully supported." & vbCrLf & vbCrLf & "While you should generally be ok, it's recommended to map a drive to ensure full functionality. Icon retreival is one such instance that will fail on UNC paths.", MsgBoxStyle.Information)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Public Sub BrowseForFile()
        ' Path calls throw on illegal path characters. With this line, a bad path just opens the
        ' dialog without it.
        On Error Resume Next
        ' The starting folder comes from the FixFilePath result, while the suggested file name
        ' comes from the raw text.
        Dim strFixedFilePath As String = FixFilePath(txtLocation.Text)
        With dlgBrowse
            If strFixedFilePath <> "" Then
                .InitialDirectory = System.IO.Path.GetDirectoryName(strFixedFilePath)
            End If
            If txtLocation.Text <> "" Then
                .FileName = System.IO.Path.GetFileName(txtLocation.Text)
            End If
            Dim result As DialogResult = .ShowDialog
            ' Yes counts the same as OK; any other result leaves the location unchanged.
            If result = Windows.Forms.DialogResult.OK Or result = Windows.Forms.DialogResult.Yes Then
                txtLocation.Text = .FileName
            End If
        End With
    End Sub
    Private Sub CheckDrive()
        If txtLocation.Text <> "" Then
            Dim strFixedFilePath As String = FixFilePath(txtLocation.Text)
            ' Any difference from the raw text is reported as a drive change, with both roots
            ' shown, e.g. "D:\" to "E:\".
            If strFixedFilePath <> txtLocation.Text Then
                Dim strMsgBoxStr As String = "Drive letter change detected." & vbCrLf &
                                             "Do you wish to update the path drive from " &
                                             IO.Path.GetPathRoot(txtLocation.Text) & " to " &
                                             IO.Path.GetPathRoot(strFixedFilePath) & "?"
                If MsgBox(strMsgBoxStr, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Drive change") = MsgBoxResult.Yes Then
                    txtLocation.Text = strFixedFilePath
                End If
            End If
        End If
    End Sub
    Private Sub SaveData()
        ' AddType runs with True and the list here, then with False in each branch right before
        ' Groups(cboType.Text) is read.
        Call Main.MenuAppData.AddType(cboType.Text, True, Main.lstApps, Nothing)

        If intListIndex = -1 Then
            Dim appitem As New ListViewItem

            appitem.Text = txtName.Text
            ' The path lives in Tag and the command line in the first added subitem, which is the
            ' SubItems(1) that the edit branch overwrites.
            appitem.Tag = txtLocation.Text
            With appitem
                .SubItems.Add(txtCommandLine.Text)
            End With
            Call Main.MenuAppData.AddType(cboType.Text, False, Nothing, Nothing)
            appitem.Group = Main.lstApps.Groups(cboType.Text)
            Call Main.lstApps.Items.Add(appitem)

        Else
            With Main.lstApps.Items(intListIndex)
                .Text = txtName.Text
                .Tag = txtLocation.Text
                .SubItems(1).Text = txtCommandLine.Text
                Call Main.MenuAppData.AddType(cboType.Text, False, Nothing, Nothing)
                .Group = Main.lstApps.Groups(cboType.Text)

            End With
        End If
        ' The list is sorted before it is saved, and icons are refreshed last.
        Call Main.SortAppData()
        Call Main.MenuAppData.SaveAppData(Main.lstApps)
        Call Main.GetIcons(True)
    End Sub
    Private Sub AutomaticName()
        On Error Resume Next
        ' Only an empty name is filled, so a typed name is kept; "C:\Tools\notepad.exe" gives
        ' "notepad". Illegal path characters raise errors that are skipped.
        If txtLocation.Text <> "" And txtName.Text = "" Then
            txtName.Text = IO.Path.GetFileNameWithoutExtension(txtLocation.Text)
        End If
    End Sub
    Private Sub AutomaticTypeAssociation()
        On Error Resume Next
        ' Only a blank type is filled, so a chosen type is never replaced; ToLower lets ".EXE"
        ' match ".exe".
        If cboType.Text = "" And txtLocation.Text <> "" Then
            Dim strCombo As String = "" 'Makes sure cboType is blank.
            Dim strExt As String = IO.Path.GetExtension(txtLocation.Text)
            Select Case strExt.ToLower
                Case ".exe"
                    strCombo = "Application"
                Case ".txt"
                    strCombo = "Document"
                Case ".doc"
                    strCombo = "Document"
                Case ".docx"
                    strCombo = "Document"
                Case ".odt"
                    strCombo = "Document"
                Case ".rtf"
                    strCombo = "Document"
                Case ".xls"
                    strCombo = "Document"
                Case ".xlsx"
                    strCombo = "Document"
                Case ".jpg"
                    strCombo = "Image"
                Case ".jpeg"
                    strCombo = "Image"
                Case ".gif"
                    strCombo = "Image"
                Case ".png"
                    strCombo = "Image"
                Case ".bmp"
                    strCombo = "Image"
                Case ".tga"
                    strCombo = "Image"
                Case ".pcx"
                    strCombo = "Image"
                Case ".mpg"
                    strCombo = "Media"
                Case ".mpeg"
                    strCombo = "Media"
                Case ".avi"
                    strCombo = "Media"
                Case ".mp4"
                    strCombo = "Media"
                Case ".mp3"
                    strCombo = "Media"
                Case ".wav"
                    strCombo = "Media"
                Case ".zip"
                    strCombo = "Archive"
                Case ".rar"
                    strCombo = "Archive"
                Case ".7z"
                    strCombo = "Archive"
                Case ".zipx"
                    strCombo = "Archive"
                Case ".ace"
                    strCombo = "Archive"
                Case ".log"
                    strCombo = "Log"
                Case ".cfg"
                    strCombo = "Configuration"
                Case ".ini"
                    strCombo = "Configuration"
                Case ".bat"
                    strCombo = "Batch"
                Case ".cmd"
                    strCombo = "Batch"
                ' An unknown or missing extension leaves the type blank.
                Case Else
                    strCombo = "" 'Makes sure cboType is blank.
            End Select
            cboType.Text = strCombo
        End If
    End Sub
    Private Sub AppDetail_Load(sender As Object, e As EventArgs) Handles Me.Load
        cboType.Items.Clear()
        cboType.Items.AddRange(lstAppDataTypes.ToArray)

        ' This runs while bolFormIsLoaded is still false, so accepting the new drive does not
        ' trigger auto-fill or the UNC warning.
        Call CheckDrive()

        bolUNCWarningShown = False
        ' From here on, changes to txtLocation run the auto-fill and warning helpers.
        bolFormIsLoaded = True
        If intListIndex = -1 Then
            ' Because the flag is already true, a file picked here fills a blank name and type.
            Call BrowseForFile()
        End If
    End Sub

    Private Sub butBrowse_Click(sender As Object, e As EventArgs) Handles butBrowse.Click
        Call BrowseForFile()
    End Sub

    Private Sub butSave_Click(sender As Object, e As EventArgs) Handles butSave.Click
        Call SaveData()
        ' Cleared before Close so no TextChanged work runs during shutdown; FormClosing clears it
        ' again for other ways of closing.
        bolFormIsLoaded = False
        Me.Close()
    End Sub

    Private Sub butClose_Click(sender As Object, e As EventArgs) Handles butClose.Click
        bolFormIsLoaded = False
        Me.Close()
    End Sub

    Private Sub txtLocation_TextChanged(sender As Object, e As EventArgs) Handles txtLocation.TextChanged
        If bolFormIsLoaded Then
            ' The type is derived before the name, and the UNC check comes last, after both fields
            ' are filled.
            Call AutomaticTypeAssociation()
            Call AutomaticName()
            Call UNCDriveWarn()
        End If
    End Sub

    Private Sub AppDetail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Covers closing from the title bar, which bypasses both button handlers.
        bolFormIsLoaded = False
    End Sub
End Class
