''' <summary>
''' The program's start: the default instance of the Main window, which AppDetail and Globals reach.
''' </summary>
Module Program
    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(My.Forms.Main)
    End Sub
End Module
