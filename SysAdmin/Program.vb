Imports SysAdmin.Controls

Module Program

    ''' <summary>
    ''' The start: loads the settings, fills the domain list, applies the theme and shows the main window.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        Dim config As New ConfigSettings()
        config.Load()
        modGlobal.Domains = New ActiveDirectory.AD().GetDomainList()
        Dim app As New System.Windows.Application()
        modGlobal.SelectedTheme = Settings.Theme
        app.Run(New MainWindow())
    End Sub

End Module
