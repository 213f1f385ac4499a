Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core
Imports RaltaDex.PC.Controls
Imports RaltaDex.PC.Forms

''' <summary>
''' The survey window as a user drives it: its handlers are called as its controls would call them,
''' and the modal windows they open (record, options, filter and additional-data dialogs, message
''' boxes) are answered from Application.Idle. Each test works on its own copy of the database.
''' </summary>
Public Class NSMainTests
    Inherits DatabaseTest

    ''' <summary>
    ''' Pending answers, used in order by AnswerOpenWindow. Each pairs the window type to wait for
    ''' (Nothing for a message box) with the action to run on it. A step is dequeued only once a
    ''' matching visible window exists, so later steps wait behind earlier ones.
    ''' </summary>
    Private ReadOnly _steps As New Queue(Of KeyValuePair(Of Type, Action(Of Form)))
    ''' <summary>
    ''' Holds the first exception thrown while answering a window. Later ones are dropped, so
    ''' AssertAnswered reports the earliest cause.
    ''' </summary>
    Private _failure As Exception
    ''' <summary>
    ''' A test that closes and reopens the window replaces this field with a fresh NSMain, so
    ''' Dispose disposes the current one.
    ''' </summary>
    Private _main As NSMain

    Public Sub New()
        ' The handler is hooked before the main window opens, so any modal window shown from then
        ' on is answered. A modal dialog's message loop raises Application.Idle while the handler
        ' under test is still blocked, and that is when the queued actions run.
        AddHandler Application.Idle, AddressOf AnswerOpenWindow
        _main = OpenMain()
    End Sub

    Public Overrides Sub Dispose()
        ' Application.Idle is a shared event, so it is unhooked before disposing to stop it
        ' calling into a finished test.
        RemoveHandler Application.Idle, AddressOf AnswerOpenWindow
        _main.Dispose()
        MyBase.Dispose()
    End Sub

