' Creates or edits one survey Record in a dialog. The constructor sets the control ranges and
' either wraps the given record or makes a new one. Load copies the record into the controls, and
' SaveRecord copies them back on Save or before the graph opens. Birth date, visit date, the
' approximate and unknown checkboxes and the age box are kept consistent by change handlers. Those
' handlers share the _suspendEvents flag, which is raised around each programmatic date change so
' they don't re-enter one another. Each relevant change ends in RefreshAge and/or ComputeBMI.
Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core
Imports RaltaDex.BLL.Core.Data
Imports RaltaDex.PC.Controls

Namespace Forms
Partial Public Class NSRecordDialog
	Inherits FormX

#Region "Fields (2) "

	''' <summary>
	''' The record being edited; EditedRecord hands this same instance back, so edits land directly
	''' on a record passed in by the caller.
	''' </summary>
	Private _currentRecord As Record
	Private _currentSurvey As Survey

#End Region ' Fields 

#Region "Constructors (2) "

	''' <summary>
	''' Opens the dialog for a new record by delegating with no record.
	''' </summary>
	Public Sub New(ByVal survey As Survey)
		Me.New(survey, Nothing)
	End Sub

    ''' <summary>
    ''' Picks the random day of month used when a birth date is marked approximate.
    ''' </summary>
    Private _random As New System.Random()

	Public Sub New(ByVal survey As Survey, ByVal record As Record)
		Me.InitializeComponent()

        Me.nudAge.Minimum = 0
        ' Age is entered in months, as RefreshAge passes this value to the months-based age
        ' formatter.
        Me.nudAge.Maximum = 2400

        Me.nudCluster.Minimum = 0
        Me.nudCluster.Maximum = Int32.MaxValue

        Me.nudTeam.Minimum = 0
        Me.nudTeam.Maximum = Int32.MaxValue

        Me.nudRecordID.Minimum = 0
        Me.nudRecordID.Maximum = Int32.MaxValue

        Me.nudHousehold.Minimum = 0
        Me.nudHousehold.Maximum = Int32.MaxValue

        Me.nudWtFactor.Minimum = 0
        Me.nudWtFactor.Maximum = Decimal.MaxValue

        Me.nudWeight.Minimum = 0.9D
        Me.nudWeight.Maximum = 275

        Me.nudHeight.Minimum = 38
        Me.nudHeight.Maximum = 230

		_currentSurvey = survey
        If record Is Nothing Then
            ' A new record starts with its birth date one year before today and gets a "new
            ' record" title, while an existing record's title shows its display name.
            _currentRecord = New Record(survey)
            _currentRecord.DateOfBirth = DateTime.Today.AddYears(-1)

            Me.Text = String.Format("{0}: {1}", Resources.Texts.NSRecordDialog_TitleNew, _currentSurvey.Name)
        Else
            _currentRecord = record

            Me.Text = String.Format("{0} - {1}", _currentSurvey.Name, _currentRecord.DisplayName)
        End If
    End Sub

#End Region ' Constructors 

#Region "Properties (1) "

    Public ReadOnly Property EditedRecord() As Record
        Get
            Return _currentRecord
        End Get
    End Property

#End Region ' Properties 

#Region "Methods (8) "

