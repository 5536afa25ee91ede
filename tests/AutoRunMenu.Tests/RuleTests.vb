''' <summary>
''' The path rules in Globals, as the jobs use them.
''' </summary>
Public Class PathRuleTests
    ''' <summary>
    ''' Runs the test as if the program ran from strProgPath.
    ''' </summary>
    Private Sub RunFrom(strProgPath As String, test As Action)
        ' ProgDrive is derived from ProgPath, so both are set together here, and both are restored
        ' in Finally even when the test fails, leaving later tests with the real values.
        Dim strOldPath As String = ProgPath
        ProgPath = strProgPath
        ProgDrive = GetProgDrive()
        Try
            test()
        Finally
            ProgPath = strOldPath
            ProgDrive = GetProgDrive()
        End Try
    End Sub

    <Fact>
    Sub ProgramDriveAndRemap_ForDriveLetterAndUNC()
        ' For a drive-letter path, ProgDrive is "E:\", and remapping swaps "F:\" for it; a bare
        ' "F:" with no backslash after it is returned unchanged.
        RunFrom("E:\Menu\", Sub()
                                Assert.Equal("E:\", ProgDrive)
                                Assert.Equal("E:\Apps\x.exe", ReplacePathWithProgDrive("F:\Apps\x.exe"))
                                Assert.Equal("F:", ReplacePathWithProgDrive("F:"))
                            End Sub)
        ' For a UNC path, ProgDrive is "\\server\share\", and remapping swaps the old server and
        ' share for it while keeping "Apps\x.exe".
        RunFrom("\\srv\share\menu\", Sub()
                                         Assert.Equal("\\srv\share\", ProgDrive)
                                         Assert.Equal("\\srv\share\Apps\x.exe", ReplacePathWithProgDrive("\\old\share\Apps\x.exe"))
                                     End Sub)
    End Sub

    <Fact>
    Sub FixPaths_FallBackToTheRemappedPath()
        ' The file has to exist so that the remapped path can be found.
        Directory.CreateDirectory(BesideProgram("sub"))
        File.WriteAllText(BesideProgram("sub/x.sh"), "")
        Dim strMoved As String = "Z" & BesideProgram("sub/x.sh").Substring(1)
        ' An existing path is kept as it is; the moved one falls back to ProgDrive followed by the
        ' rest of the path.
        Assert.Equal(BesideProgram("sub/x.sh"), FixFilePath(BesideProgram("sub/x.sh")))
        Assert.Equal(ProgDrive & "sub/x.sh", FixFilePath(strMoved))
        Assert.Equal(ProgDrive & "sub/x.sh", GetAppWorkingPath(strMoved))
        Assert.Equal(ProgDrive & "sub", FixFolderPath(Path.GetDirectoryName(strMoved)))
        ' When neither the path nor its remapping exists, the Fix functions return their input,
        ' but GetAppWorkingPath returns "".
        Assert.Equal("/nowhere/x.sh", FixFilePath("/nowhere/x.sh"))
        Assert.Equal("/nowhere", FixFolderPath("/nowhere"))
        Assert.Equal("", GetAppWorkingPath("/nowhere/x.sh"))
        Assert.Equal("", FixFilePath(""))
    End Sub

    <Fact>
    Sub ReplaceVariables_ReplacesAllSeven()
        ' With path "/a/Apps/tool.exe", each relative variable swaps the leading "/a/" for
        ' ProgDrive "/m\" (giving "/m\Apps" for %dir%), while each abs variable keeps the path as
        ' given.
        RunFrom("/m\", Sub() Assert.Equal("/m\ /m\Apps /a/Apps tool.exe .exe /m\Apps/tool.exe /a/Apps/tool.exe", ReplaceVariables("%drive% %dir% %dirabs% %file% %ext% %path% %pathabs%", "/a/Apps/tool.exe")))
    End Sub

    <Fact>
    Sub IndexOfNth_CountsFromZero()
        ' n counts matches from zero: in "a\b\c" the second backslash (n = 1) is at index 3;
        ' asking past the last match gives -1, and a negative n throws ArgumentException.
        Assert.Equal(3, IndexOfNth("a\b\c", "\", 1))
        Assert.Equal(-1, IndexOfNth("a\b", "\", 2))
        Assert.Throws(Of ArgumentException)(Function() IndexOfNth("a\b", "\", -1))
    End Sub

    <Fact>
    Sub StatusTexts_AreShortened()
        ' The string is cut to n characters and "..." is added, and only when it is longer than n.
        ' A UNC path becomes "... dir > file.exe", 18 characters for a limit of 20, and text with
        ' no separators stays whole past its limit.
        Assert.Equal("abc...", ShortenString("abcdef", 3))
        Assert.Equal("abc", ShortenString("abc", 3))
        Assert.Equal("... dir > file.exe", FormatStatusBarPath("\\srv\share\dir\file.exe", 20))
        Assert.Equal("abcdefghij", FormatStatusBarPath("abcdefghij", 5))
        ' 1610612736 is 1.5 × 1024³, so it reads as "1.5 GB"; below 1024 the value is shown in
        ' bytes.
        Assert.Equal("1.5 GB", Common.ConvertBytes(1610612736))
        Assert.Equal("500 bytes", Common.ConvertBytes(500))
    End Sub
End Class

Public Class ListRuleTests
    ''' <summary>
    ''' Each item carries its sort text in its second column, and Math.Sign reduces the comparer's
    ''' result to -1, 0 or 1.
    ''' </summary>
    Private Function Compare(order As SortOrder, strX As String, strY As String) As Integer
        Return Math.Sign(New ListViewItemComparer(order).Compare(New ListViewItem({"", strX}), New ListViewItem({"", strY})))
    End Function

    <Fact>
    Sub Comparer_OrdersNumbersDatesAndTextBothWays()
        ' "10" sorts after "9" as a number, although as text it would sort first; the dates are
        ' ordered by date even though "1" comes before "2" as text; descending reverses each
        ' result.
        Assert.Equal(1, Compare(SortOrder.Ascending, "10", "9"))
        Assert.Equal(1, Compare(SortOrder.Ascending, "1 March 2021", "2 January 2020"))
        Assert.Equal(-1, Compare(SortOrder.Ascending, "a", "b"))
        Assert.Equal(-1, Compare(SortOrder.Descending, "10", "9"))
        Assert.Equal(-1, Compare(SortOrder.Descending, "1 March 2021", "2 January 2020"))
        Assert.Equal(1, Compare(SortOrder.Descending, "a", "b"))
    End Sub

    <Fact>
    Sub AppData_SavesAndLoadsInListOrder()
        ' The settings file is removed first, so Load reads only what this test's Save writes.
        StartClean()
        Dim saved As New AppData
        Dim lstSaved As New ListView
        For Each strName In {"b", "a"}
            saved.AddType(If(strName = "b", "", "Tools"), True, lstSaved, Nothing)
            Dim appitem As New ListViewItem({strName, "-" & strName}) With {.Tag = "/x/" & strName}
            appitem.Group = lstSaved.Groups(If(strName = "b", "", "Tools"))
            lstSaved.Items.Add(appitem)
        Next
        ' Adding "Tools" a second time is ignored: the type list keeps two entries and the list
        ' keeps two groups.
        saved.AddType("Tools", True, lstSaved, Nothing)
        saved.SaveAppData(lstSaved)
        Dim loaded As New AppData
        Dim lstLoaded As New ListView
        Assert.Equal(2, loaded.LoadAppData(lstLoaded))
        ' strAppData holds four strings per row in list order, and the empty type of "b" is kept
        ' as "" rather than dropped.
        Assert.Equal({"b", "", "/x/b", "-b", "a", "Tools", "/x/a", "-a"}, loaded.strAppData)
        Assert.Equal({"", "Tools"}, loaded.strAppDataTypes)
        Assert.Equal(2, lstLoaded.Groups.Count)
        Assert.Equal("", lstLoaded.Items(0).Group.Name)
        ' Saving an empty list writes Count=0, so Load returns 0 with strAppData an empty list; a
        ' fresh AppData, and a Load that finds no Count, leave it Nothing.
        lstSaved.Items.Clear()
        saved.SaveAppData(lstSaved)
        Dim emptied As New AppData
        Assert.Equal(0, emptied.LoadAppData(New ListView))
        Assert.Empty(emptied.strAppData)
        Assert.Null(New AppData().strAppData)
    End Sub

    <Fact>
    Sub IconCache_RoundTripsImagesAndRowKeys()
        Dim strCache As String = BesideProgram("test-cache.dat")
        Dim imlSaved As New ImageList With {.ImageSize = New Size(32, 32)}
        imlSaved.Images.Add("/x/a", New Bitmap(32, 32))
        imlSaved.Images.Add("unknown.ico", New Bitmap(32, 32))
        Dim lstSaved As New ListView
        lstSaved.Items.Add(New ListViewItem("a") With {.ImageKey = "/x/a"})
        lstSaved.Items.Add(New ListViewItem("b") With {.ImageKey = "unknown.ico"})
        Call New ImageSaveLoad().Save(strCache, imlSaved, lstSaved)
        ' The loaded list is 16×16 while the images were saved at 32×32, so the images take the
        ' size of the list they are added to.
        Dim imlLoaded As New ImageList With {.ImageSize = New Size(16, 16)}
        Dim lstLoaded As New ListView
        ' Load sets icon keys only by row index, so the rows must already exist in the same order.
        lstLoaded.Items.AddRange({New ListViewItem("a"), New ListViewItem("b")})
        Call New ImageSaveLoad().Load(strCache, imlLoaded, lstLoaded)
        Assert.Equal({"/x/a", "unknown.ico"}, imlLoaded.Images.Keys.Cast(Of String))
        Assert.Equal(16, imlLoaded.Images(0).Width)
        Assert.Equal({"/x/a", "unknown.ico"}, lstLoaded.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageKey))
        ' A file holding "x" cannot be read as a cache, so Load throws.
        File.WriteAllText(strCache, "x")
        Assert.ThrowsAny(Of Exception)(Sub() Call New ImageSaveLoad().Load(strCache, imlLoaded, lstLoaded))
    End Sub
End Class

Public Class SettingsRuleTests
    <Fact>
    Sub INI_RoundTripsEachTypeAndKeepsOtherLines()
        Dim strFile As String = BesideProgram("test.ini")
        File.Delete(strFile)
        Dim settingsFile As New INI(strFile)
        ' With no file, the default is returned unchanged, still an Integer.
        Assert.Equal(7, settingsFile.INIRead("S", "Int", 7, False, False))
        File.WriteAllLines(strFile, {"; note", "[Other]", "Int=1"})
        ' "Int=1" lies under [Other], and the search for a key stops at the next section header,
        ' so [S] has no such key and the default is returned.
        Assert.Equal("d", settingsFile.INIRead("S", "Int", "d", False, False))
        settingsFile.INIWrite("S", "Int", -1)
        settingsFile.INIWrite("S", "Bool", True)
        settingsFile.INIWrite("S", "Single", 8.25!)
        settingsFile.INIWrite("S", "Text", "a=b")
        ' Writing an existing key replaces its line in place, so Int holds 42 and is not repeated.
        settingsFile.INIWrite("S", "Int", 42)
        Assert.Equal(42, CInt(settingsFile.INIRead("S", "Int", 0, False, False)))
        Assert.True(CBool(settingsFile.INIRead("S", "Bool", False, False, False)))
        Assert.Equal(8.25!, CSng(settingsFile.INIRead("S", "Single", 0, False, False)))
        ' The value is everything after the first "=", so "a=b" survives the round trip.
        Assert.Equal("a=b", settingsFile.INIRead("S", "Text", "", False, False))
        Assert.Equal("d", settingsFile.INIRead("S", "None", "d", False, False))
        ' A new key in an existing section is inserted at that section's end, before [S]; the
        ' comment line stays in place.
        settingsFile.INIWrite("Other", "New", "x")
        Assert.Equal({"; note", "[Other]", "Int=1", "New=x", "[S]", "Int=42", "Bool=True", "Single=8.25", "Text=a=b"}, File.ReadAllLines(strFile))
    End Sub
End Class

''' <summary>
''' AppDetail's automatic name and type, and its UNC warning, as the user types a location.
''' </summary>
Public Class DetailRuleTests
    <Fact>
    Sub Location_FillsEmptyNameAndTypeAndWarnsOnceOfUNC()
        StartClean()
        Dim intWarnings As Integer = 0
        RunProgram(Sub() MainWindow.mnuMainFileAdd.PerformClick(),
                   Sub() Press("Cancel"),
                   Sub()
                       ' The name is typed first, so the location fills in only the empty type:
                       ' ".ZIP" gives Archive.
                       DetailWindow.txtName.Text = "Mine"
                       DetailWindow.txtLocation.Text = "/x/y.ZIP"
                       Assert.Equal({"Mine", "Archive"}, {DetailWindow.txtName.Text, DetailWindow.cboType.Text})
                       DetailWindow.txtLocation.Text = "/x/y.exe"
                       ' A type that is already filled is left alone when the extension changes.
                       Assert.Equal("Archive", DetailWindow.cboType.Text)
                       DetailWindow.cboType.Text = ""
                       ' An unknown extension leaves an empty type empty.
                       DetailWindow.txtLocation.Text = "/x/y.qqq"
                       Assert.Equal("", DetailWindow.cboType.Text)
                       ' The UNC warning opens as a dialog, so the next step runs inside it.
                       DetailWindow.txtLocation.Text = "\\srv\share\a.exe"
                   End Sub,
                   Sub()
                       Assert.StartsWith("Warning: UNC paths", MessageText)
                       intWarnings += 1
                       Press("OK")
                   End Sub,
                   Sub() DetailWindow.txtLocation.Text = "\\srv\share\b.exe",
                   Sub()
                       ' No second warning opens for the second UNC path, so the detail window is
                       ' still on top.
                       Assert.Same(DetailWindow, TopDialog)
                       DetailWindow.butClose.PerformClick()
                   End Sub)
        Assert.Equal(1, intWarnings)
    End Sub
End Class
