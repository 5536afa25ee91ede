' Shared settings, paths and helper routines for the menu program. Paths are resolved against the
' program's own location: GetProgDrive takes the root of ProgPath, and ReplacePathWithProgDrive
' re-roots a stored path onto that root. FixFilePath, FixFolderPath, GetAppWorkingPath and
' ReplaceVariables build on that re-rooting. Module fields initialise in declaration order, so
' ProgPath must stay above ProgDrive, and ProgDrive above anything that relocates paths.
Imports System.Drawing.Imaging

Module Globals
    Public ProgPath As String = Common.ProgPath
    Public ProgDrive As String = GetProgDrive()
    Public SettingsFileName As String = "AutoRunMenuSettings.ini"
    ''' <summary>
    ''' Plain concatenation inserts no separator between ProgPath and the file name.
    ''' </summary>
    Public SettingsFilePath As String = ProgPath & SettingsFileName
    Public Settings As New INI(SettingsFilePath)
    Public IconFileName As String = "AutoRunMenuIconCache.dat"
    Public BackgroundImageFileName As String = "AutoRunMenuBackground.jpg"
    Public BackgroundImagePath As String = ProgPath & BackgroundImageFileName

    ''' <summary>
    ''' Draws the whole source image scaled into a new width by height bitmap, which the caller owns
    ''' and must dispose.
    ''' </summary>
    Public Function ResizeImage(ByVal image As Image, ByVal width As Integer, ByVal height As Integer) As Bitmap
        Dim rect As New Rectangle(0, 0, width, height)
        Dim newImage As New Bitmap(width, height)
        ' Mono's bitmaps carry no resolution (0), which SetResolution refuses.
        If image.HorizontalResolution > 0 Then newImage.SetResolution(image.HorizontalResolution, image.VerticalResolution)

        Using g As Graphics = Graphics.FromImage(newImage)
            g.CompositingMode = Drawing2D.CompositingMode.SourceCopy
            g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            Using wrapMode As New ImageAttributes
                ' Mirrored tiling supplies the edge pixels that bicubic sampling reads past the
                ' border, which keeps the outer rows from fading.
                wrapMode.SetWrapMode(Drawing2D.WrapMode.TileFlipXY)
                g.DrawImage(image, rect, 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, wrapMode)
            End Using
        End Using

        Return newImage
    End Function
    ''' <summary>
    ''' Returns -1 when no ready drive has exactly this name or the enumeration throws, so callers
    ''' must pass the name in the form DriveInfo.Name reports.
    ''' </summary>
    Public Function GetTotalFreeSpace(driveName As String) As Long
        Try
            For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
                If drive.IsReady AndAlso drive.Name = driveName Then
                    Return drive.TotalFreeSpace
                End If
            Next
            Return -1
        Catch ex As Exception
            Return -1
        End Try
    End Function
    Public Function AddQuotes(ByVal strString As String) As String
        Return ControlChars.Quote & strString & ControlChars.Quote
    End Function
    ''' <summary>
    ''' An index of -1 opens the dialog with blank fields, which marks a new entry; any other index
    ''' fills the fields from the arguments for editing that entry.
    ''' </summary>
    Public Sub ShowAppDetail(Optional ByVal intListIndex As Integer = -1, Optional ByVal strName As String = "", Optional ByVal strType As String = "", Optional ByVal strLocation As String = "", Optional ByVal strCommandLine As String = "")
        AppDetail.lstAppDataTypes = Main.MenuAppData.strAppDataTypes
        If intListIndex = -1 Then
            AppDetail.intListIndex = -1
            AppDetail.txtName.Text = ""
            AppDetail.cboType.Text = ""
            AppDetail.txtLocation.Text = ""
            AppDetail.txtCommandLine.Text = ""
            AppDetail.ShowDialog()
        Else
            AppDetail.intListIndex = intListIndex
            AppDetail.txtName.Text = strName
            AppDetail.cboType.Text = strType
            AppDetail.txtLocation.Text = strLocation
            AppDetail.txtCommandLine.Text = strCommandLine
            AppDetail.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Tries the path as given, then re-rooted on the program's drive; if neither exists, the
    ''' original is returned unchanged rather than an empty string.
    ''' </summary>
    Public Function FixFilePath(ByVal strPath As String) As String
        If Not strPath = "" Then
            If System.IO.File.Exists(strPath) Then Return strPath
            Dim newPath As String
            newPath = ReplacePathWithProgDrive(strPath)
            If System.IO.File.Exists(newPath) Then Return newPath
            Return strPath
        Else
            Return strPath
        End If
    End Function
    Public Function FixFolderPath(ByVal strPath As String) As String
        If Not strPath = "" Then
            If System.IO.Directory.Exists(strPath) Then Return strPath
            Dim newPath As String
            newPath = ReplacePathWithProgDrive(strPath)
            If System.IO.Directory.Exists(newPath) Then Return newPath
            Return strPath
        Else
            Return strPath
        End If
    End Function
    ''' <summary>
    ''' nth is zero-based, so for "\\server\share\x" with value "\" and nth 3, the offsets step 0,
    ''' 1, 8, 14 and 14 is returned.
    ''' </summary>
    Public Function IndexOfNth(ByVal str As String, ByVal value As String, Optional ByVal nth As Integer = 0) As Integer
        If nth < 0 Then Throw New ArgumentException("Can not find a negative index of substring in string. Must start with 0")

        Dim offset As Integer = str.IndexOf(value)
        For i As Integer = 0 To nth - 1
            If offset = -1 Then Return -1
            offset = str.IndexOf(value, offset + 1)
        Next

        Return offset
    End Function
    Public Function GetProgDrive() As String
        ' A UNC path's root runs up to the fourth backslash, e.g. "\\server\share"; otherwise it
        ' is everything before the first backslash, e.g. "C:" from "C:\Apps\".
        If ProgPath.Substring(0, 2) = "\\" Then
            Return Common.ProperPath(ProgPath.Substring(0, IndexOfNth(ProgPath, "\", 3)))
        Else
            Return Common.ProperPath(ProgPath.Substring(0, ProgPath.IndexOf("\")))
        End If
    End Function
    Public Function ReplacePathWithProgDrive(ByVal strPath As String) As String
        Try
            ' The cut length comes from ProgPath's root, not from strPath's own root; any
            ' exception, such as strPath being too short, returns strPath untouched.
            If ProgPath.Substring(0, 2) = "\\" Then
                Return ProgDrive & strPath.Substring(IndexOfNth(ProgPath, "\", 3) + 1)
            Else
                Return ProgDrive & strPath.Substring(ProgPath.IndexOf("\") + 1)
            End If
        Catch ex As Exception
            Return strPath
        End Try
    End Function
    Public Function ReplaceVariables(ByVal strTheString As String, ByVal strAppFullPath As String) As String
        ' The %dir% and %path% tokens are re-rooted onto the program drive, while %dirabs% and
        ' %pathabs% keep the location exactly as passed in.
        Return Replace(Replace(Replace(Replace(Replace(Replace(Replace(strTheString, "%drive%", ProgDrive), "%dir%", ReplacePathWithProgDrive(System.IO.Path.GetDirectoryName(strAppFullPath))), "%dirabs%", System.IO.Path.GetDirectoryName(strAppFullPath)), "%file%", System.IO.Path.GetFileName(strAppFullPath)), "%ext%", System.IO.Path.GetExtension(strAppFullPath)), "%path%", ReplacePathWithProgDrive(strAppFullPath)), "%pathabs%", strAppFullPath)
    End Function
    ''' <summary>
    ''' Same lookup as FixFilePath, except it returns an empty string when neither candidate exists.
    ''' </summary>
    Public Function GetAppWorkingPath(ByVal strPath As String) As String
        If Not System.IO.File.Exists(strPath) Then
            If Not System.IO.File.Exists(ReplacePathWithProgDrive(strPath)) Then
                Return ""
            Else
                Return ReplacePathWithProgDrive(strPath)
            End If
        Else
            Return strPath
        End If
    End Function

    ''' <summary>
    ''' The appended "..." can make the result up to three characters longer than intMaxLength.
    ''' </summary>
    Public Function ShortenString(ByVal strString As String, ByVal intMaxLength As Integer) As String
        If Len(strString) > intMaxLength Then
            Return Left(strString, intMaxLength) & "..."
        Else
            Return strString
        End If
    End Function

    Public Function FormatStatusBarPath(strText As String, Optional ByVal intMaxLength As Integer = 100) As String
        On Error Resume Next
        Dim strNewText As String
        Dim intIndex As Integer
        strNewText = strText
        If strNewText.StartsWith("\\") Then strNewText = strNewText.Substring(2)
        strNewText = Replace(strNewText, "\", " > ")
        ' The loop drops leading segments until the text fits, e.g. "a > b > c" becomes "... b >
        ' c" and then "... c". It stops early once no separator is left.
        While strNewText.Length >= intMaxLength
            intIndex = InStr(strNewText, " > ")
            If intIndex > 0 Then
                strNewText = "..." & strNewText.Substring(intIndex + 1)
            Else
                Exit While
            End If
        End While
        FormatStatusBarPath = strNewText
    End Function
End Module