#Region "Private Methods (8) "

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	''' <summary>
	''' SaveRecord runs before the result is set, so a caller seeing OK can read the updated
	''' EditedRecord.
	''' </summary>
	Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.SaveRecord()
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
    ''' <summary>
    ''' Raised while code sets date or checkbox values itself, so the date handlers ignore those
    ''' changes instead of clamping or randomising again.
    ''' </summary>
    Private _suspendEvents As Boolean

	''' <summary>
	''' Maps each additional-data variable to the control built for it in Load; SaveRecord reads
	''' values back through it.
	''' </summary>
	Private _addDataVarLinks As Dictionary(Of Variable, Control)
	Private Sub NSRecordDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        nudWtFactor.Value = _currentRecord.WeightingFactor
        nudCluster.Value = _currentRecord.Cluster
        ' Each ID box is disabled when the survey assigns that ID automatically; SaveRecord then
        ' fills an empty box with a generated ID.
        nudCluster.Enabled = Not _currentSurvey.Options.UseAutoIDCluster

        nudTeam.Value = _currentRecord.Team
        nudTeam.Enabled = Not _currentSurvey.Options.UseAutoIDTeam

        nudRecordID.Value = _currentRecord.DisplayID
        nudRecordID.Enabled = Not _currentSurvey.Options.UseAutoIDRecord


        nudHousehold.Value = _currentRecord.Household
        nudHousehold.Enabled = Not _currentSurvey.Options.UseAutoIDHousehold

        txtFirstName.Text = _currentRecord.FirstName
        txtLastName.Text = _currentRecord.LastName

        'ensure no free indexator
        rbSexFemale.Checked = _currentRecord.Sex = Gender.Female OrElse _currentRecord.Sex = -1
        rbSexMale.Checked = _currentRecord.Sex = Gender.Male

		' Suspension covers the date and age setup so loading a stored approximate date doesn't
		' trigger a redraw of its day. When there is no birth date, the picker falls back to the
		' visit date, then today.
		Me._suspendEvents = True
		dtpDateOfVisit.Value = _currentRecord.Date
        dtpDateOfBirth.Value = If(Not _currentRecord.DateOfBirth Is Nothing, _
                    _currentRecord.DateOfBirth, _
                    If(Not _currentRecord.Date Is Nothing, _
                        _currentRecord.Date, DateTime.Today))
        cbDateIsApprox.Checked = _currentRecord.DateOfBirthIsApprox
        ' Seeds the last accepted birth date, which the approximate-date handler compares day
        ' values against.
        Me._dobPrevDate = dtpDateOfBirth.Value
        cbDateIsUnknown.Checked = _currentRecord.DateOfBirth Is Nothing

        nudAge.Value = _currentRecord.Age
		Me._suspendEvents = False

		nudWeight.Value = _currentRecord.Weight
		nudHeight.Value = _currentRecord.Height
		rbRecumbent.Checked = _currentRecord.IsRecumbent
		' A missing oedema value is shown as not selecting Yes.
		rbOedemaYes.Checked = If(_currentRecord.HasOedema, False)
		txtNotes.Text = Utils.NullableStringToText(_currentRecord.Notes)

        ' The age label and BMI are recomputed once all fields are loaded.
        Me.RefreshAge()
        Me.ComputeBMI()

		' Built last, from the record's additional data, into the panel.
		Me._addDataVarLinks = Utils.CreateAddDataControls(pnlAdditionalData, _currentRecord.AdditionalData)
	End Sub

	Private Sub dtpDateOfBirth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _suspendEvents Then Return
        ' With an approximate date only year and month may change. Example: previous 15 Mar and
        ' the user picks 20 Mar, so the day differs and 15 Mar is restored. If the user picks 15
        ' Apr, the day is equal, so a random day from 1 to 30 of April is drawn.
        If Me.cbDateIsApprox.Checked Then
			If Me._dobPrevDate.Day <> Me.dtpDateOfBirth.Value.Day Then
				Me._suspendEvents = True
				Me.dtpDateOfBirth.Value = Me._dobPrevDate
				Me._suspendEvents = False
                Return
			Else
				Me._suspendEvents = True
				Me.dtpDateOfBirth.Value = New DateTime(Me.dtpDateOfBirth.Value.Year, _
					Me.dtpDateOfBirth.Value.Month, _
					Me._random.Next(1, DateTime.DaysInMonth(Me.dtpDateOfBirth.Value.Year, Me.dtpDateOfBirth.Value.Month) + 1))
				Me._suspendEvents = False
			End If
		End If

		' The birth date is clamped so it is never after the visit date, and only then stored as
		' the last accepted value.
		If Not Me.dtpDateOfVisit.Value Is Nothing AndAlso Me.dtpDateOfBirth.Value > CDate(Me.dtpDateOfVisit.Value) Then
			Me._suspendEvents = True
			Me.dtpDateOfBirth.Value = CDate(Me.dtpDateOfVisit.Value)
			Me._suspendEvents = False
		End If
		Me._dobPrevDate = Me.dtpDateOfBirth.Value

		Me.RefreshAge()
		Me.ComputeBMI()
	End Sub
	Private _dobPrevDate As DateTime

	Private Sub cbDateIsApprox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me._suspendEvents Then Return

		' Only checking the box alters the date; unchecking leaves the current date as it is.
		If Me.cbDateIsApprox.Checked Then
			Me._suspendEvents = True
			' Random.Next excludes its upper bound, so the day is drawn from 1 to the month's
			' length, e.g. 1 to 30 for a 30-day month.
			Me.dtpDateOfBirth.Value = New DateTime(Me.dtpDateOfBirth.Value.Year, _
				Me.dtpDateOfBirth.Value.Month, _
				Me._random.Next(1, DateTime.DaysInMonth(Me.dtpDateOfBirth.Value.Year, _
				Me.dtpDateOfBirth.Value.Month) + 1))
			' Clamps a freshly drawn day that falls after the visit date, e.g. visit 10 May and a
			' drawn 25 May becomes 10 May.
			If Not dtpDateOfVisit.Value Is Nothing AndAlso Me.dtpDateOfBirth.Value > CDate(Me.dtpDateOfVisit.Value) Then
				Me.dtpDateOfBirth.Value = CDate(Me.dtpDateOfVisit.Value)
			End If
			Me._dobPrevDate = Me.dtpDateOfBirth.Value
			Me._suspendEvents = False
			Me.RefreshAge()
			Me.ComputeBMI()
		End If
	End Sub

    Private Sub cbDateIsUnknown_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' With an unknown birth date, the picker and the approximate box are locked and age comes
        ' from the manual age box via RefreshAge.
        If Me.cbDateIsUnknown.Checked Then
            Me.cbDateIsApprox.Enabled = False
            dtpDateOfBirth.Enabled = False
        Else
            ' Clearing the approximate flag is done under suspension so its handler doesn't act on
            ' the change.
            _suspendEvents = True
            Me.cbDateIsApprox.Checked = False
            _suspendEvents = False
            Me.cbDateIsApprox.Enabled = True
            dtpDateOfBirth.Enabled = True
        End If
        RefreshAge()
    End Sub

	Private Sub dtpDateOfVisit_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me._suspendEvents Then Return

		' Moving the visit date earlier than the birth date pulls the birth date back to match,
		' keeping the previous-date record in step.
		If Not Me.dtpDateOfVisit.Value Is Nothing AndAlso Me.dtpDateOfBirth.Value > CDate(dtpDateOfVisit.Value) Then
			Me._suspendEvents = True
			Me.dtpDateOfBirth.Value = CDate(dtpDateOfVisit.Value)
			Me._suspendEvents = False
			Me._dobPrevDate = Me.dtpDateOfBirth.Value
		End If

		Me.RefreshAge()
		Me.ComputeBMI()
	End Sub
	''' <summary>
	''' Height, weight, oedema and position all feed the BMI, so each change recomputes it.
	''' </summary>
	Private Sub nudHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.ComputeBMI()
	End Sub

	Private Sub nudWeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.ComputeBMI()
	End Sub

	Private Sub rbOedemaYes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.ComputeBMI()
	End Sub

	Private Sub rbRecumbent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Me.ComputeBMI()
	End Sub
    Private Sub tsbMMGraph_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The record is saved first so the graph reflects the current entries; the record keeps
        ' these values even if the dialog is later cancelled.
        SaveRecord()

        Using dialog As New GraphDialog(Me._currentSurvey, Me._currentRecord, Indicator.HeightForAge)
            dialog.ShowDialog()
        End Using
    End Sub
	Private Sub RefreshAge()
		Dim fullAge As Int32?
        Dim ageIsEnabled As Boolean
        If Not Me.dtpDateOfVisit.Value Is Nothing AndAlso Not cbDateIsUnknown.Checked Then
			' With a visit date and a known birth date, age is computed from the dates and
			' truncated to whole months, and the manual age box is cleared and disabled. Otherwise
			' the manual age is used, or shown as not available.
			fullAge = CInt(Fix(AnthroComputation.GetAgeInMonths(Me.dtpDateOfBirth.Value, CDate(Me.dtpDateOfVisit.Value))))
			Me.lblAge.Text = Utils.GetLocalizedAgeFromMonths(fullAge.GetValueOrDefault())
		Else
			If (Not nudAge.Value Is Nothing) Then
				fullAge = Decimal.ToInt32(nudAge.Value.Value)
				Me.lblAge.Text = Utils.GetLocalizedAgeFromMonths(fullAge.GetValueOrDefault())
			Else
				fullAge = Nothing
				Me.lblAge.Text = String.Format("{0}: {1}", Resources.Texts._Label_Age, Resources.Texts._Value_NA)
			End If
		End If
        'Old zscore prog hack
        If Not (dtpDateOfVisit.Value Is Nothing) AndAlso Not Me.cbDateIsUnknown.Checked Then
            Me.nudAge.Value = Nothing
            Me.nudAge.Enabled = False
        Else
            Me.nudAge.Enabled = True
        End If

        ' The measuring-position choice stays open only below 11 months or with no age. Example:
        ' 10 months leaves it enabled, while 11 months forces standing and disables it.
        ageIsEnabled = Not fullAge.HasValue OrElse fullAge.Value < 11
		If Not ageIsEnabled Then _
			Me.rbStanding.Checked = True
		Me.lblMeasure.Enabled = ageIsEnabled
		Me.rbRecumbent.Enabled = ageIsEnabled
		Me.rbStanding.Enabled = ageIsEnabled
	End Sub
	Private Sub ComputeBMI()
		' BMI is shown as not available unless weight and height exist and "no oedema" is
		' explicitly selected.
		If nudWeight.Value Is Nothing OrElse nudHeight.Value Is Nothing OrElse Not rbOedemaNo.Checked Then
			lblBMI.Text = Resources.Texts._Value_NA
			Return
		End If

		Dim adjustedHeight As Decimal
		' Height is adjusted for age and measuring position, using age in days from the dates,
		' else the manual months converted to days, else left unadjusted. The resulting BMI is
		' rounded to one decimal.
		If (Not Me.dtpDateOfVisit.Value Is Nothing AndAlso Not cbDateIsUnknown.Checked) Then
            adjustedHeight = AnthroComputation.GetAdjustedLengthOrHeight(AnthroComputation.GetAgeInDays(Me.dtpDateOfBirth.Value, CDate(Me.dtpDateOfVisit.Value)), nudHeight.Value.Value, rbRecumbent.Checked)
        ElseIf Not nudAge.Value Is Nothing Then
            adjustedHeight = AnthroComputation.GetAdjustedLengthOrHeight(AnthroComputation.MonthsToDays(nudAge.Value.Value), nudHeight.Value.Value, rbRecumbent.Checked)
        Else
            adjustedHeight = nudHeight.Value.Value
        End If

        lblBMI.Text = AnthroComputation.Round(AnthroComputation.ComputeExactBMI(nudWeight.Value.Value, adjustedHeight), 1).ToString()
	End Sub
    Private Sub SaveRecord()
        _currentRecord.Date = dtpDateOfVisit.Value
        _currentRecord.WeightingFactor = Me.nudWtFactor.Value.Value

        ' An empty ID box gets a new survey ID only when auto-numbering is on; otherwise the box's
        ' value, or nothing, is stored. The same rule applies to team, record and household.
        If Me.nudCluster.Value Is Nothing AndAlso _currentSurvey.Options.UseAutoIDCluster Then
            _currentRecord.Cluster = _currentSurvey.GetNewClusterID()
        Else
            _currentRecord.Cluster = If(nudCluster.Value.HasValue, New Integer?(Decimal.ToInt32(nudCluster.Value.Value)), Nothing)
        End If

        If Me.nudTeam.Value Is Nothing AndAlso _currentSurvey.Options.UseAutoIDTeam Then
            _currentRecord.Team = _currentSurvey.GetNewTeamID()
        Else
            _currentRecord.Team = If(nudTeam.Value.HasValue, New Integer?(Decimal.ToInt32(nudTeam.Value.Value)), Nothing)
        End If

        If Me.nudRecordID.Value Is Nothing AndAlso _currentSurvey.Options.UseAutoIDRecord Then
            _currentRecord.DisplayID = _currentSurvey.GetNewRecordID()
        Else
            _currentRecord.DisplayID = If(nudRecordID.Value.HasValue, New Integer?(Decimal.ToInt32(nudRecordID.Value.Value)), Nothing)
        End If

        If Me.nudHousehold.Value Is Nothing AndAlso _currentSurvey.Options.UseAutoIDHousehold Then
            _currentRecord.Household = _currentSurvey.GetNewHouseholdID()
        Else
            _currentRecord.Household = If(nudHousehold.Value.HasValue, New Integer?(Decimal.ToInt32(nudHousehold.Value.Value)), Nothing)
        End If

        _currentRecord.FirstName = Utils.TextToNullableString(txtFirstName.Text)
        _currentRecord.LastName = Utils.TextToNullableString(txtLastName.Text)
        ' Any state other than female selected saves as male.
        _currentRecord.Sex = If(rbSexFemale.Checked, Gender.Female, Gender.Male)
        ' The birth date is stored as nothing when marked unknown, regardless of the picker's
        ' value.
        _currentRecord.DateOfBirth = If(cbDateIsUnknown.Checked, Nothing, New DateTime?(dtpDateOfBirth.Value))
        _currentRecord.DateOfBirthIsApprox = cbDateIsApprox.Checked
        _currentRecord.Age = nudAge.Value
        _currentRecord.Height = nudHeight.Value
        _currentRecord.Weight = nudWeight.Value
        _currentRecord.IsRecumbent = rbRecumbent.Checked
        _currentRecord.HasOedema = rbOedemaYes.Checked
        _currentRecord.Notes = Utils.TextToNullableString(txtNotes.Text)
        ' Additional-data values are written back through the control links built in Load.
        Utils.SaveAddDataFromControls(Me._addDataVarLinks)
    End Sub


#End Region ' Private Methods 

#End Region ' Methods 

End Class
End Namespace
