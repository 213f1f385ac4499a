''' <summary>
''' Each test works on its own copy of the shipped database, with first-start settings.
''' </summary>
Public MustInherit Class DatabaseTest
    Implements IDisposable

    Private ReadOnly _file As String = IO.Path.GetTempFileName()

    Protected Sub New()
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RaltaDex.db"), _file, True)
        RaltaDex.BLL.Database.Open(_file)
        RaltaDex.PC.Program.AppSettings = New RaltaDex.PC.Config()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        RaltaDex.DAL.DBHelper.DisposeConnection()
        IO.File.Delete(_file)
    End Sub

End Class
