Imports System.IO

''' <summary>
''' Reads and writes keys of an INI file ([Section] headers followed by key=value lines). Every
''' other line of the file is kept as it is.
''' </summary>
Public Class INI
    Private _strFilePath As String

    Public Sub New(ByVal strFilePath As String)
        _strFilePath = strFilePath
    End Sub
    ''' <summary>
    ''' Returns the line index of the key, or -1; intSectionEnd is the index after the section's last
    ''' line, or -1 when the file has no such section.
    ''' </summary>
    Private Function FindKey(lstLines As List(Of String), strSection As String, strKey As String, ByRef intSectionEnd As Integer) As Integer
        Dim intSection As Integer = lstLines.FindIndex(Function(l) l.Trim.Equals("[" & strSection & "]", StringComparison.OrdinalIgnoreCase))
        intSectionEnd = -1
        If intSection = -1 Then Return -1
        For intSectionEnd = intSection + 1 To lstLines.Count - 1
            If lstLines(intSectionEnd).Trim.StartsWith("[") Then Exit For
            If lstLines(intSectionEnd).Split("="c)(0).Trim.Equals(strKey, StringComparison.OrdinalIgnoreCase) Then Return intSectionEnd
        Next
        Return -1
    End Function
    Private Function ReadLines() As List(Of String)
        If File.Exists(_strFilePath) Then Return File.ReadAllLines(_strFilePath).ToList
        Return New List(Of String)
    End Function
    ''' <summary>
    ''' Writes or replaces the key, creating the file and the section when they are missing.
    ''' </summary>
    Public Sub INIWrite(ByVal strSection As String, ByVal strKey As String, ByVal objValue As Object)
        Dim lstLines As List(Of String) = ReadLines()
        Dim intSectionEnd As Integer
        Dim intKey As Integer = FindKey(lstLines, strSection, strKey, intSectionEnd)
        Dim strLine As String = strKey & "=" & CStr(objValue)
        If intKey <> -1 Then
            lstLines(intKey) = strLine
        ElseIf intSectionEnd <> -1 Then
            lstLines.Insert(intSectionEnd, strLine)
        Else
            lstLines.Add("[" & strSection & "]")
            lstLines.Add(strLine)
        End If
        File.WriteAllLines(_strFilePath, lstLines)
    End Sub
    ''' <summary>
    ''' Returns the stored text, or objDefault when the file, section or key is missing. An empty
    ''' value also gives the default unless bolAllowEmpty is set, and bolWriteDefault stores the
    ''' default when it is returned.
    ''' </summary>
    Public Function INIRead(ByVal strSection As String, ByVal strKey As String, ByVal objDefault As Object, Optional ByVal bolWriteDefault As Boolean = False, Optional ByVal bolAllowEmpty As Boolean = False) As Object
        Dim lstLines As List(Of String) = ReadLines()
        Dim intKey As Integer = FindKey(lstLines, strSection, strKey, Nothing)
        If intKey <> -1 Then
            Dim strValue As String = lstLines(intKey).Substring(lstLines(intKey).IndexOf("=") + 1)
            If strValue <> "" Or bolAllowEmpty Then Return strValue
        End If
        If bolWriteDefault Then INIWrite(strSection, strKey, objDefault)
        Return objDefault
    End Function
End Class
