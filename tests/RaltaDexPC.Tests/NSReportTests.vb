Imports System.Reflection
Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core
Imports RaltaDex.PC.Forms

''' <summary>
''' The two reports as NSMain's own CreateExcelReport writes them, for six children of 36 months: cluster 1
''' two boys of 96 cm (height-for-age z about 0) and a girl of 86 cm (-2.4), cluster 2 girls of 96, 86 and
''' 82 cm (0.2, -2.4, -3.4); more clusters add a boy of 96 cm each.
''' </summary>
Public Class NSReportTests
    Inherits DatabaseTest

    Private Shared Function Report(ByVal aType As NSAnalysisType, ByVal improvedClusterAnalysis As Boolean, Optional ByVal clusters As Integer = 2) As String()
        Dim s As New Survey(Nothing)
        For Each c In {(1, Gender.Male, 96D), (1, Gender.Male, 96D), (1, Gender.Female, 86D), (2, Gender.Female, 96D), (2, Gender.Female, 86D), (2, Gender.Female, 82D)}.
                Concat(Enumerable.Range(3, clusters - 2).Select(Function(i) (i, Gender.Male, 96D)))
            s.Records.Add(New Record(s) With {.Cluster = c.Item1, .Sex = c.Item2, .Height = c.Item3, .Weight = 14D, .Age = 36D})
        Next
        Dim file As String = IO.Path.GetTempFileName()
        Using form As New NSMain()
            GetType(NSMain).GetField("_currentSurvey", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, s)
            GetType(NSMain).GetMethod("CreateExcelReport", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {aType, file, improvedClusterAnalysis})
        End Using
        Assert.Equal(file, Excel.Application.LastOpenedFile)
        Dim lines As String() = IO.File.ReadAllLines(file)
        IO.File.Delete(file)
        Return lines
    End Function

    ''' <summary>
    ''' The first line starting with start after the first line holding title that follows the line after.
    ''' </summary>
    Private Shared Function Find(ByVal lines As String(), ByVal after As String, ByVal title As String, ByVal start As String) As String
        Dim i As Integer = Array.IndexOf(lines, after)
        i = Array.FindIndex(lines, i, Function(l) l.Contains(title))
        Return lines(Array.FindIndex(lines, i, Function(l) l.StartsWith(start)))
    End Function

    <Fact>
    Public Sub StandardReportWithAndWithoutClusterAnalysis()
        Dim lines As String() = Report(NSAnalysisType.Standard, False)
        Assert.Equal({"Nutrition survey report", "Prevalences with 95% confidence intervals*", "", "Section 1: both sexes", "",
                      "Age groups" & vbTab & vbTab & "N" & vbTab & "Weight-for-age** (%)"}, lines.Take(6))
        ' N 6; below -3 SD 1 of 6, 16.7 % +/- 29.8 (cut at 0); below -2 SD 3 of 6, 50 % +/- 40.0.
        Assert.StartsWith("Total (5-19)" & vbTab & "(61-228)" & vbTab & "6" & vbTab & "16.7" & vbTab & "(0.0%, 46.5%)" & vbTab & "50.0" & vbTab & "(10.0%, 90.0%)" & vbTab,
                          Find(lines, "Section 1: both sexes", "Length/height-for-age (%)", "Total (5-19)"))
        ' Weight-for-age rows of groups starting past 108 months are left blank.
        Assert.Equal("10" & vbTab & "(120-179)" & vbTab, Find(lines, "Section 1: both sexes", "Weight-for-age** (%)", "10" & vbTab))
        Assert.Contains("Section 4: both sexes, by cluster", lines)
        ' More clusters than the ten age-group limits: each cluster still gets its row.
        lines = Report(NSAnalysisType.Standard, False, 12)
        Assert.StartsWith("12" & vbTab & vbTab & "1" & vbTab, Find(lines, "Section 4: both sexes, by cluster", "Length/height-for-age (%)", "12" & vbTab))

        lines = Report(NSAnalysisType.Standard, True)
        ' Clusters 1 and 2 hold 1 and 2 of the 3 below -2 SD: SE² = 2 x (0.5² + 0.5²) / 6², 50 % +/- 32.7.
        Assert.StartsWith("Total (5-19)" & vbTab & "(61-228)" & vbTab & "6" & vbTab & "16.7" & vbTab & "(0.0%, 49.3%)" & vbTab & "50.0" & vbTab & "(17.3%, 82.7%)" & vbTab,
                          Find(lines, "Section 1: both sexes", "Length/height-for-age (%)", "Total (5-19)"))
        ' The boys all come from cluster 1.
        Assert.Contains("(., .)", Find(lines, "Section 2: males", "Length/height-for-age (%)", "Total (5-19)"))
        Assert.DoesNotContain("Section 4: both sexes, by cluster", lines)
        Assert.Equal({"-) Confidence interval not computed for this prevalence.", ".) Confidence interval not computed: the data come from a single cluster."}, lines.Skip(lines.Length - 2))
    End Sub

    <Fact>
    Public Sub GlobalEstimatesReport()
        Dim lines As String() = Report(NSAnalysisType.GDB, False)
        Assert.Equal({"Global estimates*", "", "Country:", "Reference population:", "Administrative level:", "Survey month and year:", "", "Section 1: both sexes"}, lines.Take(8))
        Assert.Contains("% > +1SD" & vbTab & "% > +2SD" & vbTab & "% > +3SD", lines(9))
        ' The weight-for-age cells of the total row are blank; height-for-age: 16.7 % below -3 SD, 50 % below -2 SD.
        Assert.StartsWith("Total (5-19)" & vbTab & "(61-228)" & vbTab & "6" & vbTab & vbTab & vbTab & vbTab & vbTab & "16.7" & vbTab & "50.0" & vbTab, lines(10))
        ' Section 4: the total, then the clusters in order.
        Dim i As Integer = Array.IndexOf(lines, "Section 4: both sexes, by cluster")
        Assert.Equal({"Total", "1", "2"}, lines.Skip(i + 3).Take(3).Select(Function(l) l.Split(ControlChars.Tab)(0)))
    End Sub

End Class
