Imports RaltaDex.PC.Controls

Public Class NumericUpDownXTests

    <Fact>
    Public Sub NullableValueEmptiesAndFillsAgain()
        Using nud As New NumericUpDownX()
            nud.Maximum = 100D
            nud.IsNullable = True
            Dim changes As Integer = 0
            ' Counts the ValueChanged raises: emptying the field and then setting 0 should make
            ' two.
            AddHandler nud.ValueChanged, Sub() changes += 1
            nud.Value = Nothing
            Assert.False(nud.Value.HasValue)
            Assert.Equal(String.Empty, nud.Text)
            nud.Value = 0D
            Assert.Equal(0D, nud.Value.Value)
            Assert.Equal(2, changes)
            nud.IsNullable = False
            ' Once the field is not nullable, assigning Nothing leaves the last value, 0, in
            ' place.
            nud.Value = Nothing
            Assert.Equal(0D, nud.Value.Value)
        End Using
    End Sub

    ''' <summary>
    ''' Typing goes to the inner text box; mono's NumericUpDown then reads it when the field loses focus.
    ''' </summary>
    Private Class TypedNumericUpDownX
        Inherits NumericUpDownX
        Public Sub TypeAndLeave(ByVal text As String)
            ' Single expects exactly one inner TextBox. The text is written there directly,
            ' without going through Value.
            Me.Controls.OfType(Of TextBox)().Single().Text = text
            Me.OnLostFocus(EventArgs.Empty)
        End Sub
    End Class

    <Fact>
    Public Sub TextTypedIntoAnEmptyFieldIsReadWhenTheFieldIsLeft()
        Using nud As New TypedNumericUpDownX()
            nud.Maximum = 100D
            nud.DecimalPlaces = 1
            nud.IsNullable = True
            nud.Value = Nothing
            ' A lone "." is not a number, so the field stays empty rather than becoming 0.
            nud.TypeAndLeave(".")
            Assert.Null(nud.Value)
            nud.TypeAndLeave("7.3")
            Assert.Equal(7.3D, nud.Value)
        End Using
    End Sub

    <Fact>
    Public Sub EmptiedFieldLeftOnAFormHasNoValue()
        Using form As New Form(), nud As New NumericUpDownX(), other As New TextBox()
            nud.IsNullable = True
            nud.DecimalPlaces = 1
            nud.Value = 8.4D
            ' The text box is placed below the field so focus has somewhere to move to.
            other.Top = 40
            form.Controls.AddRange({nud, other})
            form.Show()
            Dim changes As Integer = 0
            AddHandler nud.ValueChanged, Sub() changes += 1
            Dim typeAndLeave = Sub(text As String)
                                   nud.Focus()
                                   nud.Controls.OfType(Of TextBox)().Single().Text = text
                                   other.Focus()
                                   ' DoEvents processes the pending focus messages, so the leave
                                   ' handling finishes before the asserts run.
                                   Application.DoEvents()
                               End Sub
            typeAndLeave(String.Empty)
            Assert.Null(nud.Value)
            Assert.Equal(1, changes)
            ' A typed number is written again with its own text when the field is left: the next single change still counts.
            typeAndLeave("18.4")
            typeAndLeave("9")
            Assert.Equal(9D, nud.Value)
            typeAndLeave("18.4")
            ' Emptying the field after a number clears its value again.
            typeAndLeave(String.Empty)
            Assert.Null(nud.Value)
        End Using
    End Sub

End Class
