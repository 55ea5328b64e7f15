''' <summary>
''' The program's start: the settings stand for what the login and menu hand the screen, and a
''' document number on the command line opens that document.
''' </summary>
Module Startup
    Public Sub Main(ByVal args() As String)
        LoadSettings()
        If args.Length > 0 Then sLinkDoc = args(0)
        Application.EnableVisualStyles()
        Application.Run(New OEUpdtSLS)
    End Sub
End Module
