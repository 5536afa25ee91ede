''' <summary>
''' A plain holder that pairs an icon with a string key and an integer row; all three properties are
''' untyped Object, so values are stored unchecked.
''' </summary>
Public Class ImlIcon
    Private theIcon As Icon = Nothing
    Private theKey As String = ""
    Private theRow As Integer = 0

    Public Property Icon
        Get
            Return theIcon
        End Get
        Set(ByVal value)
            theIcon = value
        End Set
    End Property
    Public Property Key
        Get
            Return theKey
        End Get
        Set(ByVal value)
            theKey = value
        End Set
    End Property
    Public Property Row
        Get
            Return theRow
        End Get
        Set(ByVal value)
            theRow = value
        End Set
    End Property

End Class
