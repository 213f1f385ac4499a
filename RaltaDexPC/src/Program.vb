Imports System.Globalization
Imports System.Threading

''' <summary>
''' The program's start: loads the settings, sets the UI language from them and opens the main window.
''' </summary>
Public Class Program

    ''' <summary>
    ''' The user's settings, loaded at start and written by Config.Save().
    ''' </summary>
    Public Shared Property AppSettings As Config = New Config()

    <STAThread()>
    Public Shared Sub Main()
        AppSettings = Config.Load()
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(AppSettings.Language)
        BLL.Database.CacheReferenceData = AppSettings.EnableRefDataCaching
        BLL.Database.Open(IO.Path.Combine(Application.StartupPath, "RaltaDex.db"))
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New Forms.Start())
    End Sub

End Class
