' The example host's start: shows the shell window, which loads the module.
Module Program

    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New ShellForm())
    End Sub

End Module
