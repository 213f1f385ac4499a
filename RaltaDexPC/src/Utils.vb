''' <summary>
''' Helpers shared by the forms: message boxes, text conversions, additional-data editors and import messages.
''' </summary>
Public Class Utils

    Public Shared Sub ShowErrorBox(ByVal message As String)
        MessageBox.Show(message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Shared Sub ShowWarningBox(ByVal message As String)
        MessageBox.Show(message, Resources.Texts._Label_Warning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' The box offers only Yes and No, so callers receive one of those two results and can compare
    ''' against DialogResult.Yes.
    ''' </summary>
    Public Shared Function ShowQuestionBox(ByVal message As String) As DialogResult
        Return MessageBox.Show(message, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function

    ''' <summary>
    ''' Blank text is stored as Nothing.
    ''' </summary>
    Public Shared Function TextToNullableString(ByVal text As String) As String
        ' Whitespace-only text such as "   " counts as blank. Non-blank text comes back untrimmed,
        ' so its leading and trailing spaces are kept.
        If text Is Nothing OrElse text.Trim().Length = 0 Then Return Nothing
        Return text
    End Function

    Public Shared Function NullableStringToText(ByVal value As String) As String
        ' This is the display side of TextToNullableString: a missing value fills a text box as
        ' empty text.
        If value Is Nothing Then Return String.Empty
        Return value
    End Function

    ''' <summary>
    ''' Whole months as years and months, for example 27 gives "2 years 3 months".
    ''' </summary>
    Public Shared Function GetLocalizedAgeFromMonths(ByVal months As Integer) As String
        ' Integer division gives the years and Mod the remaining months: 27 \ 12 = 2 and 27 Mod 12
        ' = 3. Both parts are always formatted, even when one is zero, and a negative count gives
        ' negative parts.
        Return String.Format(Resources.Texts._Label_Age_Year, months \ 12) & " " & String.Format(Resources.Texts._Label_Age_Month, months Mod 12)
    End Function

    Public Shared Function GetLocalizedIndicatorName(ByVal ind As BLL.Indicator) As String
        Select Case ind
            Case BLL.Indicator.WeightForAge
                Return Resources.Texts._Label_W4A
            Case BLL.Indicator.HeightForAge
                Return Resources.Texts._Label_LH4A
            ' Every indicator other than weight-for-age and height-for-age gets the BMI label,
            ' including any value not named in the enum.
            Case Else
                Return Resources.Texts._Label_BMI4A
        End Select
    End Function

    ''' <summary>
    ''' Adds one editor per additional variable to the panel; the links returned go to SaveAddDataFromControls.
    ''' </summary>
    Public Shared Function CreateAddDataControls(ByVal container As Panel, ByVal data As BLL.Core.Data.AdditionalData) As Dictionary(Of BLL.Core.Data.Variable, Control)
        Dim links As New Dictionary(Of BLL.Core.Data.Variable, Control)
        ' Rows start 6 pixels down and are 26 pixels apart, with the label at x 6 and the editor
        ' at x 130. Each label sits 3 pixels lower so its text lines up with the editor's.
        Dim top As Integer = 6
        For Each v As BLL.Core.Data.Variable In data.Variables
            Dim label As New Label()
            label.Text = v.Descriptor.Name
            label.AutoEllipsis = True
            label.SetBounds(6, top + 3, 120, 20)
            Dim editor As Control
            Select Case v.Descriptor.DataType
                Case BLL.Core.Data.VariableType.Number
                    Dim nud As New Controls.NumericUpDownX()
                    nud.IsNullable = True
                    nud.DecimalPlaces = 2
                    ' The widest Decimal range lets any stored number be shown without being
                    ' limited by the control's range. Two decimal places are displayed.
                    nud.Minimum = Decimal.MinValue
                    nud.Maximum = Decimal.MaxValue
                    nud.Value = CType(v.Value, Decimal?)
                    editor = nud
                Case BLL.Core.Data.VariableType.Date
                    Dim dtp As New Controls.NullableDateTimePicker()
                    dtp.Value = CType(v.Value, Date?)
                    editor = dtp
                Case BLL.Core.Data.VariableType.YesNo
                    Dim cb As New CheckBox()
                    ' A missing value shows as unchecked, so saving afterwards stores False where
                    ' there was no value.
                    cb.Checked = v.Value IsNot Nothing AndAlso CBool(v.Value)
                    editor = cb
                Case Else
                    editor = New TextBox()
                    editor.Text = CStr(v.Value)
            End Select
            editor.SetBounds(130, top, 180, 20)
            container.Controls.Add(label)
            container.Controls.Add(editor)
            ' Dictionary.Add throws on a repeated key, so each variable in data.Variables must be
            ' a distinct object.
            links.Add(v, editor)
            top += 26
        Next
        ' Turning on AutoScroll lets the panel scroll when the rows reach past its height.
        container.AutoScroll = True
        Return links
    End Function

    ''' <summary>
    ''' Writes each editor's value into its variable; an empty editor gives no value.
    ''' </summary>
    Public Shared Sub SaveAddDataFromControls(ByVal links As Dictionary(Of BLL.Core.Data.Variable, Control))
        For Each link As KeyValuePair(Of BLL.Core.Data.Variable, Control) In links
            ' Each cast assumes the editor was built by CreateAddDataControls for the same
            ' DataType. If a variable's type changed between the two calls, the cast would fail.
            Select Case link.Key.Descriptor.DataType
                Case BLL.Core.Data.VariableType.Number
                    link.Key.Value = CType(link.Value, Controls.NumericUpDownX).Value
                Case BLL.Core.Data.VariableType.Date
                    link.Key.Value = CType(link.Value, Controls.NullableDateTimePicker).Value
                Case BLL.Core.Data.VariableType.YesNo
                    link.Key.Value = CType(link.Value, CheckBox).Checked
                Case Else
                    ' Blank text is saved as Nothing rather than an empty string.
                    link.Key.Value = TextToNullableString(link.Value.Text)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Tells why the file could not be imported.
    ''' </summary>
    Public Shared Sub DisplayImportError(ByVal fileName As String, ByVal ex As BLL.Tools.ImportExport.ImportException)
        ' Missing and invalid fields also name the offending field through ex.FieldName. Any other
        ' failure type falls back to the general file-error text under the file name.
        Select Case ex.FailureType
            Case BLL.Tools.ImportExport.ImportFailureType.Structure
                ShowErrorBox(String.Format(Resources.Texts._MsgImport_ImportFailedStructure, fileName))
            Case BLL.Tools.ImportExport.ImportFailureType.MissingField
                ShowErrorBox(String.Format(Resources.Texts._MsgImport_ImportFailedMissingField, fileName, ex.FieldName))
            Case BLL.Tools.ImportExport.ImportFailureType.InvalidField
                ShowErrorBox(String.Format(Resources.Texts._MsgImport_ImportFailedInvalidField, fileName, ex.FieldName))
            Case Else
                ShowErrorBox(fileName & ControlChars.NewLine & Resources.Texts._Msg_FileError)
        End Select
    End Sub

    ''' <summary>
    ''' Warns that rows were skipped and lists the first ten values in error.
    ''' </summary>
    Public Shared Sub DisplayImportWarningRows(ByVal fileName As String, ByVal errors As BLL.Tools.ImportExport.ImportFieldError())
        Dim message As String = String.Format(Resources.Texts._MsgImport_ImportWarningRows, fileName) & ControlChars.NewLine _
            & ControlChars.NewLine & Resources.Texts._MsgImport_InfoDetails
        ' At most ten entries are listed. For example, with 14 errors ten lines appear and a final
        ' "..." line signals that more were left out.
        For Each fieldError As BLL.Tools.ImportExport.ImportFieldError In errors.Take(10)
            message &= ControlChars.NewLine & String.Format(Resources.Texts._MsgImport_Line, fieldError.Line) & " - " _
                & String.Format(Resources.Texts._MsgImport_Field, fieldError.Field)
        Next
        If errors.Length > 10 Then message &= ControlChars.NewLine & "..."
        ShowWarningBox(message)
    End Sub

    ''' <summary>
    ''' Warns that values of the additional fields were cut.
    ''' </summary>
    Public Shared Sub DisplayImportWarningFields(ByVal fileName As String)
        ' The second format argument puts the length limit applied to imported text values into
        ' the message.
        ShowWarningBox(String.Format(Resources.Texts._MsgImport_ImportWarningFields, fileName, BLL.Core.Survey.MaxImportedTextLength))
    End Sub

    ''' <summary>
    ''' Shows the file in the spreadsheet program, through its automation object.
    ''' </summary>
    Public Shared Sub OpenExcel(ByVal fileName As String)
        ' The automation server is found by its ProgID and bound late, so CreateObject throws when
        ' no such server is registered.
        Dim spreadsheet As Object = CreateObject("Excel.Application")
        spreadsheet.Workbooks.Open(fileName)
        ' The window is made visible only after the workbook has loaded, so the user sees the file
        ' already open.
        spreadsheet.Visible = True
    End Sub

End Class
