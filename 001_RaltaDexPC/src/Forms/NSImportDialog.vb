Namespace Forms
    ''' <summary>
    ''' Maps the columns of an imported file onto the fields of a survey record.
    ''' </summary>
    Public Class NSImportDialog
        Inherits Controls.FormX

        Public Sub New(ByVal columns As List(Of String))
            Throw New NotImplementedException("NS import and export of surveys")
        End Sub

        Public ReadOnly Property Mappings As Dictionary(Of String, String)

    End Class
End Namespace
