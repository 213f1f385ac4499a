Imports RaltaDex.PC.Controls

Public Class NumericUpDownXTests

    <Fact>
    Public Sub NullableValueEmptiesAndFillsAgain()
        Using nud As New NumericUpDownX()
            nud.Maximum = 100D
            nud.IsNullable = True
            Dim changes As Integer = 0
            AddHandler nud.ValueChanged, Sub() changes += 1
            nud.Value = Nothing
            Assert.False(nud.Value.HasValue)
            Assert.Equal(String.Empty, nud.Text)
            nud.Value = 0D
            Assert.Equal(0D, nud.Value.Value)
            Assert.Equal(2, changes)
            nud.IsNullable = False
            nud.Value = Nothing
            Assert.Equal(0D, nud.Value.Value)
        End Using
    End Sub

End Class
