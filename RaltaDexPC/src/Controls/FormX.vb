Namespace Controls
    ''' <summary>
    ''' The base of the program's forms: when the setting is on, Enter moves to the next field.
    ''' A multi-line text box and a button keep their own Enter.
    ''' </summary>
    Public Class FormX
        Inherits Form

        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If keyData = Keys.Enter AndAlso Program.AppSettings.UseEnterForNextControl Then
                Dim active As Control = Me.ActiveControl
                While TypeOf active Is ContainerControl AndAlso CType(active, ContainerControl).ActiveControl IsNot Nothing
                    active = CType(active, ContainerControl).ActiveControl
                End While
                Dim multiline As Boolean = TypeOf active Is TextBoxBase AndAlso CType(active, TextBoxBase).Multiline
                If active IsNot Nothing AndAlso Not multiline AndAlso Not TypeOf active Is ButtonBase Then
                    Me.SelectNextControl(active, True, True, True, True)
                    Return True
                End If
            End If
            Return MyBase.ProcessDialogKey(keyData)
        End Function

    End Class
End Namespace
