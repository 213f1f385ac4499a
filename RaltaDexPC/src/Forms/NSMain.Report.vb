' Builds a nutrition-survey prevalence report as text, writes it to a UTF-16 file and hands that
' file to Excel through Utils.OpenExcel. CreateExcelReport lays out the sections and footnotes.
' For the GDB type it calls GetMELVADEXReport four times: both sexes, males, females and by
' cluster. For the other types it calls GetReportForIndicator once per indicator and sex.
' GetMELVADEXReport reads _currentSurvey and its options. For each of three indicators it gathers
' a list of AnalysisResult rows, then formats them with _GDBREPORT_BLOCKLINE. GetAge and
' GetAgeBounds turn row-label text back into numbers.
#Region "Imports"

Imports RaltaDex.PC.Controls
Imports RaltaDex.BLL.Core
Imports RaltaDex.BLL
Imports System.Text
Imports System.IO
Imports System.Data.OleDb
Imports System.ComponentModel

#End Region

Namespace Forms

    ''' <summary>
    ''' A form for NS analysis.
    ''' </summary>
    Partial Public Class NSMain
        Inherits FormX

#Region "Fields"


#End Region

#Region "Methods"

        ''' <summary>
        ''' Exports the analysis result to Excel.
        ''' </summary>
        ''' <param name="aType">Traditional,MELVADEX,GDB.</param>
        ''' <param name="filename">Filename.</param>
        Private Sub CreateExcelReport(aType As NSAnalysisType, filename As String, improvedClusterAnalysis As Boolean)
            ' The whole report is built in memory first. Only the file write and the Excel launch
            ' sit inside the Try, so an exception raised while building sections reaches the
            ' caller, and no file is created.
            Dim sb As New StringBuilder()
            ' -1 is cast to Gender and means both sexes; GetMELVADEXReport treats it as no sex
            ' filter.
            Dim reportGender As Gender = -1

            ' GDB specific report
            If aType = NSAnalysisType.GDB Then
                ' Report Title
                sb.AppendFormat("{0}*" & vbCrLf & vbCrLf, Resources.Texts._Reports_GDBTitle)
                ' These four labels each end in a colon with no value after them.
                sb.AppendFormat("{0}:" & vbCrLf, Resources.Texts._Reports_Country)
                sb.AppendFormat("{0}:" & vbCrLf, Resources.Texts._Reports_Reference)
                sb.AppendFormat("{0}:" & vbCrLf, Resources.Texts._Reports_AdminLevel)
                sb.AppendFormat("{0}:" & vbCrLf & vbCrLf, Resources.Texts._Reports_SurveyMY)

                ' Section 1: Prevalences combining both sexes
                sb.AppendLine(Resources.Texts._Reports_S1Combined)
                ' Passing -1 with byCluster False sends GetMELVADEXReport into its both-sexes
                ' branch. Passing -1 with byCluster True, as in section 4, makes the sex argument
                ' irrelevant.
                sb.Append(GetMELVADEXReport(-1, False))
                sb.AppendLine()

                ' Section 2: Prevalences male gender only
                sb.AppendLine(Resources.Texts._Reports_S2Males)
                ' The male and female sections use the same three-block layout as the combined
                ' section: a whole-survey row, then stage rows, then the survey's own age-group
                ' rows.
                sb.Append(GetMELVADEXReport(Gender.Male, False))
                sb.AppendLine()

                ' Section 3: Prevalences female gender only
                sb.AppendLine(Resources.Texts._Reports_S3Females)
                sb.Append(GetMELVADEXReport(Gender.Female, False))
                sb.AppendLine()

                ' Section 4: NS: Prevalences combining both sexes based on clusters
                sb.AppendLine(Resources.Texts._Reports_S4ClusterCombined)
                sb.Append(GetMELVADEXReport(-1, True))
                sb.AppendLine()

                ' Footnote
                sb.AppendFormat("*) {0}" & vbCrLf, Resources.Texts._Reports_ValuesBasedOnStdAndRef)
                sb.AppendLine(Resources.Texts._Reports_NoteValidZ)
                sb.AppendLine(Resources.Texts._Reports_NoteOedema)
                sb.AppendLine(Resources.Texts._Reports_NoteSD)
                ' _Reports_NbOedemaCases is a composite format string. Its {0} slot receives the
                ' count from GetChildrenWithOedemaCount.
                sb.AppendLine(String.Format(Resources.Texts._Reports_NbOedemaCases, GetChildrenWithOedemaCount()))
                sb.AppendLine()
                sb.AppendFormat("**) {0}" & vbCrLf, Resources.Texts._Reports_NoteW4A)

                ' Standard traditional or MELVADEX
            Else
                ' Each header template is filled by plain placeholder replacement. A placeholder
                ' missing from a template is silently left alone, and any text not replaced stays
                ' literally in the output.
                Dim reportHeader1 As String = _STDREPORT_HEADER1.Replace("##N##", Resources.Texts._Reports_Nb)
                Dim reportHeader2 As String = _STDREPORT_HEADER2.Replace("##YEARS##", Resources.Texts._Reports_Years).Replace("##MONTHS##", Resources.Texts._Reports_Months).Replace("##SD##", Resources.Texts._Reports_SD).Replace("##95CI##", Resources.Texts._Reports_95CI).Replace("##MEAN##", Resources.Texts._Reports_Mean)
                Dim reportHeader2Section2 As String = _STDREPORT_HEADER2LIMITED.Replace("##YEARS##", Resources.Texts._Reports_Years).Replace("##MONTHS##", Resources.Texts._Reports_Months).Replace("##SD##", Resources.Texts._Reports_SD).Replace("##95CI##", Resources.Texts._Reports_95CI).Replace("##MEAN##", Resources.Texts._Reports_Mean)
                ' The Section4 variants blank ##YEARS## and ##MONTHS##. Cluster rows carry no age
                ' bounds, so those header cells stay empty.
                Dim reportHeader2Section4 As String = _STDREPORT_HEADER2.Replace("##YEARS##", String.Empty).Replace("##MONTHS##", String.Empty).Replace("##SD##", Resources.Texts._Reports_SD).Replace("##95CI##", Resources.Texts._Reports_95CI).Replace("##MEAN##", Resources.Texts._Reports_Mean)
                Dim reportHeader2LimitedSection4 As String = _STDREPORT_HEADER2LIMITED.Replace("##YEARS##", String.Empty).Replace("##MONTHS##", String.Empty).Replace("##SD##", Resources.Texts._Reports_SD).Replace("##95CI##", Resources.Texts._Reports_95CI).Replace("##MEAN##", Resources.Texts._Reports_Mean)

                ' The title line carries a trailing "*" that points to the "*)" footnote written
                ' at the end.
                sb.AppendLine(Resources.Texts._Reports_StandardTitle)
                sb.AppendFormat("{0}*" & vbCrLf & vbCrLf, Resources.Texts._Reports_95CITables)

                sb.AppendLine(Resources.Texts._Reports_S1Combined)
                sb.AppendLine()

                ' The "**" appended to the weight-for-age label links it to the "**)" footnote.
                ' The limited second header line is used for weight-for-age and height, and the
                ' full one for BMI.
                sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Reports_AgeGroups).Replace("##INDICATOR##", Resources.Texts._Label_W4A & "**"))
                sb.AppendLine(reportHeader2Section2)
                ' reportGender is still -1 here, so these three tables combine both sexes. The
                ' improvedClusterAnalysis flag is passed straight through to
                ' GetReportForIndicator.
                sb.Append(GetReportForIndicator(Indicator.WeightForAge, aType, reportGender, False, improvedClusterAnalysis))
                sb.AppendLine()

                sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Reports_AgeGroups).Replace("##INDICATOR##", Resources.Texts._Label_LH4A))
                sb.AppendLine(reportHeader2Section2)
                sb.Append(GetReportForIndicator(Indicator.HeightForAge, aType, reportGender, False, improvedClusterAnalysis))
                sb.AppendLine()

                sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Reports_AgeGroups).Replace("##INDICATOR##", Resources.Texts._Label_BMI4A))
                sb.AppendLine(reportHeader2)
                sb.Append(GetReportForIndicator(Indicator.BMIForAge, aType, reportGender, False, improvedClusterAnalysis))
                sb.AppendLine()

                ' Section 2
                reportGender = Gender.Male
                ' reportGender was just switched to male. The same three indicator tables are then
                ' repeated for that sex.
                sb.AppendLine(Resources.Texts._Reports_S2Males)
                sb.AppendLine()

                sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Reports_AgeGroups).Replace("##INDICATOR##", Resources.Texts._Label_W4A & "**"))
                sb.AppendLine(reportHeader2Section2)
                sb.Append(GetReportForIndicator(Indicator.WeightForAge, aType, reportGender, False, improvedClusterAnalysis))
                sb.AppendLine()

                sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Reports_AgeGroups).Replace("##INDICATOR##", Resources.Texts._Label_LH4A))
                sb.AppendLine(reportHeader2Section2)
                sb.Append(GetReportForIndicator(Indicator.HeightForAge, aType, reportGender, False, improvedClusterAnalysis))
                sb.AppendLine()

                sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Reports_AgeGroups).Replace("##INDICATOR##", Resources.Texts._Label_BMI4A))
                sb.AppendLine(reportHeader2)
                sb.Append(GetReportForIndicator(Indicator.BMIForAge, aType, reportGender, False, improvedClusterAnalysis))
                sb.AppendLine()

                ' Section 3
                reportGender = Gender.Female
                ' reportGender was just switched to female before these tables. The header choice
                ' matches the male and combined sections.
                sb.AppendLine(Resources.Texts._Reports_S3Females)
                sb.AppendLine()

                sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Reports_AgeGroups).Replace("##INDICATOR##", Resources.Texts._Label_W4A & "**"))
                sb.AppendLine(reportHeader2Section2)
                sb.Append(GetReportForIndicator(Indicator.WeightForAge, aType, reportGender, False, improvedClusterAnalysis))
                sb.AppendLine()

                sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Reports_AgeGroups).Replace("##INDICATOR##", Resources.Texts._Label_LH4A))
                sb.AppendLine(reportHeader2Section2)
                sb.Append(GetReportForIndicator(Indicator.HeightForAge, aType, reportGender, False, improvedClusterAnalysis))
                sb.AppendLine()

                sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Reports_AgeGroups).Replace("##INDICATOR##", Resources.Texts._Label_BMI4A))
                sb.AppendLine(reportHeader2)
                sb.Append(GetReportForIndicator(Indicator.BMIForAge, aType, reportGender, False, improvedClusterAnalysis))
                sb.AppendLine()

                ' The cluster section is written only without improved cluster analysis. When
                ' improved cluster analysis is on, its two notes are appended after the footnotes
                ' instead.
                If Not improvedClusterAnalysis Then
                    ' Section 4: NS: Prevalences combining both sexes based on clusters
                    reportGender = -1
                    sb.AppendLine(Resources.Texts._Reports_S4ClusterCombined)
                    sb.AppendLine()

                    sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Label_Cluster).Replace("##INDICATOR##", Resources.Texts._Label_W4A & "**"))
                    sb.AppendLine(reportHeader2LimitedSection4)
                    ' For cluster tables byCluster is True and improvedClusterAnalysis is always
                    ' False. This holds regardless of the caller's flag.
                    sb.Append(GetReportForIndicator(Indicator.WeightForAge, aType, reportGender, True, False))
                    sb.AppendLine()

                    sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Label_Cluster).Replace("##INDICATOR##", Resources.Texts._Label_LH4A))
                    sb.AppendLine(reportHeader2LimitedSection4)
                    sb.Append(GetReportForIndicator(Indicator.HeightForAge, aType, reportGender, True, False))
                    sb.AppendLine()

                    sb.AppendLine(reportHeader1.Replace("##AGEGROUPS##", Resources.Texts._Label_Cluster).Replace("##INDICATOR##", Resources.Texts._Label_BMI4A))
                    sb.AppendLine(reportHeader2Section4)
                    sb.Append(GetReportForIndicator(Indicator.BMIForAge, aType, reportGender, True, False))
                    sb.AppendLine()
                End If

                ' Footnote
                sb.AppendFormat("*) {0}" & vbCrLf, Resources.Texts._Reports_ValuesBasedOnStdAndRef)
                sb.AppendLine(Resources.Texts._Reports_NoteValidZ)
                sb.AppendLine(Resources.Texts._Reports_NoteOedema)
                sb.AppendLine(Resources.Texts._Reports_NoteSD)
                sb.AppendLine(String.Format(Resources.Texts._Reports_NbOedemaCases, GetChildrenWithOedemaCount()))
                sb.AppendLine()
                ' The "**)" note closes the footnotes on both paths. The improved-cluster notes,
                ' when present, follow after a blank line.
                sb.AppendFormat("**) {0}" & vbCrLf, Resources.Texts._Reports_NoteW4A)

                If improvedClusterAnalysis Then
                    sb.AppendLine()
                    sb.AppendFormat("-) {0}" & vbCrLf, Resources.Texts._Reports_ICAPrevalencesNote)
                    sb.AppendFormat(".) {0}" & vbCrLf, Resources.Texts._Reports_ICASingleClusterNote)
                End If

            End If

            ' Write report file
            Try
                ' File.Create truncates or creates the target file. Encoding.Unicode writes UTF-16
                ' little-endian with a byte order mark.
                Dim sw As New StreamWriter(File.Create(filename), Encoding.Unicode)
                ' Every occurrence of Decimal.MinValue rendered as text, in the current culture's
                ' format, is replaced by a single space. This blanks cells that carry that value.
                sw.Write(sb.ToString().Replace(Decimal.MinValue.ToString(), " "))
                sw.Close()

                ' Excel is opened only after Close has flushed and released the file.
                Utils.OpenExcel(filename)
            Catch
                ' Any failure in creating, writing or opening the file ends here with one generic
                ' message and no rethrow.
                Utils.ShowErrorBox(Resources.Texts._Msg_FileError)
            End Try

        End Sub

        ''' <summary>
        ''' Builds one GDB-style block: two header lines, a total row, then one row per cluster or
        ''' per age group. The reportData list holds three lists, one per indicator, in column
        ''' order. In each list, element 0 is the whole-survey result and elements 1 onward are the
        ''' row results. Rows are matched across the three lists by position.
        ''' </summary>
        Private Function GetMELVADEXReport(sex As Gender, byCluster As Boolean) As String

            Dim reportData As New List(Of List(Of AnalysisResult))
            Dim indicatorValues As Integer() = {0, 1, 2}
            ' The options are rebuilt from their XML into a new object. Overriding AgeGroups on
            ' this copy therefore leaves _currentSurvey.Options as it was.
            Dim distribCurveOptions As New SurveyOptions(_currentSurvey.Options.GetXML())

            distribCurveOptions.AgeGroups = _AGESLICEDTOTALGROUPS

            ' stdMaxBound counts the stage rows: the number of bounds minus one. For four bounds
            ' it is 3, so rows 1 to 3 are stages and rows from 4 are survey age groups. The row
            ' indexing below relies on GetPrevalencesValuesByAgeGroups returning exactly that many
            ' rows for this copy.
            Dim stdMaxBound As Integer = distribCurveOptions.AgeGroups.Length - 1

            For indicatorIndex As Integer = 0 To indicatorValues.Length - 1
                'Create a table for the current indicator
                Dim indicatorValue As Integer = indicatorValues(indicatorIndex)
                ' The order of indicatorValues fixes the column groups: index 0 fills the W4A
                ' columns, 1 the height columns and 2 the BMI columns.
                Dim tableIndicator As Indicator = CType(indicatorValue, Indicator)

                Dim data As New List(Of AnalysisResult)()
                ' In the cluster branch, the whole-survey figure comes from GetFilteredRecords
                ' with -1 and True. The cluster rows that follow are labelled through
                ' AnthroAnalysis.ClusterNumbers in the same order.
                If byCluster Then
                    ' Prevalences for whole survey
                    data.Add(AnthroAnalysis.ComputePrevalences(AnthroAnalysis.GetFilteredRecords(_currentSurvey, -1, True).ToArray(), True, tableIndicator, _currentSurvey.Options, NSAnalysisType.GDB, True, False))
                    ' Clusters
                    data.AddRange(AnthroAnalysis.GetPrevalencesValuesByCluster(_currentSurvey.Options, _currentSurvey.Records.ToArray(), tableIndicator, NSAnalysisType.GDB))
                ElseIf sex <> -1 Then
                    ' With a single sex, the list has the same layout as the both-sexes case.
                    ' Element 0 is the filtered whole survey, then the stage rows, then the survey
                    ' age-group rows, all restricted to that sex.
                    data.Add(AnthroAnalysis.ComputePrevalences(AnthroAnalysis.GetFilteredRecords(_currentSurvey, sex, False).ToArray(), True, tableIndicator, _currentSurvey.Options, NSAnalysisType.GDB, False, False))
                    data.AddRange(AnthroAnalysis.GetPrevalencesValuesByAgeGroupsAndSex(distribCurveOptions, _currentSurvey.Records.ToArray(), tableIndicator, NSAnalysisType.GDB, sex, False))
                    data.AddRange(AnthroAnalysis.GetPrevalencesValuesByAgeGroupsAndSex(_currentSurvey.Options, _currentSurvey.Records.ToArray(), tableIndicator, NSAnalysisType.GDB, sex, False))
                Else
                    ' Prevalences for whole survey
                    data.Add(AnthroAnalysis.ComputePrevalences(AnthroAnalysis.GetFilteredRecords(_currentSurvey, sex, False).ToArray(), True, tableIndicator, _currentSurvey.Options, NSAnalysisType.GDB, False, False))

                    ' Stages
                    data.AddRange(AnthroAnalysis.GetPrevalencesValuesByAgeGroups(distribCurveOptions, _currentSurvey.Records.ToArray(), tableIndicator, NSAnalysisType.GDB, False))
                    ' Survey age groups
                    data.AddRange(AnthroAnalysis.GetPrevalencesValuesByAgeGroups(_currentSurvey.Options, _currentSurvey.Records.ToArray(), tableIndicator, NSAnalysisType.GDB, False))
                End If

                ' One list is added per indicator, so reportData always ends with exactly three
                ' entries. The formatting code indexes them as 0, 1 and 2.
                reportData.Add(data)
            Next

            Dim report As New StringBuilder()
            Dim headerLine As String
            ' The first header line labels its first column as Cluster or Age groups, depending on
            ' byCluster. The indicator column groups are named from the localized labels.
            headerLine = _GDBREPORT_BLOCKHEADER1
            headerLine = headerLine.Replace("##AGEGROUPS##", If(byCluster, Resources.Texts._Label_Cluster, Resources.Texts._Reports_AgeGroups))
            headerLine = headerLine.Replace("##N##", Resources.Texts._Reports_Nb)
            headerLine = headerLine.Replace("##W4A##", Resources.Texts._Label_W4A)
            headerLine = headerLine.Replace("##H4A##", Resources.Texts._Label_LH4A)
            headerLine = headerLine.Replace("##BMI4A##", Resources.Texts._Label_BMI4A)
            report.AppendLine(headerLine)

            ' For cluster blocks the years and months captions are emptied. This matches the empty
            ' age cells on those rows.
            headerLine = _GDBREPORT_BLOCKHEADER2.Replace("##SD##", Resources.Texts._Reports_SD)
            headerLine = headerLine.Replace("##YEARS##", If(byCluster, String.Empty, Resources.Texts._Reports_Years))
            headerLine = headerLine.Replace("##MONTHS##", If(byCluster, String.Empty, Resources.Texts._Reports_Months))
            headerLine = headerLine.Replace("##MEAN##", Resources.Texts._Reports_Mean)
            report.AppendLine(headerLine)

            'Column 1 resumes the whole survey
            Dim column1 As String = String.Empty
            ' column2 stays empty for the cluster total row. Only the age-based branch fills it
            ' with a month range.
            Dim column2 As String = String.Empty
            Dim survTot As Decimal = 0
            If byCluster Then
                column1 = Resources.Texts._Reports_Total
                ' A cluster list with fewer than two entries has no cluster rows. In that case
                ' only the two header lines are returned, with no total row.
                If reportData(0).Count < 2 Then Return report.ToString()
            Else
                ' wfhIdx ends as the last index whose bound equals 61, or 0 if none does. The
                ' total row's range starts from that bound.
                Dim wfhIdx As Integer = 0
                For i As Integer = 0 To _currentSurvey.Options.AgeGroups.Length - 1
                    If (_currentSurvey.Options.AgeGroups(i) = 61) Then
                        wfhIdx = i
                    End If
                Next
                ' Bounds are divided by 12 with integer division for the first column. The second
                ' column shows the raw bounds. For bounds {0, 24, 61, 120, 228}, wfhIdx is 2,
                ' giving "Total (5-19)" and "(61-228)".
                column1 = String.Format("{0} ({1}-{2})", Resources.Texts._Reports_Total, _currentSurvey.Options.AgeGroups(wfhIdx) \ 12, _currentSurvey.Options.AgeGroups(_currentSurvey.Options.AgeGroups.Length - 1) \ 12)
                column2 = String.Format("({0}-{1})", _currentSurvey.Options.AgeGroups(wfhIdx), _currentSurvey.Options.AgeGroups(_currentSurvey.Options.AgeGroups.Length - 1))
            End If
            ' The row size shown is taken from the second indicator's whole-survey result: its
            ' PopCount plus its PopOedemaCount. For example, 812 plus 4 gives 816, printed rounded
            ' to 0 decimals.
            survTot = reportData(1)(0).PopCount + reportData(1)(0).PopOedemaCount
            'If no data in whole survey, write an empty line
            If Round2(survTot) = 0 Then
                report.AppendFormat(_GDBREPORT_BLOCKLINE, column1, column2, 0, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty)
            Else
                ' In the age-based total row, the four weight-for-age cells are written as empty
                ' strings. The cluster total row fills them from reportData(0)(0).
                If Not byCluster Then
                    report.AppendFormat(_GDBREPORT_BLOCKLINE, column1, column2, AnthroComputation.Round(survTot, 0), String.Empty, String.Empty, String.Empty, String.Empty, reportData(1)(0).SD3Neg, reportData(1)(0).SD2Neg, Round2(reportData(1)(0).PopMean), Round2(reportData(1)(0).PopSD), reportData(2)(0).SD3Neg, reportData(2)(0).SD2Neg, reportData(2)(0).SD1, reportData(2)(0).SD2, reportData(2)(0).SD3, Round2(reportData(2)(0).PopMean), Round2(reportData(2)(0).PopSD))
                Else
                    report.AppendFormat(_GDBREPORT_BLOCKLINE, column1, column2, AnthroComputation.Round(survTot, 0), reportData(0)(0).SD3Neg, reportData(0)(0).SD2Neg, Round2(reportData(0)(0).PopMean), Round2(reportData(0)(0).PopSD), reportData(1)(0).SD3Neg, reportData(1)(0).SD2Neg, Round2(reportData(1)(0).PopMean), Round2(reportData(1)(0).PopSD), reportData(2)(0).SD3Neg, reportData(2)(0).SD2Neg, reportData(2)(0).SD1, reportData(2)(0).SD2, reportData(2)(0).SD3, Round2(reportData(2)(0).PopMean), Round2(reportData(2)(0).PopSD))

                End If
            End If
            'The next lines are clusters, stages or age groups
            Dim ageTot As Decimal
            ' Row count comes from the first indicator's list. The other two lists are indexed
            ' with the same agegroup, so they must be at least as long.
            For agegroup As Integer = 1 To reportData(0).Count - 1
                If byCluster Then
                    ' Row n uses ClusterNumbers(n - 1), because row 0 of each list is the survey
                    ' total.
                    column1 = AnthroAnalysis.ClusterNumbers(agegroup - 1).ToString()
                Else
                    'Write column 1 : year
                    If agegroup < 1 + stdMaxBound Then
                        ' Each stage row's upper bound is the next bound minus one, except the
                        ' last stage, which keeps its bound. For stage bounds {0, 60, 120}, row 1
                        ' gives "(0-59)" and "Total (0-4)". Row 2 gives "(60-120)" and "Total
                        ' (5-10)".
                        column1 = String.Format("{0} ({1}-{2})", Resources.Texts._Reports_Total, distribCurveOptions.AgeGroups(agegroup - 1) \ 12, If(agegroup = stdMaxBound, distribCurveOptions.AgeGroups(agegroup) \ 12, (distribCurveOptions.AgeGroups(agegroup) - 1) \ 12))
                        column2 = String.Format("({0}-{1})", distribCurveOptions.AgeGroups(agegroup - 1), If(agegroup = stdMaxBound, distribCurveOptions.AgeGroups(agegroup), distribCurveOptions.AgeGroups(agegroup) - 1))
                    Else
                        ' After the stages, the index shifts back by stdMaxBound into the survey's
                        ' age groups. With stdMaxBound 2 and survey bounds {0, 12, 24}, row 3
                        ' gives "0" and "(0-11)". Row 4 is the last and gives "1" and "(12-24)".
                        column1 = String.Format("{0}", _currentSurvey.Options.AgeGroups(agegroup - 1 - stdMaxBound) \ 12)
                        column2 = String.Format("({0}-{1})", _currentSurvey.Options.AgeGroups(agegroup - 1 - stdMaxBound), If(agegroup = _currentSurvey.Options.AgeGroups.Length - 1 + stdMaxBound, _currentSurvey.Options.AgeGroups(agegroup - stdMaxBound), _currentSurvey.Options.AgeGroups(agegroup - stdMaxBound) - 1))
                    End If
                End If
                GetAge(column1)

                ' As for the total row, each row's size is the second indicator's PopCount plus
                ' PopOedemaCount at the same position.
                ageTot = reportData(1)(agegroup).PopCount + reportData(1)(agegroup).PopOedemaCount
                'If no data in agegroup, write an empty line
                If ageTot = 0 Then
                    report.AppendFormat(_GDBREPORT_BLOCKLINE, column1, column2, 0, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty)
                    'If no data for W4A
                ElseIf reportData(0)(agegroup).SD3Neg = 0 AndAlso reportData(0)(agegroup).SD2Neg = 0 AndAlso Round2(reportData(0)(agegroup).PopMean) = 0 AndAlso Round2(reportData(0)(agegroup).PopSD) = 0 Then
                    report.AppendFormat(_GDBREPORT_BLOCKLINE, column1, column2, AnthroComputation.Round(ageTot, 0), String.Empty, String.Empty, String.Empty, String.Empty, reportData(1)(agegroup).SD3Neg, reportData(1)(agegroup).SD2Neg, Round2(reportData(1)(agegroup).PopMean), Round2(reportData(1)(agegroup).PopSD), reportData(2)(agegroup).SD3Neg, reportData(2)(agegroup).SD2Neg, reportData(2)(agegroup).SD1, reportData(2)(agegroup).SD2, reportData(2)(agegroup).SD3, Round2(reportData(2)(agegroup).PopMean), Round2(reportData(2)(agegroup).PopSD))
                Else
                    ' The argument order follows the column groups. Weight-for-age gives two
                    ' prevalences, mean and SD. Height gives the same four. BMI gives five
                    ' prevalences, mean and SD.
                    report.AppendFormat(_GDBREPORT_BLOCKLINE, column1, column2, AnthroComputation.Round(ageTot, 0), reportData(0)(agegroup).SD3Neg, reportData(0)(agegroup).SD2Neg, Round2(reportData(0)(agegroup).PopMean), Round2(reportData(0)(agegroup).PopSD), reportData(1)(agegroup).SD3Neg, reportData(1)(agegroup).SD2Neg, Round2(reportData(1)(agegroup).PopMean), Round2(reportData(1)(agegroup).PopSD), reportData(2)(agegroup).SD3Neg, reportData(2)(agegroup).SD2Neg, reportData(2)(agegroup).SD1, reportData(2)(agegroup).SD2, reportData(2)(agegroup).SD3, Round2(reportData(2)(agegroup).PopMean), Round2(reportData(2)(agegroup).PopSD))
                End If
            Next
            ' The block ends after the last row without a trailing blank line. The caller appends
            ' that blank line itself.
            Return report.ToString()
        End Function

        ''' <summary>
        ''' Returns the whole text parsed as an integer. Null, empty or non-numeric text yields 0,
        ''' so "5" gives 5 while "Total (5-10)" gives 0.
        ''' </summary>
        Private Function GetAge(firstColumn As String) As Integer
            Dim res As Integer
            If Not String.IsNullOrEmpty(firstColumn) Then
                Try
                    res = Integer.Parse(firstColumn)
                Catch
                    res = 0
                End Try
            Else : Return 0
            End If
            Return res
        End Function

        ''' <summary>
        ''' Expects text shaped like "(61-120)". The first and last characters are dropped, the rest
        ''' is split on '-', and {61, 120} is returned. Null or empty text gives Nothing. So does
        ''' any text that fails parsing or lacks a second part, such as "(5)" or a negative bound
        ''' like "(-1-5)".
        ''' </summary>
        Private Function GetAgeBounds(secondColumn As String) As Integer()
            If Not String.IsNullOrEmpty(secondColumn) Then
                Try
                    ' The Substring call assumes at least two characters. A one-character input
                    ' throws there and is caught, giving Nothing.
                    Dim res As String() = secondColumn.Substring(1, secondColumn.Length - 2).Split(New Char() {"-"c})
                    Dim min As Integer = Integer.Parse(res(0))
                    Dim max As Integer = Integer.Parse(res(1))
                    Return New Integer() {min, max}
                Catch
                    Return Nothing
                End Try
            Else : Return Nothing
            End If
        End Function

#End Region


    End Class

End Namespace
