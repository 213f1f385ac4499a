Namespace Controls
    ''' <summary>
    ''' A NumericUpDown whose Value can be empty (Nothing) when IsNullable is set. When the setting
    ''' is on, the up and down arrow keys leave the value alone.
    ''' </summary>
    Public Class NumericUpDownX
        Inherits NumericUpDown

        Private _isNull As Boolean

        Public Property IsNullable As Boolean

        ''' <summary>
        ''' Shadows the base Value: Nothing when the field is empty. Setting Nothing on a field that
        ''' is not nullable keeps its value.
        ''' </summary>
        Public Shadows Property Value As Decimal?
            Get
                If _isNull Then Return Nothing
                Return MyBase.Value
            End Get
            Set(ByVal value As Decimal?)
                If value.HasValue Then
                    Dim wasNull As Boolean = _isNull
                    _isNull = False
                    If MyBase.Value = value.Value Then
                        Me.UpdateEditText()
                        If wasNull Then Me.OnValueChanged(EventArgs.Empty)
                    Else
                        MyBase.Value = value.Value
                    End If
                ElseIf IsNullable AndAlso Not _isNull Then
                    _isNull = True
                    Me.UpdateEditText()
                    Me.OnValueChanged(EventArgs.Empty)
                End If
            End Set
        End Property

        Protected Overrides Sub UpdateEditText()
            If Me.UserEdit AndAlso (_isNull OrElse (IsNullable AndAlso Me.Text.Trim().Length = 0)) Then
                ' mono updates the text of a field being left before validating it: text typed
                ' into an empty field, or a field emptied, is validated, not given the old value back.
                ' Cleared first: text that is no number comes back here from ValidateEditText.
                Me.UserEdit = False
                Me.ValidateEditText()
            ElseIf _isNull Then
                Me.ChangingText = True
                Me.Text = String.Empty
            Else
                MyBase.UpdateEditText()
            End If
            ' No TextChanged clears the flag when the text written is the one already shown: the
            ' user's next single change would not count as an edit.
            Me.ChangingText = False
        End Sub

        ''' <summary>
        ''' An emptied nullable field becomes Nothing; typed text gives the field a value again.
        ''' </summary>
        Protected Overrides Sub ValidateEditText()
            If IsNullable AndAlso Me.Text.Trim().Length = 0 Then
                Me.Value = Nothing
            ElseIf _isNull Then
                Dim typed As Decimal
                If Decimal.TryParse(Me.Text, typed) Then
                    Me.Value = Math.Max(Me.Minimum, Math.Min(Me.Maximum, typed))
                Else
                    Me.UpdateEditText()
                End If
            Else
                MyBase.ValidateEditText()
            End If
        End Sub

        Public Overrides Sub UpButton()
            If _isNull Then
                Me.Value = Me.Minimum
            Else
                MyBase.UpButton()
            End If
        End Sub

        Public Overrides Sub DownButton()
            If _isNull Then
                Me.Value = Me.Minimum
            Else
                MyBase.DownButton()
            End If
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If (keyData = Keys.Up OrElse keyData = Keys.Down) AndAlso Program.AppSettings.DisableDefaultUpDownBehaviour Then
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

    End Class
End Namespace
