' Builds the text of a standard report for one indicator as tab-separated lines, each ended by
' vbCrLf: one total row first, then rows for the sliced age groups, then one row per configured
' age group or, when byCluster is set, one row per cluster. Records flow from _currentSurvey
' through AnthroAnalysis filtering and prevalence calls into AnalysisResult objects, which are
' turned into columns with Round2 and CIToString. The row loops rely on the result arrays lining
' up in order with the age group boundaries or with AnthroAnalysis.ClusterNumbers. The same
' partial form class also counts children with oedema and releases its components on Dispose.
Imports RaltaDex.BLL.Core
Imports RaltaDex.BLL
Imports System.Windows.Forms

Namespace Forms
    Partial Public Class NSMain
        Inherits RaltaDex.PC.Controls.FormX

#Region "Methods"

#Region "Reports"
        ''' <summary>
        ''' Result rows hold counts, the SD3Neg and SD2Neg prevalences with their intervals, then
        ''' SD1, SD2 and SD3 with intervals unless ComputeOnlyNegative(ind) is true, and finally
        ''' mean and SD rounded to two decimals.
        ''' </summary>
        Private Function GetReportForIndicator(ByVal ind As Indicator, ByVal aType As NSAnalysisType, ByVal sex As Gender, ByVal byCluster As Boolean, ByVal improvedClusterAnalysis As Boolean) As String
            Dim strBuild As New System.Text.StringBuilder()

#Region "Totals"

            ' In the cluster case the sex and improvedClusterAnalysis arguments are ignored here:
            ' the filter always gets the Gender value -1 and True.
            Dim filtered As Record()
            If byCluster Then
                filtered = AnthroAnalysis.GetFilteredRecords(_currentSurvey, CType(-1, Gender), True).ToArray()
            Else
                filtered = AnthroAnalysis.GetFilteredRecords(_currentSurvey, sex, improvedClusterAnalysis).ToArray()
            End If
            ' This single overall result feeds only the total row; the per-group rows below come
            ' from separate prevalence calls over _currentSurvey.Records.
            Dim totalByAge As AnalysisResult = AnthroAnalysis.ComputePrevalences(filtered, True, ind, _currentSurvey.Options, aType, byCluster, improvedClusterAnalysis)

            ' When byCluster is false, a total row is always written, even with no records. When
            ' byCluster is true, the total row is written only if PopCount is non-zero.
            If Not byCluster Then
                ' With no population the row holds only the label and the count. Since PopCount is
                ' 0, the count printed is just PopOedemaCount.
                If totalByAge.PopCount = 0 Then
                    strBuild.AppendFormat("{0}" & vbTab & vbTab & "{1}" & vbCrLf, _
                        Resources.Texts._Reports_Total, _
                        AnthroComputation.Round(totalByAge.PopCount + totalByAge.PopOedemaCount, 0))
                Else
                    ' ageGroup is the index of the boundary equal to 61 (10 * 6 + 1). Every entry
                    ' is scanned, so the last match wins. If no entry matches, ageGroup stays 0
                    ' and the label starts at the first boundary.
                    Dim ageGroup As Integer = 0
                    For i As Integer = 0 To _currentSurvey.Options.AgeGroups.Length - 1
                        If _currentSurvey.Options.AgeGroups(i) = 10 * 6 + 1 Then ageGroup = i
                    Next i
                    ' The weight-for-age total row carries only the year label and the month
                    ' range, padded with seven empty columns, so the row keeps the nine-column
                    ' layout used for negative-only indicators.
                    If ind = Indicator.WeightForAge Then
                        strBuild.AppendFormat("{0}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbCrLf, _
                        String.Format("{0} ({1}-{2})", Resources.Texts._Reports_Total, _currentSurvey.Options.AgeGroups(ageGroup) \ 12, _currentSurvey.Options.AgeGroups(_currentSurvey.Options.AgeGroups.Length - 1) \ 12), _
                        String.Format("({0}-{1})", _currentSurvey.Options.AgeGroups(ageGroup), _currentSurvey.Options.AgeGroups(_currentSurvey.Options.AgeGroups.Length - 1)) _
                        , String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, _
                        String.Empty, String.Empty)
                    ElseIf AnthroAnalysis.ComputeOnlyNegative(ind) Then
                        ' The label shows both bounds in whole years using integer division. For
                        ' example, boundaries 61 and 120 give "(5-10)" years and "(61-120)"
                        ' months.
                        strBuild.AppendFormat("{0}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbCrLf, _
                        String.Format("{0} ({1}-{2})", Resources.Texts._Reports_Total, _currentSurvey.Options.AgeGroups(ageGroup) \ 12, _currentSurvey.Options.AgeGroups(_currentSurvey.Options.AgeGroups.Length - 1) \ 12), _
                        String.Format("({0}-{1})", _currentSurvey.Options.AgeGroups(ageGroup), _currentSurvey.Options.AgeGroups(_currentSurvey.Options.AgeGroups.Length - 1)) _
                        , AnthroComputation.Round(totalByAge.PopCount + totalByAge.PopOedemaCount, 0), _
                        totalByAge.SD3Neg, CIToString(totalByAge.SD3NegLowCI, totalByAge.SD3NegHighCI), _
                        totalByAge.SD2Neg, CIToString(totalByAge.SD2NegLowCI, totalByAge.SD2NegHighCI) _
                        , Round2(totalByAge.PopMean), Round2(totalByAge.PopSD))

                    Else
                        ' This is the full fifteen-column layout. Its column order must match the
                        ' negative-only layout for its first five value columns, because both
                        ' shapes share the same leading columns.
                        strBuild.AppendFormat("{0}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbTab & "{9}" & vbTab & "{10}" & vbTab & "{11}" & vbTab & "{12}" & vbTab & "{13}" & vbTab & "{14}" & vbCrLf, _
                        String.Format("{0} ({1}-{2})", Resources.Texts._Reports_Total, _currentSurvey.Options.AgeGroups(ageGroup) \ 12, _currentSurvey.Options.AgeGroups(_currentSurvey.Options.AgeGroups.Length - 1) \ 12), _
                        String.Format("({0}-{1})", _currentSurvey.Options.AgeGroups(ageGroup), _currentSurvey.Options.AgeGroups(_currentSurvey.Options.AgeGroups.Length - 1)) _
                        , AnthroComputation.Round(totalByAge.PopCount + totalByAge.PopOedemaCount, 0), _
                        totalByAge.SD3Neg, CIToString(totalByAge.SD3NegLowCI, totalByAge.SD3NegHighCI), _
                        totalByAge.SD2Neg, CIToString(totalByAge.SD2NegLowCI, totalByAge.SD2NegHighCI), _
                        totalByAge.SD1, CIToString(totalByAge.SD1LowCI, totalByAge.SD1HighCI), _
                        totalByAge.SD2, CIToString(totalByAge.SD2LowCI, totalByAge.SD2HighCI), _
                        totalByAge.SD3, CIToString(totalByAge.SD3LowCI, totalByAge.SD3HighCI), _
                        Round2(totalByAge.PopMean), Round2(totalByAge.PopSD))

                    End If
                End If
            ElseIf totalByAge.PopCount <> 0 Then
                ' Cluster total rows leave the month-range column blank. Placeholder {1} is never
                ' referenced, so the String.Empty argument only keeps the argument positions
                ' aligned with {2} onward.
                If AnthroAnalysis.ComputeOnlyNegative(ind) Then
                    strBuild.AppendFormat("{0}" & vbTab & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbCrLf, _
                    Resources.Texts._Reports_Total, String.Empty, AnthroComputation.Round(totalByAge.PopCount + totalByAge.PopOedemaCount, 0), _
                    totalByAge.SD3Neg, CIToString(totalByAge.SD3NegLowCI, totalByAge.SD3NegHighCI), _
                    totalByAge.SD2Neg, CIToString(totalByAge.SD2NegLowCI, totalByAge.SD2NegHighCI), _
                    Round2(totalByAge.PopMean), Round2(totalByAge.PopSD))

                Else
                    strBuild.AppendFormat("{0}" & vbTab & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbTab & "{9}" & vbTab & "{10}" & vbTab & "{11}" & vbTab & "{12}" & vbTab & "{13}" & vbTab & "{14}" & vbCrLf, _
                    Resources.Texts._Reports_Total, String.Empty, AnthroComputation.Round(totalByAge.PopCount + totalByAge.PopOedemaCount, 0), _
                    totalByAge.SD3Neg, CIToString(totalByAge.SD3NegLowCI, totalByAge.SD3NegHighCI), _
                    totalByAge.SD2Neg, CIToString(totalByAge.SD2NegLowCI, totalByAge.SD2NegHighCI), _
                    totalByAge.SD1, CIToString(totalByAge.SD1LowCI, totalByAge.SD1HighCI), _
                    totalByAge.SD2, CIToString(totalByAge.SD2LowCI, totalByAge.SD2HighCI), _
                    totalByAge.SD3, CIToString(totalByAge.SD3LowCI, totalByAge.SD3HighCI), _
                    Round2(totalByAge.PopMean), Round2(totalByAge.PopSD))

                End If
            End If
#End Region

#Region "By Age Group"

            ' This stays Nothing in the cluster case, which makes the sliced section below skip
            ' entirely.
            Dim prevTotalsByAgeSlice As AnalysisResult() = Nothing
            Dim prevTotalsByAge As AnalysisResult()

            ' The sliced age groups are assigned to a separate SurveyOptions built from the survey
            ' options' XML, so the later calls that use _currentSurvey.Options still see the
            ' survey's own boundaries.
            Dim surveyOptions As New SurveyOptions(_currentSurvey.Options.GetXML())
            surveyOptions.AgeGroups = _AGESLICEDTOTALGROUPS

            If byCluster Then
                ' Cluster prevalences use all survey records and the survey's own options, with no
                ' sex or improvedClusterAnalysis argument.
                prevTotalsByAge = AnthroAnalysis.GetPrevalencesValuesByCluster(_currentSurvey.Options, _currentSurvey.Records.ToArray(), ind, aType)
            ElseIf sex <> CType(-1, Gender) Then
                prevTotalsByAgeSlice = AnthroAnalysis.GetPrevalencesValuesByAgeGroupsAndSex(surveyOptions, _currentSurvey.Records.ToArray(), ind, aType, sex, improvedClusterAnalysis)
                prevTotalsByAge = AnthroAnalysis.GetPrevalencesValuesByAgeGroupsAndSex(_currentSurvey.Options, _currentSurvey.Records.ToArray(), ind, aType, sex, improvedClusterAnalysis)
            Else
                prevTotalsByAgeSlice = AnthroAnalysis.GetPrevalencesValuesByAgeGroups(surveyOptions, _currentSurvey.Records.ToArray(), ind, aType, improvedClusterAnalysis)
                prevTotalsByAge = AnthroAnalysis.GetPrevalencesValuesByAgeGroups(_currentSurvey.Options, _currentSurvey.Records.ToArray(), ind, aType, improvedClusterAnalysis)
            End If
            Dim groupIndex As Integer = 0
            If Not prevTotalsByAgeSlice Is Nothing Then
                For Each t As AnalysisResult In prevTotalsByAgeSlice
                    ' groupIndex walks the boundaries in step with the results. Each result needs a
                    ' following boundary at groupIndex + 1, so AgeGroups must hold one more entry than
                    ' there are results.
                    Dim ageStartMonths As Integer = surveyOptions.AgeGroups(groupIndex)

                    ' A row is left without figures when the group is empty. For weight-for-age,
                    ' it is also left without figures when the group starts below 11 months (11 *
                    ' 1 + 0) or above 108 months (10 * 10 + 8).
                    If t.PopCount = 0 OrElse (ind = Indicator.WeightForAge AndAlso (ageStartMonths < (11 * 1 + 0) OrElse ageStartMonths > (10 * 10 + 8))) Then
                        ' For the end of the range, the last group (groupIndex = Length - 2)
                        ' includes its upper boundary, while earlier groups stop one month before
                        ' the next boundary. For example, boundaries {0, 6, 12, 24} give the month
                        ' ranges 0-5, 6-11 and 12-24, and the year labels 0-0, 0-0 and 1-2.
                        strBuild.AppendFormat("{0}" & vbTab & "({1}-{2})" & vbTab & "{3}" & vbCrLf, _
                        String.Format("{0} ({1}-{2})", Resources.Texts._Reports_Total, _
                        surveyOptions.AgeGroups(groupIndex) \ 12, _
                        If(groupIndex = surveyOptions.AgeGroups.Length - 2, surveyOptions.AgeGroups(groupIndex + 1), surveyOptions.AgeGroups(groupIndex + 1) - 1) \ 12), _
                        surveyOptions.AgeGroups(groupIndex), If(groupIndex = surveyOptions.AgeGroups.Length - 2, surveyOptions.AgeGroups(groupIndex + 1), surveyOptions.AgeGroups(groupIndex + 1) - 1), _
                        String.Empty)
                    ElseIf AnthroAnalysis.ComputeOnlyNegative(ind) Then
                        ' This uses the same negative-only column set as the total row, prefixed
                        ' by the Total year label and the month range of the slice.
                        strBuild.AppendFormat("{0}" & vbTab & "({1}-{2})" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbTab & "{9}" & vbCrLf, _
                        String.Format("{0} ({1}-{2})", Resources.Texts._Reports_Total, _
                        surveyOptions.AgeGroups(groupIndex) \ 12, _
                        If(groupIndex = surveyOptions.AgeGroups.Length - 2, surveyOptions.AgeGroups(groupIndex + 1), surveyOptions.AgeGroups(groupIndex + 1) - 1) \ 12), _
                        surveyOptions.AgeGroups(groupIndex), If(groupIndex = surveyOptions.AgeGroups.Length - 2, surveyOptions.AgeGroups(groupIndex + 1), surveyOptions.AgeGroups(groupIndex + 1) - 1), _
                        AnthroComputation.Round(t.PopCount + t.PopOedemaCount, 0), _
                        t.SD3Neg, CIToString(t.SD3NegLowCI, t.SD3NegHighCI), _
                        t.SD2Neg, CIToString(t.SD2NegLowCI, t.SD2NegHighCI), _
                        Round2(t.PopMean), Round2(t.PopSD))

                    Else
                        ' Sixteen placeholders are used here: the label, the month range taking
                        ' two arguments inside one column, and thirteen value columns.
                        strBuild.AppendFormat("{0}" & vbTab & "({1}-{2})" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbTab & "{9}" & vbTab & "{10}" & vbTab & "{11}" & vbTab & "{12}" & vbTab & "{13}" & vbTab & "{14}" & vbTab & "{15}" & vbCrLf, _
                        String.Format("{0} ({1}-{2})", Resources.Texts._Reports_Total, _
                        surveyOptions.AgeGroups(groupIndex) \ 12, _
                        If(groupIndex = surveyOptions.AgeGroups.Length - 2, surveyOptions.AgeGroups(groupIndex + 1), surveyOptions.AgeGroups(groupIndex + 1) - 1) \ 12), _
                        surveyOptions.AgeGroups(groupIndex), If(groupIndex = surveyOptions.AgeGroups.Length - 2, surveyOptions.AgeGroups(groupIndex + 1), surveyOptions.AgeGroups(groupIndex + 1) - 1), _
                        AnthroComputation.Round(t.PopCount + t.PopOedemaCount, 0), _
                        t.SD3Neg, CIToString(t.SD3NegLowCI, t.SD3NegHighCI), _
                        t.SD2Neg, CIToString(t.SD2NegLowCI, t.SD2NegHighCI), _
                        t.SD1, CIToString(t.SD1LowCI, t.SD1HighCI), _
                        t.SD2, CIToString(t.SD2LowCI, t.SD2HighCI), _
                        t.SD3, CIToString(t.SD3LowCI, t.SD3HighCI), _
                        Round2(t.PopMean), Round2(t.PopSD))

                    End If
                    ' The index advances on every branch, including the rows without figures, so
                    ' the next result reads the correct boundary pair.
                    groupIndex += 1
                Next t
            End If
            ' The reset is needed because the sliced loop left groupIndex at the number of slice
            ' results.
            groupIndex = 0
            ' In the cluster case groupIndex indexes AnthroAnalysis.ClusterNumbers in the same order as
            ' the results, and no age group is read.
            For Each t As AnalysisResult In prevTotalsByAge
                ' In the cluster case AgeGroups is not read, so a cluster list longer than the
                ' boundary array causes no index error here.
                Dim ageMonthsStart As Integer = If(byCluster, 0, _currentSurvey.Options.AgeGroups(groupIndex))

                If Not byCluster Then
                    ' The same empty or out-of-range weight-for-age rule applies to the configured
                    ' age groups as to the slices.
                    If t.PopCount = 0 OrElse (ind = Indicator.WeightForAge AndAlso (ageMonthsStart < (11 * 1 + 0) OrElse ageMonthsStart > (10 * 10 + 8))) Then
                        ' Unlike the sliced rows, the first column here is just the start age in
                        ' whole years. For example, a boundary of 24 prints "2".
                        strBuild.AppendFormat("{0}" & vbTab & "({1}-{2})" & vbTab & "{3}" & vbCrLf, _
                        _currentSurvey.Options.AgeGroups(groupIndex) \ 12, _
                        _currentSurvey.Options.AgeGroups(groupIndex), If(groupIndex = _currentSurvey.Options.AgeGroups.Length - 2, _currentSurvey.Options.AgeGroups(groupIndex + 1), _currentSurvey.Options.AgeGroups(groupIndex + 1) - 1), _
                        String.Empty)
                    ElseIf AnthroAnalysis.ComputeOnlyNegative(ind) Then
                        ' The argument order is the start year, the start month, the end month,
                        ' then the count. The end month uses the same inclusive-last-group rule as
                        ' the slices.
                        strBuild.AppendFormat("{0}" & vbTab & "({1}-{2})" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbTab & "{9}" & vbCrLf, _
                        _currentSurvey.Options.AgeGroups(groupIndex) \ 12, _
                        _currentSurvey.Options.AgeGroups(groupIndex), If(groupIndex = _currentSurvey.Options.AgeGroups.Length - 2, _currentSurvey.Options.AgeGroups(groupIndex + 1), _currentSurvey.Options.AgeGroups(groupIndex + 1) - 1), _
                        AnthroComputation.Round(t.PopCount + t.PopOedemaCount, 0), _
                        t.SD3Neg, CIToString(t.SD3NegLowCI, t.SD3NegHighCI), _
                        t.SD2Neg, CIToString(t.SD2NegLowCI, t.SD2NegHighCI), _
                        Round2(t.PopMean), Round2(t.PopSD))

                    Else
                        ' This is the full layout for one configured age group. Its columns from
                        ' the count onward match the total row, so they line up under one header.
                        strBuild.AppendFormat("{0}" & vbTab & "({1}-{2})" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbTab & "{9}" & vbTab & "{10}" & vbTab & "{11}" & vbTab & "{12}" & vbTab & "{13}" & vbTab & "{14}" & vbTab & "{15}" & vbCrLf, _
                        _currentSurvey.Options.AgeGroups(groupIndex) \ 12, _
                        _currentSurvey.Options.AgeGroups(groupIndex), If(groupIndex = _currentSurvey.Options.AgeGroups.Length - 2, _currentSurvey.Options.AgeGroups(groupIndex + 1), _currentSurvey.Options.AgeGroups(groupIndex + 1) - 1), _
                        AnthroComputation.Round(t.PopCount + t.PopOedemaCount, 0), _
                        t.SD3Neg, CIToString(t.SD3NegLowCI, t.SD3NegHighCI), _
                        t.SD2Neg, CIToString(t.SD2NegLowCI, t.SD2NegHighCI), _
                        t.SD1, CIToString(t.SD1LowCI, t.SD1HighCI), _
                        t.SD2, CIToString(t.SD2LowCI, t.SD2HighCI), _
                        t.SD3, CIToString(t.SD3LowCI, t.SD3HighCI), _
                        Round2(t.PopMean), Round2(t.PopSD))

                    End If
                ElseIf t.PopCount <> 0 Then
                    ' In cluster rows the cluster number takes the first column and the second
                    ' column is left empty. The leading {0} is String.Empty and only pads the
                    ' argument positions.
                    If AnthroAnalysis.ComputeOnlyNegative(ind) Then
                        strBuild.AppendFormat("{0}{1}" & vbTab & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbCrLf, _
                        String.Empty, AnthroAnalysis.ClusterNumbers(groupIndex), AnthroComputation.Round(t.PopCount + t.PopOedemaCount, 0), _
                        t.SD3Neg, CIToString(t.SD3NegLowCI, t.SD3NegHighCI), _
                        t.SD2Neg, CIToString(t.SD2NegLowCI, t.SD2NegHighCI), _
                        Round2(t.PopMean), Round2(t.PopSD))

                    Else
                        strBuild.AppendFormat("{0}{1}" & vbTab & vbTab & "{2}" & vbTab & "{3}" & vbTab & "{4}" & vbTab & "{5}" & vbTab & "{6}" & vbTab & "{7}" & vbTab & "{8}" & vbTab & "{9}" & vbTab & "{10}" & vbTab & "{11}" & vbTab & "{12}" & vbTab & "{13}" & vbTab & "{14}" & vbCrLf, _
                        String.Empty, AnthroAnalysis.ClusterNumbers(groupIndex), AnthroComputation.Round(t.PopCount + t.PopOedemaCount, 0), _
                        t.SD3Neg, CIToString(t.SD3NegLowCI, t.SD3NegHighCI), _
                        t.SD2Neg, CIToString(t.SD2NegLowCI, t.SD2NegHighCI), _
                        t.SD1, CIToString(t.SD1LowCI, t.SD1HighCI), _
                        t.SD2, CIToString(t.SD2LowCI, t.SD2HighCI), _
                        t.SD3, CIToString(t.SD3LowCI, t.SD3HighCI), _
                        Round2(t.PopMean), Round2(t.PopSD))

                    End If
                End If

                ' The index is advanced even for clusters with PopCount = 0, which print nothing,
                ' so later results stay paired with their entries in ClusterNumbers.
                groupIndex += 1
            Next t
#End Region
            Return strBuild.ToString()
        End Function

        ''' <summary>
        ''' Counts across all survey records, not the filtered set. A record counts only when
        ''' HasOedema has a value and that value is True, so Nothing and False are both skipped.
        ''' </summary>
        Private Function GetChildrenWithOedemaCount() As String
            Dim count As Integer = 0
            For Each r As Record In _currentSurvey.Records
                If r.HasOedema.HasValue AndAlso r.HasOedema.Value Then count += 1
            Next r

            Return count.ToString()
        End Function
#End Region

#Region "Utils"

        ''' <summary>
        ''' Rounds to two decimals through AnthroComputation.Round. This keeps the report's mean and
        ''' SD columns on the same rounding rule as the counts.
        ''' </summary>
        Private Shared Function Round2(ByVal input As Decimal) As Decimal
            Return AnthroComputation.Round(input, 2)
        End Function

        ''' <summary>
        ''' Rounds to one decimal through the same AnthroComputation.Round routine.
        ''' </summary>
        Private Shared Function Round1(ByVal input As Decimal) As Decimal
            Return AnthroComputation.Round(input, 1)
        End Function

        ''' <summary>
        ''' The -200 check must come before the general negative check. Otherwise -200, being
        ''' negative, would produce "(-, -)" instead of "(., .)". Non-negative bounds print as
        ''' percentages, so 12.3 and 15.7 give "(12.3%, 15.7%)".
        ''' </summary>
        Private Shared Function CIToString(ByVal ciLow As Decimal, ByVal ciHigh As Decimal) As String
            If ciLow = -200 OrElse ciHigh = -200 Then
                Return "(., .)"
            End If
            If ciLow < 0 OrElse ciHigh < 0 Then
                Return "(-, -)"
            End If
            Return String.Format("({0}%, {1}%)", ciLow, ciHigh)
        End Function
#End Region

#End Region

#Region "Disposing"

        ''' <summary>
        ''' Components are released only on an explicit dispose and only when the container exists.
        ''' The base class dispose always runs afterwards, whatever the disposing flag is.
        ''' </summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If (disposing) AndAlso (Me.components IsNot Nothing) Then Me.components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

#End Region

    End Class
End Namespace