#Region "Driving the forms"

    Private Shared Function OpenMain() As NSMain
        Dim main As New NSMain()
        ' Shown modelessly, so its handlers can be called directly and the test keeps control
        ' between calls.
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' The next modal window of that type is answered by the action.
    ''' </summary>
    Private Sub Answer(Of T As Form)(ByVal action As Action(Of T))
        ' The typed action is wrapped in an Action(Of Form) with a cast, so steps for different
        ' window types can share one queue. AnswerOpenWindow passes only windows for which
        ' GetType(T).IsInstanceOfType holds, so the cast matches.
        _steps.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) action(CType(f, T))))
    End Sub

    Private Sub AnswerMessageBox(Optional ByVal result As DialogResult = DialogResult.OK)
        ' A Nothing key marks a message box. Setting DialogResult on a modal form closes it with
        ' that result, as pressing the matching button would.
        _steps.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(Nothing, Sub(f) f.DialogResult = result))
    End Sub

    Private Sub AnswerOpenWindow(ByVal sender As Object, ByVal e As EventArgs)
        ' With nothing queued the handler returns at once, so idle events outside an expected
        ' dialog do nothing.
        If _steps.Count = 0 Then Return
        Dim wanted As Type = _steps.Peek().Key
        ' Takes the last visible open form that matches, so with NSMain and a dialog both open the
        ' dialog is chosen. For Answer(Of Form) any form matches, so the file dialog, opened last,
        ' is the one taken. Message boxes are matched by their runtime type name.
        Dim window As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso
            If(wanted Is Nothing, f.GetType().Name = "MessageBoxForm", wanted.IsInstanceOfType(f)))
        ' No matching window yet: the step stays queued and is tried again at the next idle event.
        If window Is Nothing Then Return
        Try
            ' The step is dequeued before its action runs, so an action that throws is not retried
            ' on every idle event.
            Dim act As Action(Of Form) = _steps.Dequeue().Value
            act(window)
        Catch ex As Exception
            ' Only the first failure is kept. The window is closed so its modal loop ends and the
            ' blocked handler under test can return instead of hanging the test.
            _failure = If(_failure, ex)
            window.Close()
        End Try
    End Sub

    Private Sub AssertAnswered()
        ' An exception inside the Idle handler does not reach the test by itself, so it is
        ' rethrown here, on the test's own call.
        If _failure IsNot Nothing Then Throw New Exception("A dialog could not be answered", _failure)
        ' Every queued answer must have been used. A leftover step means an expected dialog never
        ' opened.
        Assert.Empty(_steps)
    End Sub

    ''' <summary>
    ''' Fills a new record in NSRecordDialog (visit today, birth date or an age in months) and saves it.
    ''' </summary>
    Private Sub AddRecord(ByVal birth As Date?, ByVal ageMonths As Decimal?, ByVal weight As Decimal, ByVal height As Decimal,
                          Optional ByVal oedema As Boolean = False, Optional ByVal village As String = Nothing)
        ' The answer is queued before tsbRecordsNew_Click runs, because that handler opens the
        ' record dialog modally and returns only after it closes.
        Answer(Of NSRecordDialog)(
            Sub(d)
                ' A fixed visit date makes ages from birth dates the same on every run; for
                ' example, a birth on 10 June 2024 falls 30 months and 5 days before it.
                Field(Of NullableDateTimePicker)(d, "dtpDateOfVisit").Value = New Date(2026, 12, 15)
                If birth.HasValue Then
                    Field(Of DateTimePicker)(d, "dtpDateOfBirth").Value = birth.Value
                Else
                    ' Without a birth date, the unknown-date box is checked and an age in months
                    ' is given instead.
                    Field(Of CheckBox)(d, "cbDateIsUnknown").Checked = True
                    Field(Of NumericUpDownX)(d, "nudAge").Value = ageMonths
                End If
                Field(Of NumericUpDownX)(d, "nudWeight").Value = weight
                Field(Of NumericUpDownX)(d, "nudHeight").Value = height
                Field(Of RadioButton)(d, "rbOedemaYes").Checked = oedema
                ' The additional-data panel must hold exactly one text box, the single added
                ' variable. Single throws otherwise, and that failure is kept by AnswerOpenWindow.
                If village IsNot Nothing Then Field(Of Panel)(d, "pnlAdditionalData").Controls.OfType(Of TextBox)().Single().Text = village
                Run(d, "btnSave_Click")
            End Sub)
        Run(_main, "tsbRecordsNew_Click")
        AssertAnswered()
    End Sub

    ''' <summary>
    ''' The name is set through the survey's text box. The survey list shows it only after
    ''' tsbSurveySave_Click accepts it.
    ''' </summary>
    Private Sub NewSurvey(ByVal name As String)
        Run(_main, "tsbSurveyNew_Click")
        Field(Of TextBox)(_main, "txtSurveyName").Text = name
    End Sub

    Private Sub OpenSurvey(ByVal index As Integer)
        ' The index refers to the list as currently shown, whether active or archived surveys.
        Field(Of CheckedListBox)(_main, "clbSurveys").SelectedIndex = index
        Run(_main, "tsbSurveyOpen_Click")
    End Sub

    Private Function Grid() As DataGridView
        Return Field(Of DataGridView)(_main, "dgvRecords")
    End Function

    ''' <summary>
    ''' Returns the cell's Value rather than its formatted text, so tests compare numbers such as
    ''' 18D directly and blank cells come back as Nothing.
    ''' </summary>
    Private Function Cell(ByVal row As Integer, ByVal column As String) As Object
        Return Grid().Rows(row).Cells(column).Value
    End Function

