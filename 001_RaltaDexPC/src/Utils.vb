''' <summary>
''' Helpers shared by the forms: message boxes and text conversions.
''' </summary>
Public Class Utils

    Public Shared Sub ShowErrorBox(ByVal message As String)
        MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Shared Sub ShowWarningBox(ByVal message As String)
        MessageBox.Show(message, Resources.Texts._Label_Warning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Public Shared Function ShowQuestionBox(ByVal message As String) As DialogResult
        Return MessageBox.Show(message, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    ''' <summary>
    ''' Blank text is stored as Nothing.
    ''' </summary>
    Public Shared Function TextToNullableString(ByVal text As String) As String
        If text Is Nothing OrElse text.Trim().Length = 0 Then Return Nothing
        Return text
    End Function

    Public Shared Function NullableStringToText(ByVal value As String) As String
        If value Is Nothing Then Return String.Empty
        Return value
    End Function

    ''' <summary>
    ''' Whole months as years and months, for example 27 gives "2 years 3 months".
    ''' </summary>
    Public Shared Function GetLocalizedAgeFromMonths(ByVal months As Integer) As String
        Return String.Format(Resources.Texts._Label_Age_Year, months \ 12) & " " & String.Format(Resources.Texts._Label_Age_Month, months Mod 12)
    End Function

End Class
