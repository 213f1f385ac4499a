' A dialog that creates or edits one visit of a child. Without a visit it builds a new one, whose
' additional data comes from a template in the application settings. Loading copies the visit into
' the controls and builds the additional-data controls. Changes to weight, length, position or
' oedema recompute the BMI label. A date change clamps the date to the date of birth, shows the
' age in the title and limits the position choice. SaveVisit rejects a duplicate date for a new
' visit, then writes the controls back into the visit; both Save and the graph button require it
' to succeed.
Imports RaltaDex.BLL.Core

Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core.Data

Namespace Forms
    Partial Public Class IAVisitDialog : Inherits RaltaDex.PC.Controls.FormX

        ''' <summary>
        ''' The visit being edited, exposed through CurrentVisit; a new visit is not added to the
        ''' child's Visits here.
        ''' </summary>
        Private _currentVisit As Visit
        Private _currentChild As Child
        ''' <summary>
        ''' Maps each additional-data variable to the control built for it; LoadVisit fills it and
        ''' SaveVisit reads it, so loading must come first.
        ''' </summary>
        Private _addDataVarLinks As Dictionary(Of Variable, Control)
        ''' <summary>
        ''' The title without the age suffix, so the date handler can rebuild the title without
        ''' stacking suffixes.
        ''' </summary>
        Private _baseWindowTitle As String

        Sub New(ByVal c As Child, ByVal visit As Visit)

            ' This call is required by the Windows Form Designer.
            InitializeComponent()
            ' These ranges replace the ones set in InitializeComponent, so they must follow it:
            ' weight 0.9–275 and length 38–230.
            Me.nudWeight.Minimum = 0.9D
            Me.nudWeight.Maximum = 275D
            Me.nudLength.Minimum = 38D
            Me.nudLength.Maximum = 230D

            ' Add any initialization after the InitializeComponent() call.
            _currentChild = c

            ' Only a new visit keeps the date picker enabled; SaveVisit writes Date only for
            ' visits in Created state.
            If visit Is Nothing Then
                _currentVisit = New Visit(c)
                _currentVisit.AdditionalData = New AdditionalData(Program.AppSettings.IAAdditionalDataTemplate)

                Me.Text = String.Format("{0}: {1}", Resources.Texts.IAVisitDialog_TitleNew, _currentChild.DisplayName)
            Else
                _currentVisit = visit
                Me.dtpDateOfVisit.Enabled = False

                Me.Text = String.Format("{0} - {1}", _currentChild.DisplayName, _currentVisit.Date.ToShortDateString)
            End If

            _baseWindowTitle = Me.Text

            'Handlers
            AddHandler Me.nudWeight.ValueChanged, New EventHandler(AddressOf nudWeight_ValueChanged)
            AddHandler Me.nudLength.ValueChanged, New EventHandler(AddressOf nudLength_ValueChanged)
        End Sub

        Public ReadOnly Property CurrentVisit() As Visit
            Get
                Return Me._currentVisit
            End Get
        End Property

#Region "Handlers"

        Private Sub IAVisitDialog_Load(ByVal sender As Object, ByVal e As EventArgs)
            Me.LoadVisit()
        End Sub

        Private Sub tsbMMGraph_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' A failed save, such as a duplicate date, stops the graph from opening.
            If Not Me.SaveVisit Then Exit Sub

            Dim gd As New GraphDialog(_currentChild, _currentVisit, BLL.Indicator.BMIForAge)
            gd.ShowDialog()
        End Sub

        Private Sub dtpDateOfVisit_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Me.dtpDateOfVisit.Value < _currentChild.DateOfBirth Then
                ' Screen dates prior to DOB (AH-32)
                Me.dtpDateOfVisit.Value = _currentChild.DateOfBirth
            End If

            ' The age is a decimal count of months; for display it is truncated, so 10.7 months
            ' shows as 10.
            Dim months As Decimal = AnthroComputation.GetAgeInMonths(_currentChild.DateOfBirth, Me.dtpDateOfVisit.Value)

            Me.lblDateOfBirth.Text = String.Format("{0} ({1})", _
                _currentChild.DateOfBirth.ToShortDateString, Utils.GetLocalizedAgeFromMonths(CInt(Math.Truncate(months))))

            Me.Text = String.Format("{0} ({1})", _
                Me._baseWindowTitle, Utils.GetLocalizedAgeFromMonths(CInt(Math.Truncate(months))))

            ' Months below 11 allow either position, so 10.9 months still does; from 11 months on,
            ' only standing is possible.
            Dim is0to10 As Boolean = months < 11

            ' Standing is forced before the choice is disabled, so the measurement cannot stay
            ' recumbent; this also fires rbStanding_CheckedChanged, which recomputes BMI.
            If Not is0to10 Then Me.rbStanding.Checked = True

            Me.lblMeasure.Enabled = is0to10
            Me.rbRecumbent.Enabled = is0to10
            Me.rbStanding.Enabled = is0to10
        End Sub

        Private Sub nudWeight_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.ComputeBMI()
        End Sub

        Private Sub nudLength_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.ComputeBMI()
        End Sub

        Private Sub rbRecumbent_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.ComputeBMI()
        End Sub

        Private Sub rbStanding_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.ComputeBMI()
        End Sub

        Private Sub rbOedemaNo_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.ComputeBMI()
        End Sub

        Private Sub rbOedemaYes_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            Me.ComputeBMI()
        End Sub

        Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
            If Not Me.SaveVisit Then Exit Sub

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End Sub