#End Region

    <Fact>
    Public Sub SurveyIsSavedReopenedArchivedAndRestored()
        Dim surveys As CheckedListBox = Field(Of CheckedListBox)(_main, "clbSurveys")
        ' A name of spaces only is refused with a message box and nothing is added to the list.
        NewSurvey("   ")
        AnswerMessageBox() ' NSMain_NameMandatory
        Run(_main, "tsbSurveySave_Click")
        AssertAnswered()
        Assert.Equal(0, surveys.Items.Count)
        Field(Of TextBox)(_main, "txtSurveyName").Text = "North"
        Field(Of TextBox)(_main, "txtSurveyNotes").Text = "Round 1"
        Run(_main, "tsbSurveySave_Click")
        Assert.Equal({"North"}, surveys.Items.Cast(Of String)())
        ' A fresh NSMain reads the surveys back, so the asserts that follow check what was stored.
        _main.Close()
        _main = OpenMain()
        ' The previous list belonged to the closed window, so the new window's list is fetched.
        surveys = Field(Of CheckedListBox)(_main, "clbSurveys")
        OpenSurvey(0)
        Assert.Equal("Round 1", Field(Of TextBox)(_main, "txtSurveyNotes").Text)
        Assert.Equal("Survey: North", Field(Of Label)(_main, "lblSurveyTitle").Text)

        ' Archiving acts on checked items. Archiving the open survey leaves no survey selected.
        surveys.SetItemChecked(0, True)
        Run(_main, "tsbSurveyArchive_Click")
        Assert.Equal(0, surveys.Items.Count)
        Assert.Equal("No survey selected", Field(Of Label)(_main, "lblSurveyTitle").Text)
        ' The archive view reuses the same list for archived surveys. A restored survey leaves
        ' that view and is listed among the active ones on exit.
        Run(_main, "tsbSurveyViewArchive_Click")
        Assert.Equal("Archived surveys", Field(Of Label)(_main, "lblSurveyList").Text)
        surveys.SetItemChecked(0, True)
        Run(_main, "tsbSurveyRestore_Click")
        Assert.Equal(0, surveys.Items.Count)
        Run(_main, "tsbSurveyArchiveExit_Click")
        Assert.Equal({"North"}, surveys.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub RecordsGridShowsValuesZScoresAndFlagsSortsAndDeletes()
        NewSurvey("Grid")
        AddRecord(New Date(2024, 6, 10), Nothing, 11.2D, 86.5D)
        AddRecord(New Date(2023, 3, 1), Nothing, 9D, 80D, oedema:=True)
        AddRecord(Nothing, 18D, 7D, 60D)
        Assert.Equal("3 record(s)", Field(Of ToolStripLabel)(_main, "tslNbRecords").Text)
        ' Records keep the order they were added in, which matches grid rows 0 to 2 before any
        ' sort.
        Dim records As Record() = Field(Of Survey)(_main, "_currentSurvey").Records.ToArray()
        Assert.Equal(New Date(2024, 6, 10).ToShortDateString(), Cell(0, "colBirthDate"))
        Assert.Equal(AnthroComputation.Round(records(0).AnthroResult.GetZScore(Indicator.WeightForAge), 2), Cell(0, "colWAZ"))
        Assert.Equal("Female", Cell(0, "colSex"))
        Assert.Null(Cell(0, "colFlag"))
        Assert.Equal("Yes", Cell(1, "colOedema"))
        Assert.Null(Cell(1, "colWAZ"))
        Assert.Null(Cell(2, "colBirthDate"))
        Assert.Equal(18D, Cell(2, "colMonths"))
        Assert.Equal("HAZ", Cell(2, "colFlag")) ' length 60 cm at 18 months: below the -6 bound

        Dim haz As Integer = Grid().Columns("colHAZ").Index
        ' Row index -1 is the header. The first click sorts ascending and puts the flagged record,
        ' the lowest HAZ, at row 0; the second click reverses it to row 2.
        Run(_main, "dgvRecords_ColumnHeaderMouseClick", Grid(), New DataGridViewCellMouseEventArgs(haz, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal("HAZ", Cell(0, "colFlag"))
        Run(_main, "dgvRecords_ColumnHeaderMouseClick", Grid(), New DataGridViewCellMouseEventArgs(haz, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal(SortOrder.Descending, Grid().Columns(haz).HeaderCell.SortGlyphDirection)
        Assert.Equal("HAZ", Cell(2, "colFlag"))

        Grid().ClearSelection()
        ' After the descending sort, row 2 is the flagged record. Confirming with Yes removes it
        ' from the survey and the grid, leaving two unflagged records.
        Grid().Rows(2).Selected = True
        AnswerMessageBox(DialogResult.Yes) ' NSMain_DeleteRecords
        Run(_main, "tsbRecordsDelete_Click")
        AssertAnswered()
        Assert.Equal(2, Field(Of Survey)(_main, "_currentSurvey").Records.ToArray().Count(Function(r) Not r.IsFlagged(Indicator.HeightForAge)))
        Assert.Equal(2, Grid().RowCount)
    End Sub

    <Fact>
    Public Sub FilterKeepsTheRecordsInRangeAndFilterBackShowsAll()
        NewSurvey("Filter")
        AddRecord(New Date(2024, 6, 10), Nothing, 11.2D, 86.5D)
        AddRecord(New Date(2023, 3, 1), Nothing, 9D, 80D)
        AddRecord(Nothing, 18D, 7D, 60D)
        ' Each call queues an answer for the filter dialog: a column, an upper bound typed as
        ' text, then OK.
        Dim filter As Action(Of String, String) =
            Sub(column, upper)
                Answer(Of NSFilterDialog)(
                    Sub(d)
                        Field(Of ComboBox)(d, "cbColumn").SelectedItem = column
                        Field(Of TextBox)(d, "txtTo").Text = upper
                        d.DialogResult = DialogResult.OK
                    End Sub)
            End Sub
        ' With the upper bound -5 on HAZ, the grid shows two of the three records and the count
        ' label follows.
        filter("HAZ", "-5")
        Run(_main, "tsbRecordsFilter_Click")
        AssertAnswered()
        Assert.Equal(2, Grid().RowCount)
        Assert.Equal("2 record(s)", Field(Of ToolStripLabel)(_main, "tslNbRecords").Text)
        ' A bound that is not a number is reported in a message box and the grid keeps its two
        ' filtered rows.
        filter("HAZ", "low")
        AnswerMessageBox() ' NSMain_FilterFailure
        Run(_main, "tsbRecordsFilter_Click")
        AssertAnswered()
        Assert.Equal(2, Grid().RowCount)
        ' The options button refills the grid with every record of the survey.
        Answer(Of NSOptionsDialog)(Sub(d) Run(d, "btnOk_Click"))
        Run(_main, "tsbSurveyOptions_Click")
        AssertAnswered()
        ' A weight in the third row shows that the grid was refilled.
        Assert.NotNull(Cell(2, "colWeight"))
        Run(_main, "tsbFilterBack_Click")
        Assert.Equal(3, Grid().RowCount)
    End Sub

    <Fact>
    Public Sub ApproximateBirthDateKeepsItsDayInTheRecordDialog()
        ' The record dialog is opened directly on an unsaved survey and record, without NSMain.
        Dim s As New Survey(Nothing)
        Dim r As New Record(s)
        r.Date = New Date(2026, 12, 15)
        r.DateOfBirth = New Date(2024, 6, 10)
        r.DateOfBirthIsApprox = True
        Using d As New NSRecordDialog(s, r)
            d.Show()
            Dim dob As DateTimePicker = Field(Of DateTimePicker)(d, "dtpDateOfBirth")
            ' With an approximate birth date, picking another day in the same month keeps the
            ' stored day, 10. A change of month is still taken.
            dob.Value = New Date(2024, 6, 20)
            Assert.Equal(New Date(2024, 6, 10), dob.Value)
            dob.Value = New Date(2024, 9, 10)
            Assert.Equal(9, dob.Value.Month)
        End Using
    End Sub

    <Fact>
    Public Sub AVisitDatePickedInTheCalendarFillsTheEmptyField()
        ' A dialog opened without a record starts with an empty visit date.
        Using d As New NSRecordDialog(New Survey(Nothing))
            d.Show()
            Dim visit As NullableDateTimePicker = Field(Of NullableDateTimePicker)(d, "dtpDateOfVisit")
            Assert.Null(visit.Value)
            ' The calendar's MCN_SELECT notification, laid out as Windows sends it: the sender's
            ' window and ID, both pointer-sized, then the code.
            Dim header As IntPtr = Runtime.InteropServices.Marshal.AllocHGlobal(3 * IntPtr.Size)
            Runtime.InteropServices.Marshal.WriteIntPtr(header, 0, IntPtr.Zero)
            Runtime.InteropServices.Marshal.WriteIntPtr(header, IntPtr.Size, IntPtr.Zero)
            Runtime.InteropServices.Marshal.WriteInt32(header, 2 * IntPtr.Size, -746)
            ' The message goes straight to the picker's WndProc, with the header's address as
            ' LParam.
            Run(visit, "WndProc", Message.Create(visit.Handle, &H4E, IntPtr.Zero, header))
            ' The buffer is freed only after WndProc returns, because the picker reads it while
            ' handling the message.
            Runtime.InteropServices.Marshal.FreeHGlobal(header)
            Assert.NotNull(visit.Value)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsArePersistedWithTheSurveyAndNumberRecords()
        NewSurvey("Options")
        Answer(Of NSOptionsDialog)(
            Sub(d)
                ' Auto IDs number new records from 1. The second height-for-age lower bound
                ' becomes -5, and the limit in nudAgeGroup3 is set to 18.1.
                Field(Of CheckBox)(d, "cbID").Checked = True
                Field(Of NumericUpDownX)(d, "nudH4AMinStd").Value = -5D
                Field(Of NumericUpDownX)(d, "nudAgeGroup3").Value = 18.1D
                Run(d, "btnOk_Click")
            End Sub)
        Run(_main, "tsbSurveyOptions_Click")
        AssertAnswered()
        AddRecord(New Date(2023, 3, 1), Nothing, 9D, 80D)
        Assert.Equal(1, Cell(0, "colID"))
        Assert.Equal("HAZ", Cell(0, "colFlag")) ' -5.34 is below the new bound
        Run(_main, "tsbSurveySave_Click")

        ' The options are read back through Survey.GetAllSurveys rather than the open survey, so
        ' this checks what was saved.
        Dim stored As SurveyOptions = Survey.GetAllSurveys(False).Single().Options
        Assert.True(stored.UseAutoIDRecord)
        Assert.Equal(-5D, stored.StdMinZScoreBounds(1))
        ' Limits are stored as whole months: 18.1 is kept as 18 and replaces the 24 of the
        ' defaults.
        Assert.Equal({0, 6, 12, 18, 36, 48, 61, 120, 180, 228}, stored.AgeGroups)

        ' Reset gives back the default groups only: a group added after them is emptied.
        Answer(Of NSOptionsDialog)(
            Sub(d)
                ' Reset runs after the last groups are edited and before OK, so only the values it
                ' leaves reach the survey.
                Field(Of NumericUpDownX)(d, "nudAgeGroup9").Value = 200.1D
                Field(Of NumericUpDownX)(d, "nudAgeGroup9L").Value = 228.1D
                Run(d, "btnReset_Click")
                Run(d, "btnOk_Click")
            End Sub)
        Run(_main, "tsbSurveyOptions_Click")
        AssertAnswered()
        Assert.Equal({0, 6, 12, 24, 36, 48, 61, 120, 180, 228}, Field(Of Survey)(_main, "_currentSurvey").Options.AgeGroups)
    End Sub

    <Fact>
    Public Sub AdditionalVariablesAreEditedFilledAndShown()
        NewSurvey("Extra")
        ' The same dialog is answered twice. The name 1st is refused with a message box, which is
        ' answered inside btnAdd_Click's own modal loop; the still-open dialog then takes the
        ' second step.
        Answer(Of AdditionalDataDialog)(
            Sub(d)
                Field(Of TextBox)(d, "txtName").Text = "1st"
                Run(d, "btnAdd_Click")
            End Sub)
        AnswerMessageBox() ' AdditionalDataDialog_MsgInvalidID
        Answer(Of AdditionalDataDialog)(
            Sub(d)
                Field(Of TextBox)(d, "txtName").Text = "Village"
                Run(d, "btnAdd_Click")
                d.DialogResult = DialogResult.OK
            End Sub)
        Run(_main, "tsbAddData_Click")
        AssertAnswered()
        ' The variable becomes column 19, after the fixed columns, and is named after the variable
        ' so Cell can find it as "Village".
        Assert.Equal("Village", Grid().Columns(19).HeaderText)
        AddRecord(New Date(2024, 6, 10), Nothing, 11.2D, 86.5D, village:="Kara")
        Run(_main, "tsbSurveySave_Click")
        _main.Close()
        _main = OpenMain()
        OpenSurvey(0)
        ' After reopening, the column is rebuilt from the stored survey and the record keeps its
        ' value.
        Assert.Equal(20, Grid().ColumnCount)
        Assert.Equal("Kara", Cell(0, "Village"))
    End Sub

    <Fact>
    Public Sub AnsweringNoToTheSavePromptShowsTheStoredSurvey()
        NewSurvey("Stored")
        AddRecord(New Date(2024, 6, 10), Nothing, 11.2D, 86.5D)
        Run(_main, "tsbSurveySave_Click")
        ' After the rename, leaving the survey first asks whether to save it.
        Field(Of TextBox)(_main, "txtSurveyName").Text = "Renamed"
        ' Answering No discards the rename and shows the stored survey again. Its name comes back
        ' and the grid's list holds the survey's own record objects.
        AnswerMessageBox(DialogResult.No) ' NSMain_SaveSurvey
        Run(_main, "tsbSurveyArchive_Click") ' nothing checked: the survey stays open
        AssertAnswered()
        Assert.Equal("Stored", Field(Of TextBox)(_main, "txtSurveyName").Text)
        Assert.Same(Field(Of Survey)(_main, "_currentSurvey").Records(0), Field(Of List(Of Record))(_main, "_records")(0))
    End Sub

    <Fact>
    Public Sub ImportWithTheLastRecordSelectedShowsTheImportedSurvey()
        ' The current cell is put on the fourth row. The imported file has only two rows, so the
        ' new grid is shorter than that position.
        NewSurvey("Four")
        For i As Integer = 1 To 4
            AddRecord(New Date(2024, i, 10), Nothing, 10D + i, 80D + i)
        Next
        Run(_main, "tsbSurveySave_Click")
        Grid().CurrentCell = Grid().Rows(3).Cells(0)
        Dim fileName As String = IO.Path.Combine(IO.Path.GetTempPath(), "imported.txt")
        ' A tab-separated file with a header of sex, age and weight, followed by two children.
        IO.File.WriteAllLines(fileName, {"SEX" & vbTab & "AGE" & vbTab & "WEIGHT", "1" & vbTab & "24" & vbTab & "11.2", "2" & vbTab & "30" & vbTab & "12"})
        ' The file dialog: the name typed into its combo, then Open.
        Answer(Of Form)(Sub(f)
                            f.ActiveControl.Text = fileName
                            f.AcceptButton.PerformClick()
                        End Sub)
        ' The import dialog is accepted with its default settings.
        Answer(Of NSImportDialog)(Sub(d) d.AcceptButton.PerformClick())
        Run(_main, "miSurveyImport_Click")
        ' The file is deleted before AssertAnswered, so a failed answer does not leave it behind.
        IO.File.Delete(fileName)
        AssertAnswered()
        ' The imported survey opens under the file's name without its extension and is not in the
        ' saved list, which still holds only "Four".
        Assert.Equal({"Four"}, Field(Of CheckedListBox)(_main, "clbSurveys").Items.Cast(Of String)())
        Assert.Equal("imported", Field(Of TextBox)(_main, "txtSurveyName").Text)
        Assert.Equal(2, Grid().RowCount)
    End Sub

End Class
