''' <summary>
''' The program's start: it opens the main window.
''' </summary>
Module Start

    Public Sub Main()
        Current_Software_path = Application.StartupPath
        Application.EnableVisualStyles()
        Application.Run(New Hauptfenster())
    End Sub

End Module
