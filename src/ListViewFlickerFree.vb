''' <summary>
''' A ListView that paints through a double buffer, so the list does not flicker while it redraws.
''' </summary>
Public Class ListViewFlickerFree
    Inherits ListView

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub
End Class
