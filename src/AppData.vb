''' <summary>
''' The saved list of entries, kept in the settings file: section "AppData" holds the count and,
''' for each entry n from 1, the keys Name n, Type n, Path n and CommandLine n.
''' </summary>
Public Class AppData
    Private Const INISection As String = "AppData"
    ''' <summary>
    ''' Four strings per entry (name, type, path, command line) in the order of lstApps.Items;
    ''' Nothing until a list has been saved.
    ''' </summary>
    Public strAppData As List(Of String) = Nothing
    Public strAppDataTypes As New List(Of String)

    ''' <summary>
    ''' Records the type once and, when bolAddGroup is set, gives the list a group named after it
    ''' (headed strHeader, or the type when that is Nothing) if it has none yet.
    ''' </summary>
    Public Sub AddType(ByVal strType As String, ByVal bolAddGroup As Boolean, ByVal lstList As ListView, Optional ByVal strHeader As String = Nothing)
        If Not strAppDataTypes.Contains(strType) Then strAppDataTypes.Add(strType)
        If bolAddGroup AndAlso lstList.Groups(strType) Is Nothing Then
            lstList.Groups.Add(New ListViewGroup(strType, If(strHeader, strType)))
        End If
    End Sub
    Public Function LoadAppData(ByVal lstList As ListView) As Integer
        Dim intCount As Integer = Settings.INIRead(INISection, "Count", -1, False, False)
        If intCount = -1 Then Return 0
        strAppData = New List(Of String)
        For i As Integer = 1 To intCount
            Dim appitem As New ListViewItem(CStr(Settings.INIRead(INISection, "Name" & i, "", False, False)))
            Dim strType As String = Settings.INIRead(INISection, "Type" & i, "", False, False)
            appitem.Tag = Settings.INIRead(INISection, "Path" & i, "", False, False)
            appitem.SubItems.Add(CStr(Settings.INIRead(INISection, "CommandLine" & i, "", False, False)))
            Call AddType(strType, True, lstList, Nothing)
            appitem.Group = lstList.Groups(strType)
            lstList.Items.Add(appitem)
            strAppData.AddRange({appitem.Text, strType, appitem.Tag, appitem.SubItems(1).Text})
        Next
        Return intCount
    End Function
    ''' <summary>
    ''' Saves the rows in their current order and brings strAppData to the same order.
    ''' </summary>
    Public Sub SaveAppData(ByVal lstList As ListView)
        strAppData = New List(Of String)
        For Each appitem As ListViewItem In lstList.Items
            strAppData.AddRange({appitem.Text, If(appitem.Group Is Nothing, "", appitem.Group.Name), appitem.Tag, appitem.SubItems(1).Text})
        Next
        Settings.INIWrite(INISection, "Count", lstList.Items.Count)
        For i As Integer = 1 To lstList.Items.Count
            Settings.INIWrite(INISection, "Name" & i, strAppData(4 * i - 4))
            Settings.INIWrite(INISection, "Type" & i, strAppData(4 * i - 3))
            Settings.INIWrite(INISection, "Path" & i, strAppData(4 * i - 2))
            Settings.INIWrite(INISection, "CommandLine" & i, strAppData(4 * i - 1))
        Next
    End Sub
End Class