#End Region

#Region "Methods"

        Private Sub LoadVisit()
            ' When the date changes, this fires dtpDateOfVisit_ValueChanged, which may clamp the
            ' date and updates the title and position options before the other fields load.
            Me.dtpDateOfVisit.Value = _currentVisit.Date

            Me.nudWeight.Value = _currentVisit.Weight
            Me.nudLength.Value = _currentVisit.Height

            Me.rbRecumbent.Checked = _currentVisit.IsRecumbent
            Me.rbOedemaYes.Checked = _currentVisit.HasOedema

            Me.txtNotes.Text = _currentVisit.Notes

            ' The change handlers may already have recomputed BMI; this call covers the case where
            ' no value changed.
            Me.ComputeBMI()

            ' Load control(s)
            _addDataVarLinks = Utils.CreateAddDataControls(Me.pnlAdditionalData, Me._currentVisit.AdditionalData)
        End Sub

        Private Function SaveVisit() As Boolean

            ' Only a visit not yet in the child's list is checked against existing visits, by the
            ' date part of the picker.
            If Not _currentChild.Visits.Contains(_currentVisit) Then
                Dim v As Visit = _currentChild.Visits.SmartFind("Date", Me.dtpDateOfVisit.Value.Date)

                If (Not v Is Nothing) Then
                    Utils.ShowErrorBox(Resources.Texts.IAVisitDialog_MsgDateExists)
                    Return False
                End If
            End If

            ' Existing visits keep their original date; their picker is disabled anyway.
            If _currentVisit.State = BaseBusinessObject.DataState.Created Then
                _currentVisit.Date = Me.dtpDateOfVisit.Value
            End If

            _currentVisit.Weight = Me.nudWeight.Value
            _currentVisit.Height = Me.nudLength.Value

            _currentVisit.IsRecumbent = Me.rbRecumbent.Checked
            _currentVisit.HasOedema = Me.rbOedemaYes.Checked

            ' Blank or whitespace-only notes are stored as Nothing.
            _currentVisit.Notes = If(Me.txtNotes.Text.Trim.Length > 0, _
                Me.txtNotes.Text.Trim, Nothing)

            ' Writes the additional data back through the control links created in LoadVisit.
            Utils.SaveAddDataFromControls(_addDataVarLinks)

            Return True
        End Function

        Private Sub ComputeBMI()
            ' BMI is shown only when weight and length both have values and no oedema is marked;
            ' otherwise the label shows the not-available text.
            If (Me.nudWeight.Value IsNot Nothing AndAlso _
                Me.nudLength.Value IsNot Nothing AndAlso _
                Me.rbOedemaNo.Checked) Then

                ' The length is adjusted for the age in days at the visit date and for the
                ' measuring position before BMI is computed.
                Dim adjustedLength As Decimal = AnthroComputation.GetAdjustedLengthOrHeight( _
                AnthroComputation.GetAgeInDays(_currentChild.DateOfBirth, Me.dtpDateOfVisit.Value), _
                    Me.nudLength.Value, Me.rbRecumbent.Checked)

                Dim bmi As Decimal = AnthroComputation.ComputeExactBMI(Me.nudWeight.Value, adjustedLength)

                ' A result equal to AnthroComputation.NA means no BMI could be computed; any other
                ' result is rounded to one decimal place.
                Me.lblBMI.Text = If(bmi <> AnthroComputation.NA, _
                    AnthroComputation.Round(bmi, 1).ToString, Resources.Texts._Value_NA)
                Exit Sub
            End If

            Me.lblBMI.Text = Resources.Texts._Value_NA
        End Sub

#End Region

    End Class
End Namespace
