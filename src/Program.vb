''' <summary>
''' The start: the settings screen, on the folder given on the command line. The program runs until
''' the settings screen closes, or after that the table window it opened.
''' </summary>
Module Program

    Friend Context As ApplicationContext

    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Context = New ApplicationContext(New Settings)
        Application.Run(Context)
    End Sub

End Module
