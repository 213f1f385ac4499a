Imports System.Reflection
Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core
Imports RaltaDex.PC.Forms

''' <summary>
''' The anthropometric calculator and its growth chart, on a copy of the shipped database.
''' </summary>
Public Class ACTests
    Inherits DatabaseTest

    ''' <summary>A private field of a form or control (the designers declare them Private).</summary>
    Private Shared Function Field(ByVal owner As Object, ByVal name As String) As Object
        ' Reads a private instance field declared on the owner's own runtime type and returns it
        ' as Object, so the callers below set Value, Checked and Text late-bound; a name not
        ' declared there leaves GetField with Nothing and the call fails with a
        ' NullReferenceException.
        Return owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    ''' <summary>
    ''' Returns everything drawn on the dialog's gSurface that is of type T; OfType also keeps
    ''' subclasses, so asking for PointPlot returns LabelPointPlot items too, which the tests then
    ''' filter out.
    ''' </summary>
    Private Shared Function Plots(Of T)(ByVal g As GraphDialog) As T()
        Return CType(Field(g, "gSurface"), NPlot.Windows.PlotSurface2D).Drawables.OfType(Of T)().ToArray()
    End Function

    <Fact>
    Public Sub ACMainShowsScoresAndBMIOfTheEnteredChild()
        ' Show raises the form's Load before any control is set.
        Using f As New ACMain()
            f.Show()
            Dim panel As Object = Field(f, "indicatorDisplayPanel")
            Dim shown As Func(Of String, String) = Function(name) Field(panel, name).Text
            Dim enter As Action(Of Date, Date, Boolean, Decimal, Decimal, Boolean) =
                Sub(dob, visit, male, weight, height, lying)
                    Field(f, "dtpDateOfVisit").Value = visit
                    Field(f, "dtpDateOfBirth").Value = dob
                    Field(f, If(male, "rbSexMale", "rbSexFemale")).Checked = True
                    Field(f, "nudWeight").Value = weight
                    Field(f, "nudHeight").Value = height
                    Field(f, If(lying, "rbMeasuredRecumbent", "rbMeasuredStanding")).Checked = True
                End Sub

            ' A boy exactly one year old, 9.6 kg and 76 cm lying: BMI is 9.6 / 0.76² = 9.6 /
            ' 0.5776 ≈ 16.62, shown as 16.6.
            enter(#3/10/2021#, #3/10/2022#, True, 9.6D, 76D, True)
            Assert.Equal(16.6D, CDec(Field(f, "lblBMI").Text))
            ' Pairs of z-score and percentile for weight-for-age, length/height-for-age and
            ' BMI-for-age, in that order.
            Assert.Equal({-0.04D, 48.3D, 0.11D, 54.4D, -0.13D, 44.7D},
                         {"lblW4AZ", "lblW4AP", "lblLH4AZ", "lblLH4AP", "lblBMI4AZ", "lblBMI4AP"}.Select(Function(n) CDec(shown(n))))
            ' With oedema, weight-for-age, BMI-for-age and the BMI itself turn to the NA text,
            ' while length-for-age keeps its 0.11.
            Field(f, "rbOedemaYes").Checked = True
            Assert.Equal({PC.Resources.Texts._Value_NA, "0.11", PC.Resources.Texts._Value_NA, PC.Resources.Texts._Value_NA},
                         {shown("lblW4AZ"), shown("lblLH4AZ"), shown("lblBMI4AZ"), Field(f, "lblBMI").Text})
            ' Cleared again, so the next entries are scored without oedema.
            Field(f, "rbOedemaNo").Checked = True

            ' A girl of about 125 months, measured standing: weight-for-age gives NA while height
            ' and BMI still get scores.
            enter(#5/20/2012#, #11/5/2022#, False, 30.2D, 139D, False)
            Assert.Equal({PC.Resources.Texts._Value_NA, "-0.39", "-0.66"}, {shown("lblW4AZ"), shown("lblLH4AZ"), shown("lblBMI4AZ")})

            ' A boy of almost 33 months with 25 kg at 95 cm: extreme z-scores such as 5.28 and
            ' 7.65 are still shown as numbers, not NA.
            enter(#1/1/2020#, #9/27/2022#, True, 25D, 95D, False)
            Assert.Equal({"5.28", "0.29", "7.65"}, {shown("lblW4AZ"), shown("lblLH4AZ"), shown("lblBMI4AZ")})
        End Using
    End Sub

    <Fact>
    Public Sub FrenchTextsAndFormLabelsComeFromTheSatelliteResources()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        ' The UI culture is switched for this thread only and restored in Finally, so later tests
        ' on the same thread keep their texts.
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("fr")
        Try
            Assert.Equal("Poids (kg)", PC.Resources.Texts._Label_WeightKg)
            ' The form is built after the switch, so its initialisation reads the French labels.
            Using f As New ACMain()
                Assert.Equal("Date de la visite", Field(f, "lblVisit").Text)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub GraphDialogDrawsCurvesAndTheChildsPoint()
        ' The same child as the first entry in ACMain, so the z-score of -0.04 checked in the
        ' legend matches the one the form showed.
        Dim ar As AnthropometricResult = AnthroComputation.GetAnthroResult(#3/10/2021#, #3/10/2022#, Gender.Male, 9.6D, 76D, True, False)
        Using g As New GraphDialog(New AnthropometricResult() {ar}, 0, Indicator.WeightForAge)
            ' -3, -2, 0, +2 and +3 SD from birth to 120 months, the point at 12 months and 9.6 kg.
            Dim curves As NPlot.LinePlot() = Plots(Of NPlot.LinePlot)(g)
            Assert.Equal(5, curves.Length)
            For Each c As NPlot.LinePlot In curves
                Dim ages As Double() = c.AbscissaData
                Assert.Equal({0.0, 120.0}, {ages.First(), ages.Last()})
            Next
            ' LabelPointPlot derives from PointPlot, so the child's own point is the single plot
            ' here that is not a label.
            Dim point As NPlot.PointPlot = Plots(Of NPlot.PointPlot)(g).Single(Function(p) Not TypeOf p Is NPlot.LabelPointPlot)
            Assert.Equal({CDbl(ar.AgeInMonths), 9.6}, {CDbl(point.AbscissaData(0)), CDbl(point.OrdinateData(0))})
            Dim legend As NPlot.VerticalLine = Plots(Of NPlot.VerticalLine)(g).Single(Function(l) l.ShowInLegend)
            ' The expected value is formatted with N2 in the current culture, the same culture the
            ' dialog writes its legend in.
            Assert.EndsWith(PC.Resources.Texts._Label_zScore & ": " & (-0.04D).ToString("N2"), legend.Label)
            Assert.Equal(PC.Resources.Texts._Label_AgeMonths, Field(g, "gSurface").XAxis1.Label)
        End Using
    End Sub

    <Fact>
    Public Sub ResultPastTheChartAgeIsFlaggedAndNotDrawn()
        Dim young As AnthropometricResult = AnthroComputation.GetAnthroResult(#3/10/2021#, #3/10/2022#, Gender.Male, 9.6D, 76D, True, False)
        Dim old As AnthropometricResult = AnthroComputation.GetAnthroResult(#1/1/2012#, #7/1/2021#, Gender.Male, 30D, 135D, False, False)
        Using g As New GraphDialog(New AnthropometricResult() {young, old}, 0, Indicator.WeightForAge)
            ' Index 1 of tscDrawMultiple is selected before the plots are read; the only point
            ' still holds young's age alone, leaving old's result off the chart.
            Field(g, "tscDrawMultiple").SelectedIndex = 1
            Dim point As NPlot.PointPlot = Plots(Of NPlot.PointPlot)(g).Single(Function(p) Not TypeOf p Is NPlot.LabelPointPlot)
            Assert.Equal({CDbl(young.AgeInMonths)}, CType(point.AbscissaData, Double()))
            ' The out-of-range message ends the X axis label.
            Assert.EndsWith(PC.Resources.Texts.GraphDialog_MsgOutOfRange, Field(g, "gSurface").XAxis1.Label)
        End Using
    End Sub

End Class
