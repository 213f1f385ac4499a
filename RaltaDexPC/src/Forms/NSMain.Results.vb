Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core

Namespace Forms
    ''' <summary>
    ''' The results tab of the survey window: the distribution of the survey's valid z-scores for the
    ''' chosen indicator, one curve per group of the chosen filter, drawn against the standard normal curve.
    ''' </summary>
    Partial Public Class NSMain

        Private Shared ReadOnly _GROUPCOLORS As Color() = {Color.Blue, Color.Red, Color.Green, Color.DarkOrange, Color.Purple, Color.Brown, Color.Teal, Color.Magenta,
                                                                Color.Olive, Color.Navy, Color.Crimson, Color.DarkCyan, Color.Goldenrod, Color.SlateBlue, Color.DeepPink,
                                                                Color.ForestGreen, Color.Chocolate, Color.MediumVioletRed, Color.SteelBlue, Color.DarkKhaki, Color.Black}

        ''' <summary>
        ''' The records whose z-scores are in _zScores, in the same order.
        ''' </summary>
        Private _zRecords As Record()

#Region "Results tab"

        ''' <summary>
        ''' Also called directly, with e Nothing, to recompute the results. This handler and the
        ''' two combo handlers run while the form loads too; only the results tab has anything to show.
        ''' </summary>
        Private Sub tabNutriSurvey_Selected(ByVal sender As Object, ByVal e As TabControlEventArgs)
            If Me.tabNutriSurvey.SelectedTab IsNot Me.tabpResults Then
                Exit Sub
            End If
            Using New WaitNotice(Me, Resources.Texts._Msg_ComputeAnalysis)
                Me.LoadZScores()
                Me.DrawDistribution()
            End Using
        End Sub

        Private Sub tsComboFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Me.tabNutriSurvey.SelectedTab IsNot Me.tabpResults Then
                Exit Sub
            End If
            Me.DrawDistribution()
        End Sub

        Private Sub tsComboIndicator_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Me.tabNutriSurvey.SelectedTab IsNot Me.tabpResults Then
                Exit Sub
            End If
            Me.LoadZScores()
            Me.DrawDistribution()
        End Sub

        Private Sub tsbResetGraph_Click(ByVal sender As Object, ByVal e As EventArgs)
            gSurface.OriginalDimensions()
        End Sub

        Private Sub tsbCopyGraph_Click(ByVal sender As Object, ByVal e As EventArgs)
            gSurface.CopyToClipboard()
        End Sub

        Private Sub tsbPrintGraph_Click(ByVal sender As Object, ByVal e As EventArgs)
            gSurface.Print(False)
        End Sub

        ''' <summary>
        ''' Reads the valid z-scores (see AnthroAnalysis.HasValidZScore) of the chosen indicator and their
        ''' weights from the survey's records, and the standard normal curve from -6 to 6 once.
        ''' </summary>
        Private Sub LoadZScores()
            ' The combo items are added in Indicator order.
            _currentIndicator = CType(Me.tsComboIndicator.SelectedIndex, Indicator)
            _zRecords = _currentSurvey.Records.Where(Function(r) AnthroAnalysis.HasValidZScore(r, _currentIndicator)).ToArray()
            _zScores = _zRecords.Select(Function(r) r.AnthroResult.GetZScore(_currentIndicator)).ToArray()
            _weights = _zRecords.Select(Function(r) r.WeightingFactor).ToArray()
            If _normX Is Nothing Then
                _normX = Enumerable.Range(-60, 121).Select(Function(i) i / 10.0).ToArray()
                ' In % of children per unit of z, as the distributions.
                _normY = _normX.Select(Function(x) 100 * Math.Exp(-x * x / 2) / Math.Sqrt(2 * Math.PI)).ToArray()
            End If
        End Sub

        ''' <summary>
        ''' Draws the normal curve and one distribution per group of the filter (All, Sex, Cluster, Age
        ''' groups: items in that order), each named in the legend with its count and mean z-score.
        ''' </summary>
        Private Sub DrawDistribution()
            gSurface.Clear()
            gSurface.Legend = New NPlot.Legend()
            gSurface.Legend.AttachTo(NPlot.PlotSurface2D.XAxisPosition.Top, NPlot.PlotSurface2D.YAxisPosition.Right)
            gSurface.Legend.Font = DirectCast(_GRAPHDEFAULTFONT.Clone(), Font)
            gSurface.Legend.BorderColor = Color.LightGray
            gSurface.TitleFont = DirectCast(_GRAPHDEFAULTFONT.Clone(), Font)
            gSurface.Title = If(_zScores.Length = 0, Resources.Texts._Label_EmptyGraph, Utils.GetLocalizedIndicatorName(_currentIndicator))

            Dim normal As New NPlot.LinePlot(_normY, _normX)
            normal.Pen.Width = 2
            normal.Color = Color.Gray
            normal.Label = Resources.Texts._Label_MELVADEXStdAndRef
            normal.ShowInLegend = True
            gSurface.Add(normal)

            ' The group of each z-score (-1: none) and the groups' names by key.
            Dim groupOf(_zRecords.Length - 1) As Integer
            Dim names As New SortedDictionary(Of Integer, String)
            Dim ageGroups As Integer() = _currentSurvey.Options.AgeGroups
            For i As Integer = 0 To _zRecords.Length - 1
                Dim r As Record = _zRecords(i)
                Select Case Me.tsComboFilter.SelectedIndex
                    Case 1
                        groupOf(i) = CInt(r.Sex)
                        names(groupOf(i)) = If(r.Sex = Gender.Male, Resources.Texts._Value_GenderMale, Resources.Texts._Value_GenderFemale)
                    Case 2
                        groupOf(i) = If(r.Cluster, -1)
                        names(groupOf(i)) = Resources.Texts._Label_Cluster & " " & groupOf(i)
                    Case 3
                        ' Named as in the reports: the last group keeps its upper boundary.
                        Dim g As Integer = AnthroAnalysis.GetAgeGroupIndex(ageGroups, r.AnthroResult.AgeInMonths)
                        groupOf(i) = g
                        If g >= 0 Then names(g) = String.Format(Resources.Texts._Label_Age_Month, String.Format("{0}-{1}", ageGroups(g), If(g = ageGroups.Length - 2, ageGroups(g + 1), ageGroups(g + 1) - 1)))
                    Case Else
                        names(0) = Resources.Texts._Label_AllChildren
                End Select
            Next
            names.Remove(-1)

            Dim yMax As Double = _normY.Max()
            Dim colorIndex As Integer = 0
            For Each group As KeyValuePair(Of Integer, String) In names
                Dim members As Integer() = Enumerable.Range(0, groupOf.Length).Where(Function(i) groupOf(i) = group.Key).ToArray()
                Dim total As Decimal = members.Sum(Function(i) _weights(i))
                Dim mean As Decimal = members.Sum(Function(i) _weights(i) * _zScores(i)) / total
                Dim density As Double() = GetDensity(members, mean, total)
                Dim curve As New NPlot.LinePlot(density, _normX)
                curve.Pen.Width = 2
                curve.Color = _GROUPCOLORS(colorIndex Mod _GROUPCOLORS.Length)
                curve.Label = String.Format("{0} ({1} = {2}, {3}: {4:N2})", group.Value, Resources.Texts._Reports_n, members.Length, Resources.Texts._Label_zScoreMean, mean)
                curve.ShowInLegend = True
                gSurface.Add(curve)
                yMax = Math.Max(yMax, density.Max())
                colorIndex += 1
            Next

            Dim horAxis As New NPlot.LinearAxis()
            horAxis.WorldMin = _normX(0)
            horAxis.WorldMax = _normX(_normX.Length - 1)
            horAxis.LargeTickStep = 1
            horAxis.Label = {Resources.Texts._Label_W4AZ, Resources.Texts._Label_LH4AZ, Resources.Texts._Label_BMI4AZ}(_currentIndicator)
            Dim verAxis As New NPlot.LinearAxis()
            ' Room above the highest curve for the legend.
            verAxis.WorldMax = yMax * 1.4
            verAxis.Label = Resources.Texts._Label_ChildrenPercentage
            gSurface.XAxis1 = horAxis
            gSurface.YAxis1 = verAxis
            gSurface.AddInteraction(New NPlot.Windows.PlotSurface2D.Interactions.RubberBandSelection(Keys.None))
            gSurface.AddInteraction(New NPlot.Windows.PlotSurface2D.Interactions.HorizontalDrag(Keys.Control))
            gSurface.AddInteraction(New NPlot.Windows.PlotSurface2D.Interactions.VerticalDrag(Keys.Control))
            gSurface.Refresh()
        End Sub

        ''' <summary>
        ''' The weighted Gaussian kernel density of the group's z-scores at _normX, in % of children per unit
        ''' of z; the bandwidth by Silverman's rule, 1.06 SD n^(-1/5), with an SD of at least 0.5 so that a few
        ''' close z-scores do not make a spike.
        ''' </summary>
        Private Function GetDensity(ByVal members As Integer(), ByVal mean As Decimal, ByVal total As Decimal) As Double()
            Dim variance As Double = members.Sum(Function(i) _weights(i) * (_zScores(i) - mean) ^ 2) / total
            Dim h As Double = 1.06 * Math.Max(Math.Sqrt(variance), 0.5) * members.Length ^ -0.2
            Return _normX.Select(Function(x) 100 * members.Sum(Function(i) _weights(i) * Math.Exp(-((x - _zScores(i)) / h) ^ 2 / 2)) _
                / (total * h * Math.Sqrt(2 * Math.PI))).ToArray()
        End Function

#End Region

    End Class
End Namespace
