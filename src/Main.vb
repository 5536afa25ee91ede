' Main window of a launcher that lists apps in a ListView, starts them with optional arguments,
' elevation or an Open With dialog, and offers folder browsing, command prompts and clipboard
' copies of the selected entry. Main_Load restores window, list and INI settings, loads the app
' list, then fetches icons. Icons come from a cache file or are extracted on a BackgroundWorker,
' passed row by row to the UI thread through progress events, and saved back to the cache when a
' run completes. Almost every action handler does nothing unless exactly one list item is
' selected, and it uses that item's Tag as the file path and its second column as the command
' line.
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.IO
Public Class Main
    ''' <summary>
    ''' Loads the app entries into lstApps and keeps strAppData, which the icon worker walks.
    ''' Deleting an item saves the whole list back through it.
    ''' </summary>
    Public MenuAppData As New AppData
    ''' <summary>
    ''' Holds this form so it can restore window state on load and store it on close.
    ''' </summary>
    Dim FormWindowSettings As New PersistForm(Me)
    ''' <summary>
    ''' This stays False until Main_Load finishes, so handlers fired while settings are being
    ''' applied do not write to the INI file.
    ''' </summary>
    Dim bolFormIsLoaded As Boolean = False
    ''' <summary>
    ''' Set when icons are asked for while the worker is busy, so they are rebuilt once it ends.
    ''' </summary>
    Dim bolRebuildIcons As Boolean = False
