Imports RaltaDex.PC.Forms
Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core

Namespace Forms
Public Partial Class ACMain

#Region "ctor"
    ''' <summary>
    ''' Provides a random number generator instance.
    ''' </summary>
    Private _random As New Random()

    Public Sub New()
        InitializeComponent()
        ' Imposed limits
        nudWeight.Minimum = 0.9D
        ' Designer limits are 0, so range and start values are set here. Handlers are attached
        ' afterwards, so these assignments trigger no recompute.
        nudWeight.Maximum = 275D
        nudWeight.Value = 20D
        nudHeight.Minimum = 38D
        nudHeight.Maximum = 230D
        nudHeight.Value = 115D

        ' Hook the events of the controls
        AddHandler dtpDateOfVisit.ValueChanged, AddressOf dtpDateOfVisit_ValueChanged
        ' A radio toggle raises CheckedChanged on both buttons of the pair, so UpdateIndicators
        ' runs twice per change.
        AddHandler rbSexMale.CheckedChanged, AddressOf rbMale_CheckedChanged
        AddHandler rbSexFemale.CheckedChanged, AddressOf rbFemale_CheckedChanged
        AddHandler nudHeight.ValueChanged, AddressOf nudHeight_ValueChanged
        AddHandler rbMeasuredRecumbent.CheckedChanged, AddressOf rbMeasuredRecumbent_CheckedChanged
        AddHandler nudWeight.ValueChanged, AddressOf nudWeight_ValueChanged
        AddHandler rbOedemaYes.CheckedChanged, AddressOf rbOedemaYes_CheckedChanged
        AddHandler rbOedemaNo.CheckedChanged, AddressOf rbOedemaYes_CheckedChanged
        AddHandler dtpDateOfBirth.ValueChanged, AddressOf dtpDateOfBirth_ValueChanged
        AddHandler cbDateIsApprox.CheckedChanged, AddressOf cbDateIsApprox_CheckedChanged
        AddHandler indicatorDisplayPanel.GraphButtonClickedW4A, AddressOf indicatorDisplayPanel_GraphButtonClickedW4A
        AddHandler indicatorDisplayPanel.GraphButtonClickedLH4A, AddressOf indicatorDisplayPanel_GraphButtonClickedLH4A
        AddHandler indicatorDisplayPanel.GraphButtonClickedBMI4A, AddressOf indicatorDisplayPanel_GraphButtonClickedBMI4A
    End Sub
#End Region

    ''' <summary>
    ''' The flag keeps the birth-date handler from running while Recumbent is set and focus moves.
    ''' Setting the birth date to six years back then runs the handler, whose age check selects
    ''' Standing.
    ''' </summary>
    Private Sub ACMain_Load(ByVal sender As Object, ByVal e As EventArgs)
        _dobBlockEvents = True
        rbMeasuredRecumbent.Checked = True
        dtpDateOfBirth.Focus()
        _dobBlockEvents = False
        dtpDateOfBirth.Value = Date.Today.AddYears(-6)
        ' UpdateIndicators is called explicitly below because assigning an unchanged date raises
        ' no ValueChanged.
        dtpDateOfVisit.Value = Date.Today
        UpdateIndicators()
    End Sub

    Private Sub miHelp_Click(ByVal sender As Object, ByVal e As EventArgs)
        Start.ShowHelp("AC")
    End Sub

