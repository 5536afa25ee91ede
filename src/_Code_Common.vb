''' <summary>
''' Saves and restores each form's size and position through Settings under the form's Name, sorts
''' ListView items by a combined text key, and supplies shared path, version and size-formatting
''' helpers. PersistForm holds one form: LoadSettings must run first, because SaveSettings writes
''' nothing until loading has set the loaded flag. Loading applies size before position, since the
''' centred fallback position is worked out from the form's current Width and Height. Only a form in
''' the Normal window state has its bounds written, so minimized or maximized bounds are never
''' stored.
''' </summary>
Public Class PersistForm

    Private _frmForm As Form
    Private _bolIsLoaded As Boolean = False  ' Serves for tracking whether a form has been loaded (Do not save or load settings until it has)

    Public Sub New(theForm As Form)
        _frmForm = theForm
    End Sub
    Public Property Form As Form
        Get
            Return _frmForm
        End Get
        Set(value As Form)
            _frmForm = value
        End Set
    End Property
    ''' <summary>
    ''' Size comes before position so the centring fallback uses the restored size. The loaded flag
    ''' is set even when a helper has caught an error and shown a message.
    ''' </summary>
    Public Sub LoadSettings()
        On Error Resume Next
        _formSizeLoad(_frmForm)
        _formPositionLoad(_frmForm)
        _bolIsLoaded = True
    End Sub
    ''' <summary>
    ''' Guarded by the loaded flag, so a form closed before LoadSettings ran cannot overwrite stored
    ''' values with its designer bounds.
    ''' </summary>
    Public Sub SaveSettings()
        On Error Resume Next
        If _bolIsLoaded Then
            _formPositionSave(_frmForm)
            _formSizeSave(_frmForm)
        End If
    End Sub
    Private Sub _formSizeSave(theForm As Form)
        Try
            If theForm.WindowState = FormWindowState.Normal Then
                ' Save this form's size.
                Settings.INIWrite(theForm.Name, "Window Width", theForm.Width)
                Settings.INIWrite(theForm.Name, "Window Height", theForm.Height)
            End If
        Catch ex As Exception
            MsgBox("Error saving form size for '" & theForm.Name & "': " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' A default of -1 means "use the form's current size" as the fallback passed to INIRead. The
    ''' stored value is applied unless it converts to -1, in which case the fallback is kept.
    ''' </summary>
    Private Sub _formSizeLoad(theForm As Form, Optional theDefaultHeight As Long = -1, Optional theDefaultWidth As Long = -1)
        Try
            Dim w As String
            Dim h As String
            ' Restore this form's size.
            If theDefaultHeight = -1 Then
                h = theForm.Height
            Else
                h = theDefaultHeight
            End If
            If theDefaultWidth = -1 Then
                w = theForm.Width
            Else
                w = theDefaultWidth
            End If
            ' CInt throws on a non-numeric stored value, which lands in the Catch and leaves the
            ' height unchanged.
            If CInt(Settings.INIRead(theForm.Name, "Window Height", h, False, False)) = -1 Then
                theForm.Height = h
            Else
                theForm.Height = Settings.INIRead(theForm.Name, "Window Height", h, False, False)
            End If
            If CInt(Settings.INIRead(theForm.Name, "Window Width", w, False, False)) = -1 Then
                theForm.Width = w
            Else
                theForm.Width = Settings.INIRead(theForm.Name, "Window Width", w, False, False)
            End If
        Catch ex As Exception
            theForm.ResumeLayout()
            MsgBox("Error loading form size for '" & theForm.Name & "': " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub _formPositionSave(theForm As Form)
        Try
            If theForm.WindowState = FormWindowState.Normal Then
                ' Save this form's location.
                Settings.INIWrite(theForm.Name, "Window Left", theForm.Left)
                Settings.INIWrite(theForm.Name, "Window Top", theForm.Top)
            End If
        Catch ex As Exception
            MsgBox("Error saving form position for '" & theForm.Name & "': " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' With no defaults the fallback centres the form on the primary screen. For example, a
    ''' 1920-pixel-wide screen and an 800-pixel-wide form give a left of 960 - 400 = 560.
    ''' </summary>
    Private Sub _formPositionLoad(theForm As Form, Optional defaultLeft As Long = -1, Optional defaultTop As Long = -1, Optional overrideAutoFix As Boolean = False)
        Try
            Dim lngLeft As Long
            Dim lngTop As Long

            If defaultLeft = -1 Then
                lngLeft = ((Screen.PrimaryScreen.Bounds.Width / 2) - (theForm.Width / 2))
            Else
                lngLeft = defaultLeft
            End If
            If defaultTop = -1 Then
                lngTop = ((Screen.PrimaryScreen.Bounds.Height / 2) - (theForm.Height / 2))
            Else
                lngTop = defaultTop
            End If

            ' Same -1 rule as the size loader. Top is restored before Left, and no CInt is applied
            ' to the value here.
            If Settings.INIRead(theForm.Name, "Window Top", lngTop, False, False) = -1 Then
                theForm.Top = lngTop
            Else
                theForm.Top = Settings.INIRead(theForm.Name, "Window Top", lngTop, False, False)
            End If
            If Settings.INIRead(theForm.Name, "Window Left", lngLeft, False, False) = -1 Then
                theForm.Left = lngLeft
            Else
                theForm.Left = Settings.INIRead(theForm.Name, "Window Left", lngLeft, False, False)
            End If
        Catch ex As Exception
            MsgBox("Error loading form position for '" & theForm.Name & "': " & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

End Class

''' <summary>
''' The key for each item joins the text of its second column with the item's own text, so every
''' item needs at least one subitem. For example, "2" and "0" give "20" and "3" and "1" give "31",
''' which compare as numbers, 20 &lt; 31. When both keys are not numeric, dates are tried next and
''' then plain strings.
''' </summary>
Class ListViewItemComparer
    Implements IComparer

    ''' <summary>
    ''' Any value other than Ascending, None included, sorts descending by swapping the operands.
    ''' </summary>
    Private m_SortOrder As SortOrder

    Public Sub New(ByVal sort_order As SortOrder)
        m_SortOrder = sort_order
    End Sub
    Public Function Compare(ByVal x As Object, ByVal y As Object) _
        As Integer Implements IComparer.Compare
        Dim item_x As ListViewItem = DirectCast(x, ListViewItem)
        Dim item_y As ListViewItem = DirectCast(y, ListViewItem)
        Dim string_x As String
        string_x = item_x.SubItems(1).Text & item_x.Text
        Dim string_y As String
        string_y = item_y.SubItems(1).Text & item_y.Text
        Dim result As Integer
        If m_SortOrder = SortOrder.Ascending Then
            If IsNumeric(string_x) And IsNumeric(string_y) Then
                result = CDbl(string_x).CompareTo(CDbl(string_y))
            ElseIf IsDate(string_x) And IsDate(string_y) Then
                result = DateTime.Parse(string_x).CompareTo(DateTime.Parse(string_y))
            Else
                result = String.Compare(string_x, string_y)
            End If
        Else
            If IsNumeric(string_x) And IsNumeric(string_y) Then
                result = CDbl(string_y).CompareTo(CDbl(string_x))
            ElseIf IsDate(string_x) And IsDate(string_y) Then
                result = DateTime.Parse(string_y).CompareTo(DateTime.Parse(string_x))
            Else
                result = String.Compare(string_y, string_x)
            End If
        End If
        Return result
    End Function
