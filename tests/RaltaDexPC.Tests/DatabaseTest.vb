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

    Protected Shared Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(owner), T)
    End Function

    ''' <summary>
    ''' Calls a handler (sender Nothing, empty EventArgs) or a private method with the arguments given.
    ''' </summary>
    Protected Shared Sub Run(ByVal owner As Object, ByVal name As String, ByVal ParamArray args As Object())
        If args.Length = 0 Then args = {Nothing, EventArgs.Empty}
        owner.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(owner, args)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        RaltaDex.DAL.DBHelper.DisposeConnection()
        IO.File.Delete(_file)
    End Sub

End Class