#Region "DateOf* changed"
    Private Sub dtpDateOfVisit_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The birth date must never be after the visit. The flag stops the birth-date handler from
        ' running, so the cache, age and indicators are refreshed here instead.
        If dtpDateOfBirth.Value > dtpDateOfVisit.Value Then
            _dobBlockEvents = True
            dtpDateOfBirth.Value = dtpDateOfVisit.Value
            _dobBlockEvents = False
            _dobPrevDate = dtpDateOfBirth.Value
        End If
        RefreshAge()
        UpdateIndicators()
    End Sub

    ''' <summary>
    ''' Holds a flag used in the interception of all events relating to the 
    ''' control containing the date of birth - as they could not be setup to
    ''' block them on initialization.
    ''' If set, the interception is active and no event is handled.
    ''' </summary>
    Private _dobBlockEvents As Boolean
    ''' <summary>
    ''' Caches the latest value of the control containing the date of birth -
    ''' to assist in the correct handling of the updates of the interface
    ''' components under specific validation rules.
    ''' </summary>
    Private _dobPrevDate As Date

    ''' <summary>
    ''' Performs validation and general updates to the form in response to the change
    ''' of the control containing the date of birth.
    ''' </summary>
    Private Sub dtpDateOfBirth_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Every programmatic assignment to the picker raises ValueChanged again. The flag stops
        ' that re-entry.
        If _dobBlockEvents Then Return
        ' In approximate mode, a change to the day itself restores the cached date and ends
        ' without recomputing.
        If cbDateIsApprox.Checked Then
            'keep the day-of-month we had before if month and year changed
            If _dobPrevDate.Day <> dtpDateOfBirth.Value.Day Then
                _dobBlockEvents = True
                dtpDateOfBirth.Value = _dobPrevDate
                _dobBlockEvents = False
                Return
            End If

            'use random day-of-month if only the year changed
            _dobBlockEvents = True
            ' Random.Next excludes its upper bound, so the day is 1 to DaysInMonth. For example,
            ' February 2023 gives 1 to 28.
            dtpDateOfBirth.Value = New DateTime(dtpDateOfBirth.Value.Year, dtpDateOfBirth.Value.Month,
                                                _random.Next(1, DateTime.DaysInMonth(dtpDateOfBirth.Value.Year,
                                                                                     dtpDateOfBirth.Value.Month) + 1))
            _dobBlockEvents = False
        End If

        ' Clamping runs after the random day is chosen, so a random day past the visit date is
        ' pulled back too.
        If dtpDateOfBirth.Value > dtpDateOfVisit.Value Then
            _dobBlockEvents = True
            dtpDateOfBirth.Value = dtpDateOfVisit.Value
            _dobBlockEvents = False
        End If
        ' Cache the value as finally shown, so the next day comparison uses it.
        _dobPrevDate = dtpDateOfBirth.Value
        RefreshAge()
        UpdateIndicators()
    End Sub

    Private Sub cbDateIsApprox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Unchecking leaves the date as it is. Checking also clamps and caches while the flag is
        ' set, so no handler runs, then recomputes once for the new day.
        If cbDateIsApprox.Checked Then
            _dobBlockEvents = True
            dtpDateOfBirth.Value = New DateTime(dtpDateOfBirth.Value.Year, dtpDateOfBirth.Value.Month,
                                                _random.Next(1, DateTime.DaysInMonth(dtpDateOfBirth.Value.Year,
                                                                                     dtpDateOfBirth.Value.Month) + 1))
            If dtpDateOfBirth.Value > dtpDateOfVisit.Value Then
                dtpDateOfBirth.Value = dtpDateOfVisit.Value
            End If
            _dobPrevDate = dtpDateOfBirth.Value
            _dobBlockEvents = False
            RefreshAge()
            UpdateIndicators()
        End If
    End Sub
#End Region

    Private Sub rbMale_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateIndicators()
    End Sub

    Private Sub rbFemale_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateIndicators()
    End Sub

    Private Sub nudHeight_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateIndicators()
    End Sub

    Private Sub nudWeight_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateIndicators()
    End Sub

    Private Sub rbOedemaYes_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateIndicators()
    End Sub

    Private Sub rbMeasuredRecumbent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateIndicators()
    End Sub

#Region "Display Graphs"
    Private _anthroRes As AnthropometricResult

    Private Sub indicatorDisplayPanel_GraphButtonClickedW4A(ByVal sender As Object, ByVal e As EventArgs)
        ' A one-element array, with index 0 selecting that result.
        Dim g As New GraphDialog(New AnthropometricResult() {_anthroRes}, 0, Indicator.WeightForAge)
        g.ShowDialog()
    End Sub

    Private Sub indicatorDisplayPanel_GraphButtonClickedLH4A(ByVal sender As Object, ByVal e As EventArgs)
        Dim g As New GraphDialog(New AnthropometricResult() {_anthroRes}, 0, Indicator.HeightForAge)
        g.ShowDialog()
    End Sub

    Private Sub indicatorDisplayPanel_GraphButtonClickedBMI4A(ByVal sender As Object, ByVal e As EventArgs)
        Dim g As New GraphDialog(New AnthropometricResult() {_anthroRes}, 0, Indicator.BMIForAge)
        g.ShowDialog()
    End Sub
#End Region

    Private Sub nud_Enter(ByVal sender As Object, ByVal e As EventArgs)
        'This "trick" is required because the width of the textbox is pretty small. As result,
        'when it gets on focus, only a small part of a 5-digit number followed by 2 decimals can
        'be visible, and if its value is greater in reality than the one we see at the moment, the 
        'manipulation of the value becomes harder.
        'Current behavior: when the textbox gets focus, the entire value gets selected.

        Dim nud As NumericUpDown = CType(sender, NumericUpDown)
        nud.Select(0, nud.Text.Length)
    End Sub

    Private Sub RefreshAge()
        ' The age label uses whole months. For example, 10.9 months is shown as 10.
        Dim age As Decimal = AnthroComputation.GetAgeInMonths(dtpDateOfBirth.Value.Date, dtpDateOfVisit.Value.Date)

        lblAge.Text = Utils.GetLocalizedAgeFromMonths(CInt(Math.Truncate(age)))

        ' Below 11 months the user chooses the measuring position. From 11 months Standing is
        ' forced and the choice is disabled.
        Dim lessThanEleven As Boolean = (age < 11D)
        If Not lessThanEleven Then
            'Weight/Height/Standing is default setting for an age of 11 months or more
            rbMeasuredStanding.Checked = True
        End If
        lblMeasure.Enabled = lessThanEleven
        rbMeasuredRecumbent.Enabled = lessThanEleven
        rbMeasuredStanding.Enabled = lessThanEleven
    End Sub

    Private Sub UpdateIndicators()
        ' BMI needs both values and no oedema; otherwise it shows as not available.
        If rbOedemaNo.Checked AndAlso nudWeight.Value.HasValue AndAlso nudHeight.Value.HasValue Then
            Dim length As Decimal = AnthroComputation.GetAdjustedLengthOrHeight(
                AnthroComputation.GetAgeInDays(dtpDateOfBirth.Value.Date, dtpDateOfVisit.Value), nudHeight.Value.Value,
                rbMeasuredRecumbent.Checked)

            Dim bmi As Decimal = AnthroComputation.ComputeExactBMI(nudWeight.Value.Value, length)
            ' Decimal.MinValue marks a BMI that could not be computed.
            lblBMI.Text = If(bmi = Decimal.MinValue,
                          Resources.Texts._Value_NA, AnthroComputation.Round(bmi, 1).ToString())
        Else
            lblBMI.Text = Resources.Texts._Value_NA
        End If

        'Let the indicator DisplayPanel show the appropriate indicators
        ' Stored so the graph buttons show the same result as the panel.
        _anthroRes = AnthroComputation.GetAnthroResult(dtpDateOfBirth.Value.Date, dtpDateOfVisit.Value.Date,
                                       If(rbSexFemale.Checked, Gender.Female, Gender.Male), nudWeight.Value,
                                       nudHeight.Value, rbMeasuredRecumbent.Checked,
                                       rbOedemaYes.Checked)
        indicatorDisplayPanel.DisplayResult(_anthroRes)
    End Sub
End Class
End Namespace
