Imports RaltaDex.BLL.Core.Data

Namespace Forms
    ''' <summary>
    ''' Edits the list of additional variables; the list given is left as it is and the edited one is EditedData.
    ''' </summary>
    Public Class AdditionalDataDialog
        Inherits Controls.FormX

        Public Sub New(ByVal definition As List(Of VariableDescriptor))
            Throw New NotImplementedException("Nutritional survey (NS): surveys and their records")
        End Sub

        Public ReadOnly Property EditedData As List(Of VariableDescriptor)

    End Class
End Namespace