#Region "Functions"
    ''' <summary>
    ''' Stores only the first two column widths in the AppList section. Main_FormClosing calls it,
    ''' and LoadColumnWidths reads the same keys back.
    ''' </summary>
    Private Sub SaveColumnWidths()
        Try
            With lstApps.Columns
                Call Settings.INIWrite("AppList", "Column1Width", .Item(0).Width)
                Call Settings.INIWrite("AppList", "Column2Width", .Item(1).Width)
            End With
        Catch ex As Exception
            Call SetStatus("Error saving column widths: " & ex.Message)
        End Try
    End Sub
    Private Sub LoadColumnWidths()
        Try
            With lstApps.Columns
                ' If no value is stored, the defaults are 200 and 100 pixels.
                .Item(0).Width = Settings.INIRead("AppList", "Column1Width", 200, False, False)
                .Item(1).Width = Settings.INIRead("AppList", "Column2Width", 100, False, False)
            End With
        Catch ex As Exception
            Call SetStatus("Error saving column widths: " & ex.Message)
        End Try
    End Sub
    Private Sub CopyFile(strPath As String)
        Try
            Dim strFilePath As String = FixFilePath(strPath)
            ' A file drop list makes the clipboard carry the file itself, so pasting into a file
            ' manager copies the file rather than its path text.
            Dim myFileDropList As New StringCollection
            myFileDropList.Add(strFilePath)

            ' Clipboard.Clear runs first so no other format from an earlier copy stays next to the
            ' file drop.
            Clipboard.Clear()
            Clipboard.SetFileDropList(myFileDropList)
            Call SetStatus("File copied: " & strFilePath)
        Catch ex As Exception
            SetStatus("Error copying file: " & ex.Message)
        End Try
    End Sub
    Private Sub PathToClipboard(strPath As String, Optional strParms As String = "")
        Try
            Dim strCB As String = FixFilePath(strPath)
            ' The parameters have their variables filled in from the original path before quoting.
            ' This runs even when strParms is empty, but the result is used only in the branch
            ' below.
            Dim strCBParms As String = AddQuotes(ReplaceVariables(strParms, strPath))
            If Not strParms = "" Then
                Clipboard.SetText(strCB & " " & strCBParms)
                Call SetStatus("Path copied to clipboard: " & strCB & " " & strCBParms)
            Else
                Clipboard.SetText(strCB)
                Call SetStatus("Path copied to clipboard: " & strCB)
            End If

        Catch ex As Exception
            Call SetStatus("Error setting clipboard: " & ex.Message)
        End Try
    End Sub
    Private Sub CommandPromptToFolder(strFolder As String, Optional bolRunAsAdmin As Boolean = False)
        Try
            ' The item's path points to a file, so GetDirectoryName gives its folder. For example,
            ' "D:\Apps\Tool\tool.exe" becomes "D:\Apps\Tool", and the first two characters, "D:",
            ' are taken as the drive.
            Dim strFolderPath As String = FixFolderPath(Path.GetDirectoryName(strFolder))
            Dim strDrive As String = strFolderPath.Substring(0, 2)
            ' /k keeps the prompt open after the chain runs. The chain switches to the drive,
            ' moves to its root, changes into the folder, then clears the screen so the user
            ' starts at a clean prompt in that folder.
            Dim strArguments As String = "/k " & AddQuotes(strDrive & "&&cd\&&cd " & AddQuotes(strFolderPath) & "&&cls")
            If Not strFolderPath = "" Then
                If Directory.Exists(strFolderPath) Then
                    Dim PI As New Process
                    With PI.StartInfo
                        .FileName = "cmd.exe"
                        .Arguments = strArguments
                        ' The "runas" verb asks the shell to start the prompt elevated.
                        If bolRunAsAdmin = True Then .Verb = "runas"
                    End With
                    PI.Start()
                    Call SetStatus("Command-prompt to: " & strFolderPath)
                End If
            End If
        Catch ex As Exception
            Call SetStatus("Error opening command prompt: " & ex.Message)
        End Try
    End Sub
    Private Sub BrowseToFile(strFilePath As String)
        Try
            Dim strFile As String = FixFilePath(strFilePath)
            If strFile <> "" Then
                If File.Exists(strFile) Then
                    ' The /select switch opens the containing folder with this file highlighted.
                    ' Nothing happens when the file does not exist.
                    Process.Start("explorer", "/select," & AddQuotes(strFile))
                    Call SetStatus("Browsed to file: " & strFile)
                End If
            End If
        Catch ex As Exception
            Call SetStatus("Error browsing to file: " & ex.Message)
        End Try
    End Sub
    Private Sub BrowseToFolder(strFolderPath As String)
        Try
            Dim strFolder As String = FixFolderPath(strFolderPath)
            If strFolder <> "" Then
                If Directory.Exists(strFolder) Then
                    ' No "\" before the closing quote: Mono reads "\"" as a quote inside the argument.
                    Process.Start("explorer", AddQuotes(strFolder.TrimEnd("\"c)))
                    Call SetStatus("Browsed to folder: " & strFolder)
                End If
            End If
        Catch ex As Exception
            Call SetStatus("Error browsing to folder: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The index follows the order of the items added in LoadSettings: 0 does nothing, 1 minimises
    ''' and 2 closes the form. Closing also runs Main_FormClosing, so settings are still saved.
    ''' </summary>
    Private Sub PerformAfterLaunchAction()
        Select Case mnuMainOnRun.SelectedIndex
            Case 1 ' Minimise
                Me.WindowState = FormWindowState.Minimized
                Exit Sub
            Case 2 ' Close
                Me.Close()
                Exit Sub
        End Select
    End Sub
    Private Sub LoadBackground()
        Try
            ' The image shown before is disposed once it has been replaced or cleared.
            Dim imgOld As Image = lstApps.BackgroundImage
            If File.Exists(BackgroundImagePath) Then
                If CBool(Settings.INIRead("AppList", "Background", False, False, False)) Then
                    lstApps.BackgroundImageTiled = True
                    ' Reading the bytes into a MemoryStream keeps the image file from being locked
                    ' while it is shown. The stream has to stay open for as long as the image
                    ' lives, so it is not disposed here.
                    lstApps.BackgroundImage = Image.FromStream(New MemoryStream(File.ReadAllBytes(BackgroundImagePath)))
                Else
                    lstApps.BackgroundImage = Nothing
                End If
            Else
                lstApps.BackgroundImage = Nothing
                Call SetStatus("Background image '" & BackgroundImagePath & "' not found.")
            End If
            If imgOld IsNot Nothing Then imgOld.Dispose()
        Catch ex As Exception
            Call SetStatus("Error loading background image: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs from Main_Load while bolFormIsLoaded is still False. Setting SelectedIndex below raises
    ''' the menus' SelectedIndexChanged handlers, and the flag makes them skip writing back to the
    ''' INI. Each call adds menu items, so calling it a second time would list every option twice.
    ''' </summary>
    Private Sub LoadSettings()
        Try
            Dim INISection As String = "AppList"
            Dim strFont As String
            Dim fltFontSize As Single
            Dim bolFontBold As Boolean
            Dim bolFontItalic As Boolean
            mnuMainBrowseDrive.Text = "Browse " & ProgDrive
            mnuMainOnRun.Items.Add("On run: Nothing")
            mnuMainOnRun.Items.Add("On run: Minimize")
            mnuMainOnRun.Items.Add("On run: Close")
            ' Items must be added before SelectedIndex is set, or there would be no index to
            ' select. The stored default 0 means nothing happens after a launch.
            mnuMainOnRun.SelectedIndex = Settings.INIRead(INISection, "OnRun", 0, False, False)
            ' This only sets the check mark. LoadBackground reads the Background key again itself
            ' to decide whether to show the image.
            mnuMainBG.Checked = Settings.INIRead(INISection, "Background", False, False, False)
            Call LoadBackground()
            mnuMainViewType.Items.Add("View: Large icons")
            mnuMainViewType.Items.Add("View: Details")
            mnuMainViewType.Items.Add("View: Small icons")
            mnuMainViewType.Items.Add("View: List")
            mnuMainViewType.Items.Add("View: Tiles")
            mnuMainViewType.SelectedIndex = Settings.INIRead(INISection, "ViewType", 4, False, False)
            ' This works because the item order matches the ListView View enum: Large icons 0,
            ' Details 1, Small icons 2, List 3, Tiles 4. The default 4 therefore opens in tile
            ' view.
            lstApps.View = mnuMainViewType.SelectedIndex
            strFont = Settings.INIRead(INISection, "Font", "Microsoft Sans Serif", False, False)
            fltFontSize = Settings.INIRead(INISection, "FontSize", 8.25, False, False)
            bolFontBold = Settings.INIRead(INISection, "FontBold", False, False, False)
            bolFontItalic = Settings.INIRead(INISection, "FontItalic", False, False, False)
            ' Bold and italic are combined with Or when both are stored. These are the four keys
            ' written by mnuMainFont_Click.
            If bolFontBold And bolFontItalic Then
                lstApps.Font = New Font(strFont, fltFontSize, FontStyle.Italic Or FontStyle.Bold)
            ElseIf bolFontBold Then
                lstApps.Font = New Font(strFont, fltFontSize, FontStyle.Bold)
            ElseIf bolFontItalic Then
                lstApps.Font = New Font(strFont, fltFontSize, FontStyle.Italic)
            Else
                lstApps.Font = New Font(strFont, fltFontSize)
            End If
            Call LoadColumnWidths()
        Catch ex As Exception
            Call SetStatus("Error loading settings: " & ex.Message)
        End Try
    End Sub
#Region "load & save icons"
    ''' <summary>
    ''' Writes only the large image list together with the list's items. LoadIcons later fills both
    ''' lists from this one file.
    ''' </summary>
    Private Sub SaveIcons()
        Try
            Dim myTools As New ImageSaveLoad
            myTools.Save(ProgPath & IconFileName, imlIconsLarge, lstApps)
        Catch ex As Exception
            Call SetStatus("Error saving icon cache: " & ex.Message)
        End Try
    End Sub
    Private Function LoadIcons() As Boolean
        Dim bolResult As Boolean = False
        Try
            ' An empty list returns False, so GetIcons treats it as a failed load and falls back
            ' to a rebuild.
            If lstApps.Items.Count = 0 Then
                bolResult = False
                Exit Function
            End If
            lstApps.SuspendLayout()
            Dim myTools As New ImageSaveLoad
            ' The same cache file is loaded into both the large and the small image list.
            myTools.Load(ProgPath & IconFileName, imlIconsLarge, lstApps)
            myTools.Load(ProgPath & IconFileName, imlIcons, lstApps)
            lstApps.ResumeLayout()
            lstApps.Refresh()
            bolResult = True
        Catch ex As Exception
            Call SetStatus("Error loading icon cache: " & ex.Message)
        End Try
        Return bolResult
    End Function
#End Region
    ''' <summary>
    ''' Without a forced rebuild, the saved cache file is tried first, and a failed or empty load
    ''' falls back to a rebuild. A call while the worker is still busy cancels it, and
    ''' RunWorkerCompleted then starts a rebuild.
    ''' </summary>
    Public Sub GetIcons(Optional bolRebuildNow As Boolean = False)
        ' Only one worker run may be active. Instead of starting a second one, the request is
        ' recorded and the running one is cancelled. bgwLoadIcons_RunWorkerCompleted then sees
        ' bolRebuildIcons and starts a forced rebuild.
        If bgwLoadIcons.IsBusy Then
            bolRebuildIcons = True
            bgwLoadIcons.CancelAsync()
            Exit Sub
        End If
        'Load icons
        If bolRebuildNow Then
            'Force icon rebuild
            imlIcons.Images.Clear()
            imlIconsLarge.Images.Clear()
            ' Layout stays suspended for the whole extraction. bgwLoadIcons_RunWorkerCompleted
            ' resumes it.
            lstApps.SuspendLayout()
            stsBarIcons.Text = "Retrieving icons: "
            stsBarProgress.Visible = True
            bgwLoadIcons.RunWorkerAsync()
        Else
            If File.Exists(ProgPath & IconFileName) Then
                'Use saved file
                If Not LoadIcons() Then
                    imlIcons.Images.Clear()
                    imlIconsLarge.Images.Clear()
                    stsBarIcons.Text = "Retrieving icons: "
                    stsBarProgress.Visible = True
                    bgwLoadIcons.RunWorkerAsync()
                End If
            Else
                'Rebuild icon
                imlIcons.Images.Clear()
                imlIconsLarge.Images.Clear()
                lstApps.SuspendLayout()
                stsBarIcons.Text = "Retrieving icons: "
                stsBarProgress.Visible = True
                bgwLoadIcons.RunWorkerAsync()
            End If
        End If
    End Sub
    Private Sub LaunchApp(strPath As String, strCommandLine As String, strName As String, Optional bolRunAsAdmin As Boolean = False, Optional bolOpenWith As Boolean = False)
        Try
            Dim strLaunchPath As String = strPath
            ' A stored path that is missing is retried with ReplacePathWithProgDrive, so entries
            ' saved on one drive letter still start when the removable drive gets another. If both
            ' are missing, it only sets a status message.
            If Not File.Exists(strPath) Then
                'Path not found. Check path prefixed with ProgDrive for USB use.
                If Not File.Exists(ReplacePathWithProgDrive(strPath)) Then
                    Call SetStatus("Error launching " & strName & ": File not found.")
                    Exit Sub
                Else
                    strLaunchPath = ReplacePathWithProgDrive(strPath)
                End If
            End If
            Dim PI As New Process
            ' The Open With path starts the shell's "Open with" dialog through rundll32 for the
            ' file. The command line is not passed in this case.
            If bolOpenWith = True Then
                With PI.StartInfo
                    .FileName = "rundll32.exe"
                    .Arguments = String.Format("shell32.dll,OpenAs_RunDLL {0}", strLaunchPath)
                    .WorkingDirectory = Path.GetDirectoryName(strLaunchPath)
                    If bolRunAsAdmin = True Then .Verb = "runas"
                End With
            Else
                With PI.StartInfo
                    .FileName = strLaunchPath
                    ' Variables in the command line are filled in from the stored path, not from
                    ' strLaunchPath.
                    .Arguments = ReplaceVariables(strCommandLine, strPath)
                    ' The working directory is the folder of the path actually launched, so
                    ' relative files resolve next to the program.
                    .WorkingDirectory = Path.GetDirectoryName(strLaunchPath)
                    If bolRunAsAdmin = True Then .Verb = "runas"
                End With
            End If
            Call SetStatus("Launching " & strName & "...")
            PI.Start()
            ' The after-launch action runs only when Start succeeded. If Start throws, the catch
            ' below reports it and the form stays as it is.
            PerformAfterLaunchAction()
            ' Arguments are shown in the status only for a normal launch. For Open With they hold
            ' the rundll32 parameters, not the app's command line.
            If Not PI.StartInfo.Arguments = "" And Not bolOpenWith = True Then
                Call SetStatus("Launched: " & strName & " >> Arguments: '" & PI.StartInfo.Arguments & "'")
            Else
                Call SetStatus("Launched: " & strName)
            End If
        Catch ex As Exception
            Call SetStatus("Error launching " & strName & ": " & ex.Message)
        End Try
    End Sub
    Public Sub SortAppData()
        With lstApps
            ' A new ascending comparer is set on every call, so sorting always uses ascending
            ' order.
            .ListViewItemSorter = New ListViewItemComparer(SortOrder.Ascending)
            .Sort()
        End With
    End Sub
    Private Sub DeleteItem(intListIndex As Integer)
        ' Works on the current selection, not on the index passed in. The list is then re-sorted
        ' and saved in full, and the callers rebuild icons because the rows have shifted.
        If lstApps.SelectedItems.Count = 1 Then
            lstApps.SelectedItems.Item(0).Remove()
            Call SortAppData()
            Call MenuAppData.SaveAppData(lstApps)
        End If
    End Sub
    Public Sub UpdateStatusBarProgress(dblValue As Double)
        Try
            ' Any failure in setting Value is ignored, such as a value outside the progress bar's
            ' range, so a progress report never stops icon loading.
            stsBarProgress.Value = CInt(dblValue)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub SetStatus(strText As String)
        stsBarStatus.Text = strText
    End Sub
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' GetTotalFreeSpace returns -1 when the free space can't be found, and then the title
        ' shows only the drive.
        Dim bytFreeSpace As Long = GetTotalFreeSpace(ProgDrive)
        If bytFreeSpace = -1 Then
            Me.Text &= " v" & ProgVersion & " >> " & ProgDrive
        Else
            Me.Text &= " v" & ProgVersion & " >> " & ConvertBytes(bytFreeSpace) & " remaining on " & ProgDrive
        End If
        ' The order matters. Settings and the app list must be in place before GetIcons, which
        ' needs lstApps items and strAppData. The flag is set last so the handlers fired during
        ' loading don't write to the INI file.
        FormWindowSettings.LoadSettings()
        Call LoadSettings()
        Call SetStatus(MenuAppData.LoadAppData(lstApps) & " apps loaded.")
        'Load icons
        Call GetIcons(False)
        ' strAppData staying Nothing means no entries were loaded, so the status shows a hint to
        ' start instead of the app count.
        If MenuAppData.strAppData Is Nothing Then
            SetStatus("Right-click on the app list to get started.")
        End If
        bolFormIsLoaded = True
    End Sub
    Private Sub lstApps_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstApps.SelectedIndexChanged
        If lstApps.SelectedItems.Count = 1 Then
            Try
                mnuContextBrowseDrive.Text = "Browse " & Path.GetPathRoot(FixFilePath(lstApps.SelectedItems(0).Tag))
                mnuMainToolsBrowseDrive.Text = mnuContextBrowseDrive.Text
            Catch ex As ArgumentException
                ' A path with characters that are illegal in paths has no root, so the menus keep
                ' their text.
            End Try
            ' The path is shortened to a length taken from the status label width. For example,
            ' 600 pixels / 6 gives 100.
            SetStatus(FormatStatusBarPath(lstApps.SelectedItems(0).Tag, CInt(stsBarStatus.Width / 6)))
        End If
    End Sub
    Private Sub lstApps_DoubleClick(sender As Object, e As EventArgs) Handles lstApps.DoubleClick
        If lstApps.SelectedItems.Count = 1 Then
            LaunchApp(lstApps.SelectedItems(0).Tag, lstApps.SelectedItems(0).SubItems.Item(1).Text, lstApps.SelectedItems(0).Text)
        End If
    End Sub
#Region "background icon loading"
    ''' <summary>
    ''' strAppData is read as a flat list with four entries per app. The entry at index 2 of each
    ''' group is the path, so i takes 2, 6, 10 and so on, and intRow counts the apps visited so each
    ''' icon goes to the matching list row.
    ''' </summary>
    Private Sub bgwLoadIcons_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwLoadIcons.DoWork
        Dim strPath As String = ""
        Dim intRow As Integer = 0
        If MenuAppData.strAppData IsNot Nothing Then
            For i = 2 To MenuAppData.strAppData.Count Step 4
                If bgwLoadIcons.CancellationPending = True Then
                    Exit For
                Else
                    Dim iml As New ImlIcon
                    ' Only when both the stored path and its program-drive form are missing does
                    ' the row get the built-in unknown icon, under the shared key "unknown.ico".
                    If Not File.Exists(MenuAppData.strAppData(i)) And Not File.Exists(GetAppWorkingPath(MenuAppData.strAppData(i))) Then
                        iml.Icon = My.Resources.Resources.unknown
                        iml.Key = "unknown.ico"
                        iml.Row = intRow
                    Else
                        If File.Exists(MenuAppData.strAppData(i)) Then
                            strPath = MenuAppData.strAppData(i)
                            Try
                                iml.Icon = Icon.ExtractAssociatedIcon(strPath)
                                iml.Key = strPath
                                iml.Row = intRow
                            Catch ex As Exception
                                iml.Icon = My.Resources.Resources.unknown
                                iml.Key = "unknown.ico"
                                iml.Row = intRow
                            End Try
                        Else
                            'File not found. Check path prefixed with ProgDrive for USB use.
                            strPath = GetAppWorkingPath(MenuAppData.strAppData(i))
                            iml.Key = strPath
                            iml.Row = intRow
                            Try
                                iml.Icon = Icon.ExtractAssociatedIcon(strPath)
                            Catch ex As Exception
                                iml.Icon = My.Resources.Resources.unknown
                                iml.Key = "unknown.ico"
                                iml.Row = intRow
                            End Try
                        End If
                    End If
                    ' The percentage is taken before intRow is increased. With 12 entries (3
                    ' apps), rows 0, 1 and 2 report 0, 33.3 and 66.7, rounded to 0, 33 and 67, so
                    ' the last report is below 100.
                    bgwLoadIcons.ReportProgress((intRow / (MenuAppData.strAppData.Count / 4)) * 100, iml)
                    intRow += 1
                End If
            Next
        End If
    End Sub
    Private Sub bgwLoadIcons_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgwLoadIcons.ProgressChanged
        ' Reports that arrive after cancellation is requested are dropped, so a cancelled run adds
        ' no images before the rebuild clears the lists.
        If Not bgwLoadIcons.CancellationPending Then
            'Add icon
            Dim appIcon As Icon = e.UserState.Icon
            ' Images are stored by key, so several rows that point to the same file, or that share
            ' the unknown icon, reuse one image. The small list gets a 16×16 copy and the large
            ' list the icon itself.
            If Not imlIcons.Images.Keys.Contains(e.UserState.Key) Then
                imlIcons.Images.Add(e.UserState.Key, ResizeImage(appIcon.ToBitmap, 16, 16))
            End If
            If Not imlIconsLarge.Images.Keys.Contains(e.UserState.Key) Then
                imlIconsLarge.Images.Add(e.UserState.Key, appIcon)
            End If
            ' The row index is used directly, so it holds only while lstApps rows are in the same
            ' order as strAppData groups.
            lstApps.Items(e.UserState.Row).ImageKey = e.UserState.Key
            UpdateStatusBarProgress(e.ProgressPercentage)
        End If
    End Sub
    ''' <summary>
    ''' This pairs with the SuspendLayout calls in GetIcons. It writes the rebuilt icons to the
    ''' cache file so the next start can load them instead of extracting them again, unless a
    ''' rebuild was asked for while the worker ran; that rebuild starts instead.
    ''' </summary>
    Private Sub bgwLoadIcons_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwLoadIcons.RunWorkerCompleted
        ' Runs after both a finished and a cancelled run. The bar is hidden and reset, and the
        ' layout suspended in GetIcons is resumed.
        stsBarIcons.Text = ""
        stsBarProgress.Visible = False
        lstApps.ResumeLayout()
        lstApps.Refresh()
        UpdateStatusBarProgress(0)
        If bolRebuildIcons Then
            ' The flag is cleared before the new rebuild starts, so the next run saves its icons
            ' when it completes instead of restarting again.
            bolRebuildIcons = False
            Call GetIcons(True)
        Else
            Call SaveIcons()
        End If
    End Sub
#End Region
    Private Sub mnuContextAdd_Click(sender As Object, e As EventArgs) Handles mnuContextAdd.Click
        ' Passes index -1 with blank fields, while Edit passes the selected item's index, name,
        ' group name, path and command line.
        Call ShowAppDetail(-1, "", "", "", "")
    End Sub
    Private Sub mnuContextEdit_Click(sender As Object, e As EventArgs) Handles mnuContextEdit.Click
        If lstApps.SelectedItems.Count = 1 Then
            With lstApps.SelectedItems.Item(0)
                Call ShowAppDetail(.Index, .Text, .Group.Name, .Tag, .SubItems(1).Text)
            End With
        End If
    End Sub
    Private Sub mnuContextRemove_Click(sender As Object, e As EventArgs) Handles mnuContextRemove.Click
        If lstApps.SelectedItems.Count = 1 Then
            Call DeleteItem(lstApps.SelectedItems(0).Index)
            ' Icons are rebuilt rather than loaded from the cache because removing a row shifts
            ' every later row index.
            Call GetIcons(True)
        End If
    End Sub
    Private Sub mnuMainRebuildIcons_Click(sender As Object, e As EventArgs) Handles mnuMainRebuildIcons.Click
        'Load icons
        Call GetIcons(True)
    End Sub
    Private Sub mnuMainFont_Click(sender As Object, e As EventArgs) Handles mnuMainFont.Click
        If bolFormIsLoaded = True Then
            ' The dialog starts with the current list font. Only the name, size, bold and italic
            ' are saved, matching what LoadSettings reads.
            fntListApps.Font = lstApps.Font
            fntListApps.ShowEffects = False
            fntListApps.ShowColor = False
            Dim dlgResult As DialogResult = fntListApps.ShowDialog
            If dlgResult = DialogResult.OK Or dlgResult = DialogResult.Yes Then
                lstApps.Font = fntListApps.Font
                Call Settings.INIWrite("AppList", "Font", lstApps.Font.Name)
                Call Settings.INIWrite("AppList", "FontSize", lstApps.Font.Size)
                Call Settings.INIWrite("AppList", "FontBold", lstApps.Font.Bold)
                Call Settings.INIWrite("AppList", "FontItalic", lstApps.Font.Italic)
            End If
        End If
    End Sub
    Private Sub mnuMainBG_Click(sender As Object, e As EventArgs) Handles mnuMainBG.Click
        If bolFormIsLoaded = True Then
            ' The check mark is toggled here, then saved, because LoadBackground decides from the
            ' stored INI value, not from the menu.
            mnuMainBG.Checked = Not mnuMainBG.Checked
            Call Settings.INIWrite("AppList", "Background", mnuMainBG.Checked)
            Call LoadBackground()
        End If
    End Sub
    Private Sub mnuMainOnRun_SelectedIndexChanged(sender As Object, e As EventArgs) Handles mnuMainOnRun.SelectedIndexChanged
        If bolFormIsLoaded = True Then
            Call Settings.INIWrite("AppList", "OnRun", mnuMainOnRun.SelectedIndex)
        End If
    End Sub
    Private Sub mnuContextRun_Click(sender As Object, e As EventArgs) Handles mnuContextRun.Click, mnuMainRunNormal.Click
        If lstApps.SelectedItems.Count = 1 Then
            LaunchApp(lstApps.SelectedItems(0).Tag, lstApps.SelectedItems(0).SubItems.Item(1).Text, lstApps.SelectedItems(0).Text)
        End If
    End Sub
    Private Sub mnuContextBrowseHere_Click(sender As Object, e As EventArgs) Handles mnuContextBrowseHere.Click, mnuMainToolsBrowseHere.Click
        If lstApps.SelectedItems.Count = 1 Then
            Call BrowseToFile(lstApps.SelectedItems(0).Tag)
        End If
    End Sub
    Private Sub mnuContextBrowseDrive_Click(sender As Object, e As EventArgs) Handles mnuContextBrowseDrive.Click, mnuMainToolsBrowseDrive.Click
        If lstApps.SelectedItems.Count = 1 Then
            Try
                ' The root of the selected file's path is opened. For example, "D:\Apps\x.exe"
                ' gives "D:\". A path with illegal characters throws ArgumentException, which is
                ' shown in the status.
                Call BrowseToFolder(Path.GetPathRoot(FixFilePath(lstApps.SelectedItems(0).Tag)))
            Catch ex As ArgumentException
                Call SetStatus("Error browsing to folder: " & ex.Message)
            End Try
        End If
    End Sub
    Private Sub mnuContextCommandHere_Click(sender As Object, e As EventArgs) Handles mnuContextCommandHere.Click, mnuMainToolsPromptHere.Click
        If lstApps.SelectedItems.Count = 1 Then
            ' The stored file path is passed on, and CommandPromptToFolder opens the prompt in
            ' that file's folder.
            Call CommandPromptToFolder(lstApps.SelectedItems(0).Tag)
        End If
    End Sub
    Private Sub mnuContextCopyPath_Click(sender As Object, e As EventArgs) Handles mnuContextCopyPath.Click, mnuMainToolsCopyPath.Click
        If lstApps.SelectedItems.Count = 1 Then
            ' Without a second argument, only the path is copied. The Copy Full Path handler also
            ' adds the item's parameters.
            Call PathToClipboard(lstApps.SelectedItems(0).Tag)
        End If
    End Sub
    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs for every close, including one triggered by the "On run: Close" option.
        Call FormWindowSettings.SaveSettings()
        Call SaveColumnWidths()
    End Sub
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Dim strdrive As String
        ' Free space is queried again for the text, and -1 again means it couldn't be found.
        If GetTotalFreeSpace(ProgDrive) = -1 Then
            strdrive = "Program drive: " & ProgDrive
        Else
            strdrive = "Program drive: " & ProgDrive & " (" & ConvertBytes(GetTotalFreeSpace(ProgDrive)) & " remaining)"
        End If
        MsgBox("Autorun Menu v" & ProgVersion & vbNewLine &
               "By Solmedex 2020" & vbNewLine &
               "-----------------------------------" & vbNewLine &
               strdrive & vbNewLine & vbNewLine &
               "A customisable menu, designed for use with a removeable storage device. Used to quickly organise, launch and open files.",
               MsgBoxStyle.Information, "About AutoRunMenu")
    End Sub
    Private Sub mnuContextCopyFullPath_Click(sender As Object, e As EventArgs) Handles mnuContextCopyFullPath.Click, mnuMainToolsCopyPathAndParms.Click
        If lstApps.SelectedItems.Count = 1 Then
            Call PathToClipboard(lstApps.SelectedItems(0).Tag, lstApps.SelectedItems(0).SubItems.Item(1).Text)
        End If
    End Sub
    Private Sub mnuContextCopyFile_Click(sender As Object, e As EventArgs) Handles mnuContextCopyFile.Click, mnuMainToolsCopyFile.Click
        If lstApps.SelectedItems.Count = 1 Then
            Call CopyFile(lstApps.SelectedItems(0).Tag)
        End If
    End Sub
    Private Sub mnuMainViewType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles mnuMainViewType.SelectedIndexChanged
        If bolFormIsLoaded = True Then
            Call Settings.INIWrite("AppList", "ViewType", mnuMainViewType.SelectedIndex)
            ' The selected index maps straight onto the View enum, as in LoadSettings.
            lstApps.View = mnuMainViewType.SelectedIndex
        End If
    End Sub
    Private Sub mnuContextRunAsAdmin_Click(sender As Object, e As EventArgs) Handles mnuContextRunAsAdmin.Click, mnuMainRunAsAdmin.Click
        If lstApps.SelectedItems.Count = 1 Then
            LaunchApp(lstApps.SelectedItems(0).Tag, lstApps.SelectedItems(0).SubItems.Item(1).Text, lstApps.SelectedItems(0).Text, True)
        End If
    End Sub
    Private Sub mnuContextCommandHereAdmin_Click(sender As Object, e As EventArgs) Handles mnuContextCommandHereAdmin.Click, mnuMainToolsPromptHereAsAdmin.Click
        If lstApps.SelectedItems.Count = 1 Then
            Call CommandPromptToFolder(lstApps.SelectedItems(0).Tag, True)
        End If
    End Sub
    Private Sub mnuMainRunNoParms_Click(sender As Object, e As EventArgs) Handles mnuMainRunNoParms.Click, mnuMainRunNoParm.Click
        If lstApps.SelectedItems.Count = 1 Then
            ' An empty command line is passed, so the app starts without its stored parameters.
            LaunchApp(lstApps.SelectedItems(0).Tag, "", lstApps.SelectedItems(0).Text)
        End If
    End Sub
    Private Sub mnuMainRunAsAdminNoParms_Click(sender As Object, e As EventArgs) Handles mnuMainRunAsAdminNoParms.Click, mnuMainRunNoParmAdmin.Click
        If lstApps.SelectedItems.Count = 1 Then
            LaunchApp(lstApps.SelectedItems(0).Tag, "", lstApps.SelectedItems(0).Text, True)
        End If
    End Sub
    Private Sub mnuMainOpenWith_Click(sender As Object, e As EventArgs) Handles mnuMainOpenWith.Click, mnuMainRunOpenWith.Click
        If lstApps.SelectedItems.Count = 1 Then
            ' The command line is passed here but LaunchApp ignores it in the Open With branch.
            LaunchApp(lstApps.SelectedItems(0).Tag, lstApps.SelectedItems(0).SubItems.Item(1).Text, lstApps.SelectedItems(0).Text, False, True)
        End If
    End Sub
    Private Sub mnuMainOpenWithAsAdmin_Click(sender As Object, e As EventArgs) Handles mnuMainOpenWithAsAdmin.Click, mnuMainRunOpenWithAdmin.Click
        If lstApps.SelectedItems.Count = 1 Then
            LaunchApp(lstApps.SelectedItems(0).Tag, lstApps.SelectedItems(0).SubItems.Item(1).Text, lstApps.SelectedItems(0).Text, True, True)
        End If
    End Sub
    Private Sub mnuMainFileAdd_Click(sender As Object, e As EventArgs) Handles mnuMainFileAdd.Click
        Call ShowAppDetail(-1, "", "", "", "")
    End Sub
    Private Sub mnuMainFileEdit_Click(sender As Object, e As EventArgs) Handles mnuMainFileEdit.Click
        If lstApps.SelectedItems.Count = 1 Then
            With lstApps.SelectedItems.Item(0)
                Call ShowAppDetail(.Index, .Text, .Group.Name, .Tag, .SubItems(1).Text)
            End With
        End If
    End Sub
    Private Sub mnuMainFileRemove_Click(sender As Object, e As EventArgs) Handles mnuMainFileRemove.Click
        If lstApps.SelectedItems.Count = 1 Then
            Call DeleteItem(lstApps.SelectedItems(0).Index)
            Call GetIcons(True)
        End If
    End Sub
    Private Sub mnuMainBrowseDrive_Click(sender As Object, e As EventArgs) Handles mnuMainBrowseDrive.Click
        ' Opens the root of the drive the program runs from, independent of the selection.
        BrowseToFolder(ProgDrive)
    End Sub
#End Region
End Class
