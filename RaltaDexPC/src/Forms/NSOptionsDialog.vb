' Dialog that edits a SurveyOptions object: auto-ID flags, minimum and maximum z-score bounds for
' W4A, H4A and BMI4A in standard and reference sets, and age groups entered as 21 pairs of start
' and upper controls. Load calls Init(False) to fill the controls from the options, and Reset
' calls Init(True) after restoring defaults. While the user edits, ValueChanged handlers keep each
' z-score minimum at or below its maximum and keep the age limits ordered and filled from the
' front. The checkboxes write to the options at once. OK checks the groups, turns them into
' whole-number limits, stores them and the z bounds, then closes with DialogResult.OK.
Imports RaltaDex.BLL.Core
Imports RaltaDex.PC.Controls
Imports RaltaDex.PC.Resources

Namespace Forms
    Public Partial Class NSOptionsDialog
        Inherits FormX
        ''' <summary>
        ''' The object every control is loaded from and written back to; the Options property
        ''' returns it.
        ''' </summary>
        Private _options As SurveyOptions
        ''' <summary>
        ''' Set around writes the code makes itself, so UpdateUpperLimitNUD, UpdateLowerLimitNUD and
        ''' CheckZRanges return early instead of reacting to them; LeaveNUD does not check it.
        ''' </summary>
        Private _suspendEvents As Boolean
        ''' <summary>
        ''' 42 age controls in 21 pairs: each group's start at an even index and its partner at the
        ''' next odd index.
        ''' </summary>
        Private _ageControls As NumericUpDownX()

        Public Sub New(options As SurveyOptions)
            InitializeComponent()
            ' Handlers find a control's place with Array.IndexOf on this array, so the pairing and
            ' order here are what their neighbour arithmetic depends on.
            _ageControls = New NumericUpDownX() {nudAgeGroup0, nudAgeGroup0L,
                                                 nudAgeGroup1, nudAgeGroup1L,
                                                 nudAgeGroup2, nudAgeGroup2L,
                                                 nudAgeGroup3, nudAgeGroup3L,
                                                 nudAgeGroup4, nudAgeGroup4L,
                                                 nudAgeGroup5, nudAgeGroup5L,
                                                 nudAgeGroup6, nudAgeGroup6L,
                                                 nudAgeGroup7, nudAgeGroup7L,
                                                 nudAgeGroup8, nudAgeGroup8L,
                                                 nudAgeGroup9, nudAgeGroup9L,
                                                 nudAgeGroup10, nudAgeGroup10L,
                                                 nudAgeGroup11, nudAgeGroup11L,
                                                 nudAgeGroup12, nudAgeGroup12L,
                                                 nudAgeGroup13, nudAgeGroup13L,
                                                 nudAgeGroup14, nudAgeGroup14L,
                                                 nudAgeGroup15, nudAgeGroup15L,
                                                 nudAgeGroup16, nudAgeGroup16L,
                                                 nudAgeGroup17, nudAgeGroup17L,
                                                 nudAgeGroup18, nudAgeGroup18L,
                                                 nudAgeGroup19, nudAgeGroup19L,
                                                 nudAgeGroup20, nudAgeGroup20L}
            _options = options
            lblW4ARef.Text = Texts._Label_W4A
            lblW4AStd.Text = Texts._Label_W4A
            lblH4ARef.Text = Texts._Label_LH4A
            lblH4AStd.Text = Texts._Label_LH4A
            lblBMI4ARef.Text = Texts._Label_BMI4A
            lblBMI4AStd.Text = Texts._Label_BMI4A

            lblW4ARef.Text = Texts._Label_W4A
            lblW4AStd.Text = Texts._Label_W4A
            lblH4AStd.Text = Texts._Label_LH4A
            lblH4ARef.Text = Texts._Label_H4A
            lblBMI4ARef.Text = Texts._Label_BMI4A
            lblBMI4AStd.Text = Texts._Label_BMI4A

            ' Every age control allows 0 to 228.1 and starts empty; 228.1 leaves room for a stored
            ' limit of 228 once the 0.1 display offset is added.
            For Each nud As NumericUpDownX In _ageControls
                nud.Minimum = 0
                nud.Maximum = 228.1D
                nud.Value = Nothing
            Next
        End Sub

        ''' <summary>
        ''' Returns _options as the dialog leaves it: checkbox changes are already in it, while ages
        ''' and z bounds are written only when OK passes its checks.
        ''' </summary>
        Public ReadOnly Property Options() As SurveyOptions
            Get
                Return _options
            End Get
        End Property

        ''' <summary>
        ''' Loads the controls from the options as given, without resetting them.
        ''' </summary>
        Private Sub NSOptionsDialog_Load(sender As Object, e As EventArgs)
            Init(False)
        End Sub

        ''' <summary>
        ''' Each checkbox handler writes straight into _options without waiting for OK, so these
        ''' flags change even if the dialog is then left without OK.
        ''' </summary>
        Private Sub cbCluster_CheckedChanged(sender As Object, e As EventArgs)
            _options.UseAutoIDCluster = cbCluster.Checked
        End Sub

        Private Sub cbTeam_CheckedChanged(sender As Object, e As EventArgs)
            _options.UseAutoIDTeam = cbTeam.Checked
        End Sub

        Private Sub cbID_CheckedChanged(sender As Object, e As EventArgs)
            _options.UseAutoIDRecord = cbID.Checked
        End Sub

        Private Sub cbHousehold_CheckedChanged(sender As Object, e As EventArgs)
            _options.UseAutoIDHousehold = cbHousehold.Checked
        End Sub

        ''' <summary>
        ''' Clamping against neighbours comes first, then the next control's Minimum is set from the
        ''' clamped value, and last an emptied control clears everything after it.
        ''' </summary>
        Private Sub nudAgeGroup_ValueChanged(sender As Object, e As EventArgs)
            Dim selected As NumericUpDownX = DirectCast(sender, NumericUpDownX)

            UpdateUpperLimitNUD(selected)
            UpdateLowerLimitNUD(selected)
            LeaveNUD(selected)
        End Sub

        Private Sub nudAge_GroupLeave(sender As Object, e As EventArgs)
        End Sub

        Private Sub btnOk_Click(sender As Object, e As EventArgs)


            ' CheckGroups guarantees filled pairs are complete and come before any empty pair,
            ' which the flattening below relies on.
            If Not CheckGroups() Then
                Utils.ShowErrorBox(Texts.NSOptionDialog_InconsistentAgeGroups)
                Return
            End If

            Dim ageGroups As New List(Of Integer)
            Dim lastAgeAdded As Boolean = False


            ' Only starts are read; the upper of the last filled group is added once, at the first
            ' empty start. Example: starts 0.1, 6.1, 24.1 with upper 60.1 at index 5 give 0 and 6
            ' and 24, then at i=6 the value at index 5 gives 60, so the result is {0, 6, 24, 60}.
            For i As Integer = 0 To _ageControls.Length - 1 Step 2
                Dim minAgeControl As NumericUpDownX = _ageControls(i)

                If minAgeControl.Value IsNot Nothing Then
                    ageGroups.Add(CInt(Fix(minAgeControl.Value.Value)))
                Else
                    ' When the first start is empty, i is 0 and nothing is added for it.
                    If Not lastAgeAdded AndAlso i > 0 Then
                        ageGroups.Add(CInt(Fix(_ageControls(i - 1).Value.Value)))
                        lastAgeAdded = True
                    End If
                End If
            Next

            ' All 21 starts were filled, so the closing limit is the final upper control.
            If Not lastAgeAdded Then
                If _ageControls(_ageControls.Length - 1).Value IsNot Nothing Then
                    ageGroups.Add(CInt(Fix(_ageControls(_ageControls.Length - 1).Value.Value)))
                End If
            End If

            ' Fewer than three limits means fewer than two groups, for example a single filled
            ' pair gives only its start and its upper.
            If ageGroups.Count < 3 Then
                Utils.ShowErrorBox(Texts.NSOptionDialog_MissigAgeGroup)
                Return
            End If

            _options.AgeGroups = ageGroups.ToArray()

            ' Each array holds W4A, H4A and BMI4A at indices 0, 1 and 2, the same order Init reads
            ' them in.
            _options.StdMinZScoreBounds = {nudW4AMinStd.Value.Value, nudH4AMinStd.Value.Value, nudBMI4AMinStd.Value.Value}
            _options.StdMaxZScoreBounds = {nudW4AMaxStd.Value.Value, nudH4AMaxStd.Value.Value, nudBMI4AMaxStd.Value.Value}
            _options.RefMinZScoreBounds = {nudW4AMinRef.Value.Value, nudH4AMinRef.Value.Value, nudBMI4AMinRef.Value.Value}
            _options.RefMaxZScoreBounds = {nudW4AMaxRef.Value.Value, nudH4AMaxRef.Value.Value, nudBMI4AMaxRef.Value.Value}

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Close()
        End Sub

        ''' <summary>
        ''' ResetToDefault changes _options right away, including the auto-ID flags, before any OK.
        ''' </summary>
        Private Sub btnReset_Click(sender As Object, e As EventArgs)
            Init(True)
        End Sub

        ''' <summary>
        ''' Standard handlers pass the standard partner and reference handlers the reference
        ''' partner; the sender goes in twice so CheckZRanges can tell which side moved.
        ''' </summary>
        Private Sub nudW4AMin_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(DirectCast(sender, NumericUpDown), nudW4AMaxStd, DirectCast(sender, NumericUpDown))
        End Sub

        Private Sub nudW4AMax_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(nudW4AMinStd, DirectCast(sender, NumericUpDown), DirectCast(sender, NumericUpDown))
        End Sub

        Private Sub nudH4AMin_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(DirectCast(sender, NumericUpDown), nudH4AMaxStd, DirectCast(sender, NumericUpDown))
        End Sub

        Private Sub nudH4AMax_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(nudH4AMinStd, DirectCast(sender, NumericUpDown), DirectCast(sender, NumericUpDown))
        End Sub

        Private Sub nudBMI4AMin_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(DirectCast(sender, NumericUpDown), nudBMI4AMaxStd, DirectCast(sender, NumericUpDown))
        End Sub


        Private Sub nudBMI4AMax_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(nudBMI4AMinStd, DirectCast(sender, NumericUpDown), DirectCast(sender, NumericUpDown))
        End Sub

        Private Sub nudW4AMinRef_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(DirectCast(sender, NumericUpDown), nudW4AMaxRef, DirectCast(sender, NumericUpDown))
        End Sub

        Private Sub nudW4AMaxRef_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(nudW4AMinRef, DirectCast(sender, NumericUpDown), DirectCast(sender, NumericUpDown))
        End Sub

        Private Sub nudH4AMinRef_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(DirectCast(sender, NumericUpDown), nudH4AMaxRef, DirectCast(sender, NumericUpDown))
        End Sub

        Private Sub nudH4AMaxRef_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(nudH4AMinRef, DirectCast(sender, NumericUpDown), DirectCast(sender, NumericUpDown))
        End Sub

        Private Sub nudBMI4AMinRef_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(DirectCast(sender, NumericUpDown), nudBMI4AMaxRef, DirectCast(sender, NumericUpDown))
        End Sub


        Private Sub nudBMI4AMaxRef_ValueChanged(sender As Object, e As EventArgs)
            CheckZRanges(nudBMI4AMinRef, DirectCast(sender, NumericUpDown), DirectCast(sender, NumericUpDown))
        End Sub

        ''' <summary>
        ''' Fills all controls from _options, first calling ResetToDefault when withDefaultValues is
        ''' True.
        ''' </summary>
        Private Sub Init(ByVal withDefaultValues As Boolean)
            ' Z bounds are written with events suspended so a new minimum is not clamped against
            ' the old maximum still shown; loading min 5 while max still shows 3 would otherwise
            ' turn min into 3.
            _suspendEvents = True

            If withDefaultValues Then
                _options.ResetToDefault()
            End If

            nudW4AMinStd.Value = _options.StdMinZScoreBounds(0)
            nudW4AMaxStd.Value = _options.StdMaxZScoreBounds(0)
            nudH4AMinStd.Value = _options.StdMinZScoreBounds(1)
            nudH4AMaxStd.Value = _options.StdMaxZScoreBounds(1)
            nudBMI4AMinStd.Value = _options.StdMinZScoreBounds(2)
            nudBMI4AMaxStd.Value = _options.StdMaxZScoreBounds(2)

            nudW4AMinRef.Value = _options.RefMinZScoreBounds(0)
            nudW4AMaxRef.Value = _options.RefMaxZScoreBounds(0)
            nudH4AMinRef.Value = _options.RefMinZScoreBounds(1)
            nudH4AMaxRef.Value = _options.RefMaxZScoreBounds(1)
            nudBMI4AMinRef.Value = _options.RefMinZScoreBounds(2)
            nudBMI4AMaxRef.Value = _options.RefMaxZScoreBounds(2)

            ' Events are back on before the age controls are written, so the age handlers are not
            ' gated by the flag while those values go in.
            _suspendEvents = False


            ' Limits are stored as whole numbers and shown with 0.1 added, and OK truncates the
            ' 0.1 off again. Every stored limit except the last becomes a group start; the last
            ' becomes the upper bound of the group before it. Example: {0, 6, 24, 60} gives starts
            ' 0.1, 6.1, 24.1 and an upper of 60.1 on that third group. At most 22 limits fit the
            ' 21 groups. Every group is emptied first, so none past the stored limits keeps an old
            ' value.
            For Each nud As NumericUpDownX In _ageControls
                nud.Value = Nothing
            Next
            ' 42 \ 2 + 1 = 22, one start per group plus one closing upper; extra stored limits are
            ' ignored.
            Dim count As Integer = Math.Min(_options.AgeGroups.Length, _ageControls.Length \ 2 + 1)
            For i As Integer = 0 To count - 1
                If i = count - 1 Then
                    ' For the last limit, index 2*i-1 is the upper of the group before; with i=3
                    ' that is index 5, the upper of the third group.
                    _ageControls(2 * i - 1).Value = _options.AgeGroups(i) + 0.1D
                Else
                    _ageControls(2 * i).Value = _options.AgeGroups(i) + 0.1D
                End If
            Next

            ' Setting Checked raises the CheckedChanged handlers, which write the same values back
            ' into _options.
            cbCluster.Checked = _options.UseAutoIDCluster
            cbHousehold.Checked = _options.UseAutoIDHousehold
            cbTeam.Checked = _options.UseAutoIDTeam
            cbID.Checked = _options.UseAutoIDRecord
        End Sub

        ''' <summary>
        ''' Clamps the changed control against neighbours of the same kind two places away so each
        ''' differs by at least 1. Example: previous start 6.1 and this start set to 6.5 gives a
        ''' diff of 0.4, so this becomes 7.1.
        ''' </summary>
        Private Sub UpdateUpperLimitNUD(controlChanged As NumericUpDownX)
            If _suspendEvents Then
                Return
            End If

            Dim index As Integer = Array.IndexOf(_ageControls, controlChanged)

            If index > 0 Then
                ' The last upper (index 41) is compared with its own start instead of the upper
                ' two places back.
                Dim jump As Integer = If(index = _ageControls.Length - 1, 1, 2)
                Dim diff As Decimal? = _ageControls(index).Value - _ageControls(index - jump).Value

                ' An empty neighbour makes diff Nothing, so no clamp happens against an empty
                ' control.
                If diff < 1 AndAlso diff IsNot Nothing Then
                    _suspendEvents = True
                    _ageControls(index).Value = _ageControls(index - jump).Value + 1
                    _suspendEvents = False
                End If

                ' Sets the control just before to one below this one; for a group start that is
                ' the previous group's upper, so start 6.1 makes it 5.1. This write is not wrapped
                ' in _suspendEvents, so it runs that control's handlers in turn.
                If controlChanged.Value IsNot Nothing Then
                    _ageControls(index - 1).Value = _ageControls(index).Value - 1
                End If
            End If

            If index < _ageControls.Length - 1 Then
                ' Index 40 is compared with index 41 because index + 2 would run past the array.
                Dim jump As Integer = If(index = _ageControls.Length - 2, 1, 2)
                Dim diff As Decimal? = _ageControls(index + jump).Value - _ageControls(index).Value

                If diff < 1 AndAlso diff IsNot Nothing Then
                    _suspendEvents = True
                    _ageControls(index).Value = _ageControls(index + jump).Value - 1
                    _suspendEvents = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' Ties the next control's Minimum to this value, so a group's upper cannot go below its
        ''' start and the next start cannot go below this upper; lowering the value lowers that
        ''' floor too. Index 0 and the final control are skipped.
        ''' </summary>
        Private Sub UpdateLowerLimitNUD(controlChanged As NumericUpDownX)
            If _suspendEvents Then
                Return
            End If

            Dim index As Integer = Array.IndexOf(_ageControls, controlChanged)

            If index > 0 AndAlso index < _ageControls.Length - 1 Then
                If controlChanged.Value IsNot Nothing Then
                    _ageControls(index + 1).Minimum = controlChanged.Value.Value
                End If
            End If
        End Sub

        ''' <summary>
        ''' Emptying a control empties it and every later control, so filled limits always run
        ''' unbroken from the front; each write is done with events suspended.
        ''' </summary>
        Private Sub LeaveNUD(ctrl As NumericUpDownX)
            If ctrl.Value Is Nothing Then
                Dim index As Integer = Array.IndexOf(_ageControls, ctrl)
                For i As Integer = index To _ageControls.Length - 1
                    _suspendEvents = True
                    _ageControls(i).Value = Nothing
                    _suspendEvents = False
                Next
            End If
        End Sub

        ''' <summary>
        ''' Reads the pairs in order: both empty marks the end of the groups, both filled is
        ''' accepted only before that end, and one filled without the other fails. Example: pairs 0
        ''' and 1 filled, pair 2 empty, pair 3 filled returns False. All empty returns True.
        ''' </summary>
        Private Function CheckGroups() As Boolean

            Dim lastAgeAdded As Boolean = False

            For i As Integer = 0 To _ageControls.Length - 1 Step 2
                Dim minAgeControl As NumericUpDownX = _ageControls(i)
                Dim maxAgeControl As NumericUpDownX = _ageControls(i + 1)

                Dim min As Integer? = If(minAgeControl.Value Is Nothing, DirectCast(Nothing, Integer?), CInt(Fix(minAgeControl.Value.Value)))
                Dim max As Integer? = If(maxAgeControl.Value Is Nothing, DirectCast(Nothing, Integer?), CInt(Fix(maxAgeControl.Value.Value)))

                If min Is Nothing AndAlso max Is Nothing Then
                    lastAgeAdded = True
                ElseIf min IsNot Nothing AndAlso max IsNot Nothing Then
                    If lastAgeAdded Then
                        Return False
                    End If
                Else
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Only the control the user moved is pulled back to its partner, which never changes.
        ''' Example: max shows 3 and min is set to 4, so min goes back to 3.
        ''' </summary>
        Private Sub CheckZRanges(min As NumericUpDown, max As NumericUpDown, sender As NumericUpDown)
            If _suspendEvents Then
                Return
            End If

            If sender Is max Then
                If max.Value < min.Value Then
                    _suspendEvents = True
                    max.Value = min.Value
                    _suspendEvents = False
                End If
            Else
                If min.Value > max.Value Then
                    _suspendEvents = True
                    min.Value = max.Value
                    _suspendEvents = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' Restores only the z-score bounds through ResetZBoundsToDefault, leaving ages and auto-ID
        ''' flags alone, then writes them with events suspended as Init does.
        ''' </summary>
        Private Sub ResetStandards()
            _options.ResetZBoundsToDefault()
            _suspendEvents = True

            nudW4AMinStd.Value = _options.StdMinZScoreBounds(0)
            nudW4AMaxStd.Value = _options.StdMaxZScoreBounds(0)
            nudH4AMinStd.Value = _options.StdMinZScoreBounds(1)
            nudH4AMaxStd.Value = _options.StdMaxZScoreBounds(1)
            nudBMI4AMinStd.Value = _options.StdMinZScoreBounds(2)
            nudBMI4AMaxStd.Value = _options.StdMaxZScoreBounds(2)

            nudW4AMinRef.Value = _options.RefMinZScoreBounds(0)
            nudW4AMaxRef.Value = _options.RefMaxZScoreBounds(0)
            nudH4AMinRef.Value = _options.RefMinZScoreBounds(1)
            nudH4AMaxRef.Value = _options.RefMaxZScoreBounds(1)
            nudBMI4AMinRef.Value = _options.RefMinZScoreBounds(2)
            nudBMI4AMaxRef.Value = _options.RefMaxZScoreBounds(2)

            _suspendEvents = False
        End Sub

    End Class
End Namespace
