''' <summary>
''' One test for each job of the program, run from its own start.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' StartClean with no lines deletes the settings file, the icon cache and the background image,
    ''' so the window starts with an empty list and shows the getting-started hint rather than a
    ''' load count.
    ''' </summary>
    <Fact>
    Sub Start_WithNothingSaved_ShowsTitleAndGettingStarted()
        StartClean()
        RunProgram(Sub()
                       Assert.Equal("AutoRunMenu v" & Common.ProgVersion & " >> " & ProgDrive, MainWindow.Text)
                       Assert.Equal("Right-click on the app list to get started.", MainWindow.stsBarStatus.Text)
                       Assert.Empty(MainWindow.lstApps.Items)
                   End Sub)
    End Sub

    <Fact>
    Sub Start_RestoresSettingsAndSavedListByType()
        ' The entries are saved as b.sh then a.sh, so the asserts below check that loading keeps
        ' the saved order instead of sorting; the [AppList] and [Main] lines feed the view, font,
        ' column and window settings.
        StartClean(SavedEntries("b.sh", "a.sh").Concat({"[AppList]", "OnRun=1", "Background=True", "ViewType=1", "Font=DejaVu Serif", "FontSize=12", "FontBold=True", "FontItalic=False", "Column1Width=150", "Column2Width=90", "[Main]", "Window Width=600", "Window Height=400", "Window Left=10", "Window Top=20"}).ToArray)
        RunProgram(Sub()
                       With MainWindow()
                           Assert.Equal("2 apps loaded.", .stsBarStatus.Text)
                           Assert.Equal({"b.sh", "a.sh"}, .lstApps.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                           ' No header is stored in the settings, so the group header comes from
                           ' AddType, which uses the type name "Tools" when the header is Nothing.
                           Assert.Equal("Tools", .lstApps.Items(1).Group.Header)
                           ' The command line comes back as stored, with "%file%" still
                           ' unreplaced; variables are filled in only at launch.
                           Assert.Equal("%file%", .lstApps.Items(1).SubItems(1).Text)
                           Assert.Equal(1, .mnuMainOnRun.SelectedIndex)
                           Assert.True(.mnuMainBG.Checked)
                           ' The saved ViewType=1 is expected back as View.Details.
                           Assert.Equal(View.Details, .lstApps.View)
                           Assert.Equal(12, .lstApps.Font.Size)
                           Assert.True(.lstApps.Font.Bold)
                           Assert.Equal({150, 90}, { .lstApps.Columns(0).Width, .lstApps.Columns(1).Width})
                           ' Window Left, Top, Width and Height map to Rectangle(x, y, width,
                           ' height), here (10, 20, 600, 400).
                           Assert.Equal(New Rectangle(10, 20, 600, 400), .Bounds)
                       End With
                   End Sub)
    End Sub

    <Fact>
    Sub Add_BrowsesAtOnceAndSavesTheEntryInItsTypeGroup()
        StartClean()
        ' The file has to exist before the run, because the Add menu opens the file browser at
        ' once and ChooseFile types this path into it.
        File.WriteAllText(BesideProgram("Notes.TXT"), "notes")
        RunProgram(Sub() MainWindow.mnuMainFileAdd.PerformClick(),
                   Sub() ChooseFile(BesideProgram("Notes.TXT")),
                   Sub()
                       Assert.Equal("Notes", DetailWindow.txtName.Text)
                       ' The extension is the upper-case ".TXT", so both the name (the file name
                       ' without its extension) and the "Document" type are derived from the
                       ' chosen path regardless of case.
                       Assert.Equal("Document", DetailWindow.cboType.Text)
                       DetailWindow.butSave.PerformClick()
                   End Sub,
                   Sub() MainWindow.mnuContextAdd.PerformClick(),
                   Sub() Press("Cancel"),
                   Sub() DetailWindow.butClose.PerformClick(),
                   Sub()
                       Dim item As ListViewItem = MainWindow.lstApps.Items.Cast(Of ListViewItem).Single
                       Assert.Equal({"Notes", "Document", BesideProgram("Notes.TXT")}, {item.Text, item.Group.Name, item.Tag})
                       Assert.Equal("1", Saved("AppData", "Count"))
                       ' The row's icon key is the entry's full path, the same key the icon cache
                       ' stores.
                       Assert.Equal(BesideProgram("Notes.TXT"), item.ImageKey)
                   End Sub)
    End Sub

    <Fact>
    Sub Edit_OffersTheProgramDriveAndSavesTheRow()
        StartClean(SavedEntries("tool.sh"))
        ' Replacing the first character with "Z" points the saved path at another drive, so
        ' editing raises the drive-letter prompt; the file itself still lies beside the program.
        Dim strMoved As String = "Z" & BesideProgram("tool.sh").Substring(1)
        Settings.INIWrite("AppData", "Path1", strMoved)
        Dim strPrompt As String = ""
        RunProgram(Sub() MainWindow.lstApps.Items(0).Selected = True,
                   Sub() MainWindow.mnuMainFileEdit.PerformClick(),
                   Sub()
                       strPrompt = MessageText()
                       ' Answering Yes takes the path rebuilt on the program drive, which the last
                       ' step expects as ProgDrive followed by "tool.sh".
                       Press("Yes")
                   End Sub,
                   Sub()
                       DetailWindow.txtCommandLine.Text = "-v"
                       ' Typing a new type moves the row into a group of that name when it is
                       ' saved.
                       DetailWindow.cboType.Text = "Scripts"
                       DetailWindow.butSave.PerformClick()
                   End Sub,
                   Sub()
                       Dim item As ListViewItem = MainWindow.lstApps.Items(0)
                       Assert.StartsWith("Drive letter change detected.", strPrompt)
                       Assert.Equal({ProgDrive & "tool.sh", "-v", "Scripts"}, {item.Tag, item.SubItems(1).Text, item.Group.Name})
                       Assert.Equal(ProgDrive & "tool.sh", Saved("AppData", "Path1"))
                       Assert.Equal("Scripts", Saved("AppData", "Type1"))
                   End Sub)
    End Sub

    <Fact>
    Sub Remove_DeletesTheRowAndSaves()
        ' Removing the first of two rows renumbers the survivor: b.sh is saved as entry 1 and
        ' keeps its own icon key.
        StartClean(SavedEntries("a.sh", "b.sh"))
        RunProgram(Sub() MainWindow.lstApps.Items(0).Selected = True,
                   Sub() MainWindow.mnuContextRemove.PerformClick(),
                   Sub()
                       Assert.Equal("b.sh", MainWindow.lstApps.Items.Cast(Of ListViewItem).Single.Text)
                       Assert.Equal("1", Saved("AppData", "Count"))
                       Assert.Equal(BesideProgram("b.sh"), Saved("AppData", "Path1"))
                       Assert.Equal(BesideProgram("b.sh"), MainWindow.lstApps.Items(0).ImageKey)
                   End Sub)
    End Sub

    <Fact>
    Sub Launch_RunsTheRemappedPathWithVariablesThenCloses()
        ' "missing.sh" is written to the settings but never created, because SavedEntries skips
        ' files whose names start with "missing".
        StartClean(SavedEntries("tool.sh", "missing.sh"))
        Settings.INIWrite("AppData", "Path1", "Z" & BesideProgram("tool.sh").Substring(1))
        File.Delete(BesideProgram("launched.txt"))
        RunProgram(Sub() MainWindow.lstApps.Items(1).Selected = True,
                   Sub()
                       Dim theMain As Main = MainWindow()
                       ' Launching the missing entry fails without closing the window and reports
                       ' the error on the status bar.
                       theMain.mnuContextRun.PerformClick()
                       Assert.Equal("Error launching missing.sh: File not found.", theMain.stsBarStatus.Text)
                       theMain.lstApps.Items(0).Selected = True
                       ' Open With does not run the file; it starts rundll32 with the remapped
                       ' path, which the log read after the run records.
                       theMain.mnuMainRunOpenWith.PerformClick()
                       ' On-run choice 2 closes the window after a launch, so the window is
                       ' disposed once Run Normal has started tool.sh.
                       theMain.mnuMainOnRun.SelectedIndex = 2
                       theMain.mnuMainRunNormal.PerformClick()
                       ' The arguments are the stored "%file%" with the file name filled in.
                       Assert.Equal("Launched: tool.sh >> Arguments: 'tool.sh'", theMain.stsBarStatus.Text)
                       Assert.True(theMain.IsDisposed)
                   End Sub)
        ' The script runs as its own process, so the test polls for its output for up to 50 × 100
        ' ms, five seconds.
        For i As Integer = 1 To 50
            If File.Exists(BesideProgram("launched.txt")) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The script echoes its arguments into launched.txt, so the text is the file name followed
        ' by a newline.
        Assert.Equal("tool.sh" & vbLf, File.ReadAllText(BesideProgram("launched.txt")))
        ' Mono splits the unquoted argument as a shell would, which drops the "\".
        Assert.Equal("rundll32.exe shell32.dll,OpenAs_RunDLL " & ProgDrive.Replace("\", "") & "tool.sh" & vbLf, StubCalls)
        ' The on-run choice made during the run is saved, as the string "2".
        Assert.Equal("2", Saved("AppList", "OnRun"))
    End Sub

    <Fact>
    Sub Browse_OpensExplorerOnTheFileItsDriveAndTheProgramDrive()
        StartClean(SavedEntries("tool.sh"))
        RunProgram(Sub() MainWindow.lstApps.Items(0).Selected = True,
                   Sub()
                       MainWindow.mnuContextBrowseHere.PerformClick()
                       MainWindow.mnuMainToolsBrowseDrive.PerformClick()
                       MainWindow.mnuMainBrowseDrive.PerformClick()
                   End Sub)
        ' The explorer commands run as separate processes; the pause gives them time to write the
        ' log before it is read.
        Threading.Thread.Sleep(1000)
        Assert.Contains("explorer /select," & BesideProgram("tool.sh") & " (exists)" & vbLf, StubCalls)
        ' Browsing the item's drive opens the root "/" of the file's own drive, not the program
        ' drive.
        Assert.Contains("explorer / (exists)" & vbLf, StubCalls)
        ' The program-drive command gets ProgDrive without its trailing backslash.
        Assert.Contains("explorer " & ProgDrive.TrimEnd("\"c) & " (exists)" & vbLf, StubCalls)
    End Sub

    <Fact>
    Sub CommandPrompt_OpensCmdInTheEntrysFolder()
        StartClean(SavedEntries("tool.sh"))
        RunProgram(Sub() MainWindow.lstApps.Items(0).Selected = True,
                   Sub() MainWindow.mnuContextCommandHere.PerformClick())
        Threading.Thread.Sleep(1000)
        Dim strFolder As String = Path.GetDirectoryName(BesideProgram("tool.sh"))
        ' The command line switches to the drive (the folder's first two characters), goes to its
        ' root and then into the folder; for "C:\Apps" this would read "cmd.exe /k C:&&cd\&&cd
        ' C:\Apps&&cls".
        Assert.Equal("cmd.exe /k " & strFolder.Substring(0, 2) & "&&cd\&&cd " & strFolder & "&&cls" & vbLf, StubCalls)
    End Sub

    <Fact>
    Sub Copy_PutsPathParametersOrFileOnTheClipboard()
        StartClean(SavedEntries("tool.sh"))
        RunProgram(Sub() MainWindow.lstApps.Items(0).Selected = True,
                   Sub()
                       MainWindow.mnuContextCopyPath.PerformClick()
                       Assert.Equal(BesideProgram("tool.sh"), Clipboard.GetText)
                       MainWindow.mnuMainToolsCopyPathAndParms.PerformClick()
                       ' Path and parameters are the path, a space, and the command line with
                       ' "%file%" filled in and put in quotes.
                       Assert.Equal(BesideProgram("tool.sh") & " ""tool.sh""", Clipboard.GetText)
                       MainWindow.mnuContextCopyFile.PerformClick()
                       ' Copy File puts the path on the clipboard as a file drop list of one
                       ' entry, not as text.
                       Assert.Equal({BesideProgram("tool.sh")}, Clipboard.GetFileDropList.Cast(Of String))
                   End Sub)
    End Sub

    <Fact>
    Sub ViewSettings_ChangeTheListAndAreSaved()
        StartClean()
        ' The background toggle needs a picture file beside the program, so an 8×8 JPEG is written
        ' under BackgroundImageFileName.
        Using bmp As New Bitmap(8, 8)
            bmp.Save(BesideProgram(BackgroundImageFileName), Imaging.ImageFormat.Jpeg)
        End Using
        RunProgram(Sub()
                       MainWindow.mnuMainBG.PerformClick()
                       ' View index 3 gives View.List, and it is saved as ViewType 3.
                       MainWindow.mnuMainViewType.SelectedIndex = 3
                   End Sub,
                   Sub() MainWindow.mnuMainFont.PerformClick(),
                   Sub()
                       ' The font dialog holds several list boxes; the size list is the one whose
                       ' selected text is numeric.
                       Dim lstSizes As ListBox = ControlsOf(Of ListBox)(TopDialog).First(Function(l) IsNumeric(l.Text))
                       lstSizes.SelectedIndex = lstSizes.FindStringExact("14")
                       Press("OK")
                   End Sub,
                   Sub()
                       Assert.NotNull(MainWindow.lstApps.BackgroundImage)
                       Assert.Equal(View.List, MainWindow.lstApps.View)
                       Assert.Equal(14, MainWindow.lstApps.Font.Size)
                       Assert.Equal({"True", "3", "14"}, {Saved("AppList", "Background"), Saved("AppList", "ViewType"), Saved("AppList", "FontSize")})
                       ' A second click turns the background off again, clearing the image and
                       ' saving False.
                       MainWindow.mnuMainBG.PerformClick()
                       Assert.Null(MainWindow.lstApps.BackgroundImage)
                       Assert.Equal("False", Saved("AppList", "Background"))
                   End Sub)
    End Sub

    <Fact>
    Sub Icons_AreCachedAndReadAtTheNextStartUntilRebuilt()
        StartClean(SavedEntries("tool.sh", "missing.sh"))
        RunProgram(Sub()
                       ' The missing entry cannot yield an icon, so its row gets the shared
                       ' "unknown.ico" key, and the image list holds two images.
                       Assert.Equal({BesideProgram("tool.sh"), "unknown.ico"}, MainWindow.lstApps.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageKey))
                       Assert.Equal(2, MainWindow.imlIcons.Images.Count)
                   End Sub)
        ' The icon cache is written by the time the first run has closed.
        Assert.True(File.Exists(BesideProgram(IconFileName)))
        ' With tool.sh deleted, the second start can only give the row its path key by reading the
        ' cache.
        File.Delete(BesideProgram("tool.sh"))
        RunProgram(Sub()
                       Assert.Equal(BesideProgram("tool.sh"), MainWindow.lstApps.Items(0).ImageKey)
                       ' Large icons loaded from the cache come back at 32 pixels wide.
                       Assert.Equal(32, MainWindow.imlIconsLarge.Images(0).Width)
                       ' Rebuilding reads the icons from the files again; the next step runs only
                       ' once bgwLoadIcons is no longer busy, and by then the deleted file's row
                       ' has fallen back to "unknown.ico".
                       MainWindow.mnuMainRebuildIcons.PerformClick()
                       MainWindow.mnuMainRebuildIcons.PerformClick()
                   End Sub,
                   Sub() Assert.Equal("unknown.ico", MainWindow.lstApps.Items(0).ImageKey))
    End Sub

    <Fact>
    Sub About_ShowsVersionAndProgramDrive()
        StartClean()
        Dim strAbout As String = ""
        RunProgram(Sub() MainWindow.AboutToolStripMenuItem.PerformClick(),
                   Sub()
                       strAbout = MessageText()
                       Press("OK")
                   End Sub)
        Assert.StartsWith("Autorun Menu v" & Common.ProgVersion & vbNewLine, strAbout)
        ' The About text names ProgDrive on a line of its own.
        Assert.Contains("Program drive: " & ProgDrive & vbNewLine, strAbout)
    End Sub

    <Fact>
    Sub Selection_ShowsTheShortenedPathAndTheItemsDrive()
        StartClean(SavedEntries("tool.sh", "missing.sh"))
        ' The second entry is given a UNC path so that selecting it shows the shortened status
        ' text.
        Settings.INIWrite("AppData", "Path2", "\\server\share\tool.sh")
        RunProgram(Sub() MainWindow.lstApps.Items(0).Selected = True,
                   Sub()
                       ' The browse-drive items are relabelled for the selected item's drive, here
                       ' the root "/".
                       Assert.Equal("Browse /", MainWindow.mnuContextBrowseDrive.Text)
                       Assert.Equal("Browse /", MainWindow.mnuMainToolsBrowseDrive.Text)
                       MainWindow.lstApps.Items(1).Selected = True
                   End Sub,
                   Sub() Assert.Equal("server > share > tool.sh", MainWindow.stsBarStatus.Text))
    End Sub

    <Fact>
    Sub Closing_KeepsWindowBoundsAndColumnWidths()
        StartClean()
        RunProgram(Sub()
                       ' The changes are made during the run; RunProgram closes the window after
                       ' the last step, and closing stores them.
                       MainWindow.Bounds = New Rectangle(30, 40, 700, 450)
                       MainWindow.lstApps.Columns(0).Width = 123
                   End Sub)
        ' Window Left, Top, Width and Height, and the first column's width, come back as the
        ' strings written on close.
        Assert.Equal({"30", "40", "700", "450", "123"}, {Saved("Main", "Window Left"), Saved("Main", "Window Top"), Saved("Main", "Window Width"), Saved("Main", "Window Height"), Saved("AppList", "Column1Width")})
    End Sub
End Class