End Class

''' <summary>
''' Shared helpers: the program's folder and version, folder paths and readable sizes.
''' </summary>
Public NotInheritable Class Common
    ''' <summary>
    ''' The folder of the running program, ending in "\".
    ''' </summary>
    Public Shared ReadOnly ProgPath As String = ProperPath(IO.Path.GetDirectoryName(GetType(Common).Assembly.Location))
    Public Shared ReadOnly ProgVersion As String = GetType(Common).Assembly.GetName.Version.ToString

    ''' <summary>
    ''' The path ending in exactly one "\": "E:" gives "E:\".
    ''' </summary>
    Public Shared Function ProperPath(ByVal strPath As String) As String
        Return strPath.TrimEnd("\"c) & "\"
    End Function
    ''' <summary>
    ''' A size in the largest unit it reaches, to one decimal place: 1610612736 gives "1.5 GB".
    ''' </summary>
    Public Shared Function ConvertBytes(ByVal lngBytes As Long) As String
        Dim strUnits() As String = {"bytes", "KB", "MB", "GB", "TB"}
        Dim dblSize As Double = lngBytes
        Dim intUnit As Integer = 0
        ' The loop stops at TB, so 2^50 bytes gives "1024 TB". Values under 1024, negatives
        ' included, stay in bytes, so 512 gives "512 bytes".
        While dblSize >= 1024 And intUnit < strUnits.Length - 1
            dblSize /= 1024
            intUnit += 1
        End While
        ' Math.Round rounds halves to even. The number is joined to the unit text using the
        ' current culture's decimal separator.
        Return Math.Round(dblSize, 1) & " " & strUnits(intUnit)
    End Function
End Class
