' Shows a growth chart for anthropometric results: reference curves for the chosen indicator, as
' z-score or percentile lines, with measured points drawn over them through an NPlot surface. Each
' constructor reduces its source to the same two fields: an array of results and the index of the
' one being examined. It then calls InitToolStrip, which fills and selects the toolbar combos. The
' combos' change handlers copy the selection into the shared fields and call RefreshGraph, which
' runs DrawIndicatorGraph, which in turn calls DrawMeasures. The results array must be set before
' InitToolStrip runs, because that method reads its length and the selections it makes lead to
' drawing.
Option Strict On
Option Explicit On


Imports RaltaDex.BLL
Imports RaltaDex.BLL.Core
Imports RaltaDex.PC.Controls


Namespace Forms

Partial Public Class GraphDialog
    Inherits FormX


    ''' <summary>
    ''' Z-score curves are coloured by distance from the median. The percentile curves reuse the
    ''' same colours in pairs: P3 and P97 share the ±2 SD red, and P15 and P85 share the ±1 SD
    ''' goldenrod.
    ''' </summary>
    Private Shared ReadOnly _SD3COLOR As Color = Color.Black
    Private Shared ReadOnly _SD2COLOR As Color = Color.Red
    Private Shared ReadOnly _SD1COLOR As Color = Color.Goldenrod
    Private Shared ReadOnly _P03COLOR As Color = Color.Red
    Private Shared ReadOnly _P15COLOR As Color = Color.Goldenrod
    Private Shared ReadOnly _MCOLOR As Color = Color.Green
    ''' <summary>
    ''' Brushes for the end-of-curve label text, matching the line colours above so each label reads
    ''' as belonging to its curve.
    ''' </summary>
    Private Shared ReadOnly _SD3BRUSH As Brush = Brushes.Black
    Private Shared ReadOnly _SD2BRUSH As Brush = Brushes.Red
    Private Shared ReadOnly _SD1BRUSH As Brush = Brushes.Goldenrod
    Private Shared ReadOnly _MBRUSH As Brush = Brushes.Green

    Private Shared ReadOnly _AXISCOLOR As Color = Color.FromArgb(96, 96, 96)
    Private Shared ReadOnly _CURPOINTLINECOLOR As Color = Color.FromArgb(192, 16, 16)
    ''' <summary>
    ''' A translucent grey (alpha 96) for the guide lines of non-current measurements and for the
    ''' LENGTH/HEIGHT captions.
    ''' </summary>
    Private Shared ReadOnly _OTHERPOINTLINECOLOR As Color = Color.FromArgb(96, 128, 128, 128)
    Private Shared ReadOnly _VLINECOLOR As Color = Color.FromArgb(192, 192, 192)

    Const _PEN_DEFAULTWIDTH As Single = 2.0F

    ''' <summary>
    ''' Sized in pixels, so text does not scale with DPI. Every plot that needs it receives a Clone,
    ''' so no plot holds the shared static instance.
    ''' </summary>
    Private Shared ReadOnly _DEFAULTFONT As Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

    ''' <summary>
    ''' Both values are cast to and from combo SelectedIndex values, so each enum value must equal
    ''' its item's position in the combo.
    ''' </summary>
    Private _currentIndicator As Indicator
    Private _currentDisplay As GraphDisplayType

    ''' <summary>
    ''' True only when the third combo has index 1 selected; in that case DrawMeasures plots every
    ''' result, not just the current one.
    ''' </summary>
    Private _showMultiplePoints As Boolean
    Private _anthroResults() As AnthropometricResult
    ''' <summary>
    ''' Must be a valid index into _anthroResults, because DrawIndicatorGraph reads the Sex of this
    ''' result to choose the reference curves.
    ''' </summary>
    Private _currentResultIndex As Integer

    Private _currentChild As Child
    Private _currentVisit As Visit

    Private _currentRecord As Record


    ''' <summary>
    ''' Uses a caller-prepared result array as is; the caller is responsible for passing an index
    ''' inside it.
    ''' </summary>
    Public Sub New(ByVal results() As AnthropometricResult, ByVal currentResultIndex As Integer, ByVal indicator As Indicator)
        InitializeComponent()

        _anthroResults = results
        _currentResultIndex = currentResultIndex

        _currentIndicator = indicator
        InitToolStrip()
    End Sub


    ''' <summary>
    ''' Builds the result list from the child's visits and places the current visit's result at the
    ''' first position where a visit either is the current visit or is dated after it.
    ''' </summary>
    Public Sub New(ByVal child As Child, ByVal visit As Visit, ByVal indicator As Indicator)
        InitializeComponent()

        Me.Text = String.Format("{0} - {1}", child.DisplayName, visit.Date.ToShortDateString())

        _currentChild = child
        _currentVisit = visit


        _currentIndicator = indicator


        Dim results As List(Of AnthropometricResult) = New List(Of AnthropometricResult)()


        ' Stays -1 until the insertion point is found; the check after the loop relies on that
        ' value.
        Dim currentResultIndex As Integer = -1

        Dim v As Visit

        For i As Integer = 0 To _currentChild.Visits.Count - 1
            v = _currentChild.Visits(i)

            If currentResultIndex < 0 Then
                ' Example: visits dated Jan, Mar, May, with a current visit dated Apr that is not
                ' in the list. Jan and Mar are added, then at i=2 May is later than Apr, so Apr's
                ' result is inserted, the index becomes 2, and May follows. The result is [Jan,
                ' Mar, Apr, May].
                If ((v Is _currentVisit) OrElse v.Date > _currentVisit.Date) Then
                    results.Add(_currentVisit.AnthroResult)
                    ' i is a valid result index at this point, because each earlier visit added
                    ' exactly one result.
                    currentResultIndex = i

                    If (v Is _currentVisit) Then
                        ' When the current visit is itself in the list, its result was just added,
                        ' so it is skipped here to avoid a duplicate.
                        Continue For
                    End If
                End If
            End If

            results.Add(v.AnthroResult)
        Next

        ' No visit was the current one or dated after it, so the current result goes last.
        If (currentResultIndex < 0) Then
            results.Add(_currentVisit.AnthroResult)
            currentResultIndex = results.Count - 1
        End If

        _anthroResults = results.ToArray()
        _currentResultIndex = currentResultIndex
        InitToolStrip()
    End Sub

    ''' <summary>
    ''' A survey record yields a single result, so the multiple-points controls are never made
    ''' visible for it.
    ''' </summary>
    Public Sub New(ByVal survey As Survey, ByVal record As Record, ByVal indicator As Indicator)
        InitializeComponent()

        Me.Text = String.Format("{0} - {1}", survey.Name, record.DisplayName)

        _currentRecord = record


        _currentIndicator = indicator

        _anthroResults = New AnthropometricResult() { _currentRecord.AnthroResult }
        _currentResultIndex = 0
        InitToolStrip()
    End Sub


    Private Sub tscIndicator_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' This cast only works because InitToolStrip adds indicator names in Enum.GetValues order.
        _currentIndicator = CType(tscIndicator.SelectedIndex, Indicator)
        RefreshGraph()
    End Sub


    Private Sub tscDisplay_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        _currentDisplay = CType(tscDisplay.SelectedIndex, GraphDisplayType)
        RefreshGraph()
    End Sub

    Private Sub tscDrawMultiple_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Item 1 is the "multiple points" entry added in InitToolStrip.
        _showMultiplePoints = (tscDrawMultiple.SelectedIndex = 1)
        RefreshGraph()
    End Sub

    Private Sub tsbResetGraph_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Restores the axis ranges after rubber-band zooming or Ctrl-dragging.
        gSurface.OriginalDimensions()
    End Sub

    Private Sub tsbCopyToClipboard_Click(ByVal sender As Object, ByVal e As EventArgs)
        gSurface.CopyToClipboard()
    End Sub

    Private Sub tsbPrint_Click(ByVal sender As Object, ByVal e As EventArgs)
        gSurface.Print(False)
    End Sub


    ''' <summary>
    ''' Rebuilds the whole plot from the shared fields. It clears the surface, adds the reference
    ''' curves and their end labels, sets up the axes, then lets DrawMeasures add the measurements.
    ''' If no measurement can be drawn, it shows an empty-graph title instead.
    ''' </summary>
    Private Sub DrawIndicatorGraph()
        gSurface.Clear()

        ' Only the current measurement's vertical line sets ShowInLegend to True, so the legend
        ' holds just that line's age and score text.
        gSurface.Legend = New NPlot.Legend()
        gSurface.Legend.AttachTo(NPlot.PlotSurface2D.XAxisPosition.Top, NPlot.PlotSurface2D.YAxisPosition.Left)
        gSurface.Legend.HorizontalEdgePlacement = NPlot.Legend.Placement.Inside
        gSurface.Legend.VerticalEdgePlacement = NPlot.Legend.Placement.Inside
        gSurface.Legend.XOffset = 15
        gSurface.Legend.YOffset = 15
        gSurface.LegendZOrder = 1000
        gSurface.Legend.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
        gSurface.Legend.AutoScaleText = False
        ' Alpha 128 lets the curves show through the legend box.
        gSurface.Legend.BackgroundColor = Color.FromArgb(128, gSurface.BackColor)
        gSurface.Legend.BorderColor = Color.LightGray
        gSurface.Legend.BorderStyle = NPlot.LegendBase.BorderType.Line


        Dim horAxis As New NPlot.LinearAxis()
        Dim verAxis As New NPlot.LinearAxis()

        Dim horWorldMax() As Double


        ' Curves depend on indicator, display type and the current result's sex. Every array is
        ' indexed by its last element below, so each is assumed non-empty.
        Dim stdRefPoint As Reference.StdOrRefCurvePoint = AnthroComputation.GetStdOrRefCurvePointArrays(_currentIndicator, _currentDisplay, _anthroResults(_currentResultIndex).Sex)

        ' A one-element array holding the last X coordinate. Every label plot uses it as abscissa,
        ' so each label is drawn to the right of its curve's end point.
        horWorldMax = New Double(0) {stdRefPoint.XCoord(stdRefPoint.XCoord.Length - 1)}


        If (_currentDisplay = GraphDisplayType.ZScore) Then
            'Add SD3Neg
            Dim linePlotSd3Neg As New NPlot.LinePlot(stdRefPoint.SD3Neg, stdRefPoint.XCoord)
            linePlotSd3Neg.Color = _SD3COLOR
            linePlotSd3Neg.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotSd3Neg.ShowInLegend = False

            ' Each curve gets a one-point LabelPointPlot at its last value, with no marker, so
            ' only the text appears.
            Dim labelPlotSd3Neg As New NPlot.LabelPointPlot()
            labelPlotSd3Neg.AbscissaData = horWorldMax
            labelPlotSd3Neg.OrdinateData = New Double(0) {stdRefPoint.SD3Neg(stdRefPoint.SD3Neg.Length - 1)}
            labelPlotSd3Neg.TextData = New String(0) {String.Concat("-3", Resources.Texts._Reports_SD)}
            labelPlotSd3Neg.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            labelPlotSd3Neg.Color = _SD3BRUSH
            labelPlotSd3Neg.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotSd3Neg.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotSd3Neg.ShowInLegend = False

            'Add SD2Neg
            Dim linePlotSd2Neg As New NPlot.LinePlot(stdRefPoint.SD2Neg, stdRefPoint.XCoord)
            linePlotSd2Neg.Color = _SD2COLOR
            linePlotSd2Neg.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotSd2Neg.ShowInLegend = False

            Dim labelPlotSd2Neg As New NPlot.LabelPointPlot()
            labelPlotSd2Neg.AbscissaData = horWorldMax
            labelPlotSd2Neg.OrdinateData = New Double(0) {stdRefPoint.SD2Neg(stdRefPoint.SD2Neg.Length - 1)}
            labelPlotSd2Neg.TextData = New String(0) {String.Concat("-2", Resources.Texts._Reports_SD)}
            labelPlotSd2Neg.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            labelPlotSd2Neg.Color = _SD2BRUSH
            labelPlotSd2Neg.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotSd2Neg.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotSd2Neg.ShowInLegend = False

            'Add M
            Dim linePlotM As New NPlot.LinePlot(stdRefPoint.M, stdRefPoint.XCoord)
            linePlotM.Color = _MCOLOR
            linePlotM.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotM.ShowInLegend = False

            Dim labelPlotM As New NPlot.LabelPointPlot()
            labelPlotM.AbscissaData = horWorldMax
            labelPlotM.OrdinateData = New Double(0) {stdRefPoint.M(stdRefPoint.M.Length - 1)}
            labelPlotM.TextData = New String(0) {Resources.Texts._Label_Median}
            labelPlotM.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            labelPlotM.Color = _MBRUSH
            labelPlotM.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotM.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotM.ShowInLegend = False

            'Add SD2
            Dim linePlotSd2 As New NPlot.LinePlot(stdRefPoint.SD2, stdRefPoint.XCoord)
            linePlotSd2.Color = _SD2COLOR
            linePlotSd2.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotSd2.ShowInLegend = False

            Dim labelPlotSd2 As New NPlot.LabelPointPlot()
            labelPlotSd2.AbscissaData = horWorldMax
            labelPlotSd2.OrdinateData = New Double(0) {stdRefPoint.SD2(stdRefPoint.SD2.Length - 1)}
            labelPlotSd2.TextData = New String(0) {String.Concat("+2", Resources.Texts._Reports_SD)}
            labelPlotSd2.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            labelPlotSd2.Color = _SD2BRUSH
            labelPlotSd2.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotSd2.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotSd2.ShowInLegend = False

            'Add SD3
            Dim linePlotSd3 As New NPlot.LinePlot(stdRefPoint.SD3, stdRefPoint.XCoord)
            linePlotSd3.Color = _SD3COLOR
            linePlotSd3.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotSd3.ShowInLegend = False

            Dim labelPlotSd3 As New NPlot.LabelPointPlot()
            labelPlotSd3.AbscissaData = horWorldMax
            labelPlotSd3.OrdinateData = New Double(0) {stdRefPoint.SD3(stdRefPoint.SD3.Length - 1)}
            labelPlotSd3.TextData = New String(0) {String.Concat("+3", Resources.Texts._Reports_SD)}
            labelPlotSd3.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            labelPlotSd3.Color = _SD3BRUSH
            labelPlotSd3.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotSd3.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotSd3.ShowInLegend = False


            ' Curves are added from lowest to highest, each followed by its label.
            gSurface.Add(linePlotSd3Neg)
            gSurface.Add(labelPlotSd3Neg)
            gSurface.Add(linePlotSd2Neg)
            gSurface.Add(labelPlotSd2Neg)
            gSurface.Add(linePlotM)
            gSurface.Add(labelPlotM)
            gSurface.Add(linePlotSd2)
            gSurface.Add(labelPlotSd2)
            gSurface.Add(linePlotSd3)
            gSurface.Add(labelPlotSd3)


            ' X range comes from the median and Y range from the +3 SD curve, the highest z-score
            ' curve, so every curve fits.
            horAxis = New NPlot.LinearAxis(linePlotM.SuggestXAxis())
            verAxis = New NPlot.LinearAxis(linePlotSd3.SuggestYAxis())


            ' ±1 SD curves are drawn only for indicators other than weight-for-age and
            ' height-for-age.
            If (_currentIndicator <> Indicator.WeightForAge AndAlso _currentIndicator <> Indicator.HeightForAge) Then
                'Add SD1Neg
                Dim linePlotSd1Neg As New NPlot.LinePlot(stdRefPoint.SD1Neg, stdRefPoint.XCoord)
                linePlotSd1Neg.Color = _SD1COLOR
                linePlotSd1Neg.Pen.Width = _PEN_DEFAULTWIDTH
                linePlotSd1Neg.ShowInLegend = False

                Dim labelPlotSd1Neg As New NPlot.LabelPointPlot()
                labelPlotSd1Neg.AbscissaData = horWorldMax
                labelPlotSd1Neg.OrdinateData = New Double(0) {stdRefPoint.SD1Neg(stdRefPoint.SD1Neg.Length - 1)}
                labelPlotSd1Neg.TextData = New String(0) {String.Concat("-1", Resources.Texts._Reports_SD)}
                labelPlotSd1Neg.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
                labelPlotSd1Neg.Color = _SD1BRUSH
                labelPlotSd1Neg.Marker.Type = NPlot.Marker.MarkerType.None
                labelPlotSd1Neg.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
                labelPlotSd1Neg.ShowInLegend = False

                'Add SD1
                Dim linePlotSd1 As New NPlot.LinePlot(stdRefPoint.SD1, stdRefPoint.XCoord)
                linePlotSd1.Color = _SD1COLOR
                linePlotSd1.Pen.Width = _PEN_DEFAULTWIDTH
                linePlotSd1.ShowInLegend = False

                Dim labelPlotSd1 As New NPlot.LabelPointPlot()
                labelPlotSd1.AbscissaData = horWorldMax
                labelPlotSd1.OrdinateData = New Double(0) {stdRefPoint.SD1(stdRefPoint.SD1.Length - 1)}
                labelPlotSd1.TextData = New String(0) {String.Concat("+1", Resources.Texts._Reports_SD)}
                labelPlotSd1.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
                labelPlotSd1.Color = _SD1BRUSH
                labelPlotSd1.Marker.Type = NPlot.Marker.MarkerType.None
                labelPlotSd1.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
                labelPlotSd1.ShowInLegend = False


                gSurface.Add(linePlotSd1Neg)
                gSurface.Add(labelPlotSd1Neg)
                gSurface.Add(linePlotSd1)
                gSurface.Add(labelPlotSd1)
            End If
        Else
            'Add P3
            Dim linePlotP03 As New NPlot.LinePlot(stdRefPoint.P03, stdRefPoint.XCoord)
            linePlotP03.Color = _P03COLOR
            linePlotP03.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotP03.ShowInLegend = False

            Dim labelPlotP03 As New NPlot.LabelPointPlot()
            labelPlotP03.AbscissaData = horWorldMax
            labelPlotP03.OrdinateData = New Double(0) {stdRefPoint.P03(stdRefPoint.P03.Length - 1)}
            labelPlotP03.TextData = New String(0) {Resources.Texts._Label_Percentile3rd}
            labelPlotP03.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            ' The P3 label uses the red ±2 SD brush, matching _P03COLOR.
            labelPlotP03.Color = _SD2BRUSH
            labelPlotP03.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotP03.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotP03.ShowInLegend = False

            'Add P15
            Dim linePlotP15 As New NPlot.LinePlot(stdRefPoint.P15, stdRefPoint.XCoord)
            linePlotP15.Color = _P15COLOR
            linePlotP15.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotP15.ShowInLegend = False

            Dim labelPlotP15 As New NPlot.LabelPointPlot()
            labelPlotP15.AbscissaData = horWorldMax
            labelPlotP15.OrdinateData = New Double(0) {stdRefPoint.P15(stdRefPoint.P15.Length - 1)}
            labelPlotP15.TextData = New String(0) {Resources.Texts._Label_Percentile15th}
            labelPlotP15.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            labelPlotP15.Color = _SD1BRUSH
            labelPlotP15.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotP15.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotP15.ShowInLegend = False

            'Add M
            Dim linePlotM As New NPlot.LinePlot(stdRefPoint.M, stdRefPoint.XCoord)
            linePlotM.Color = _MCOLOR
            linePlotM.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotM.ShowInLegend = False

            Dim labelPlotM As New NPlot.LabelPointPlot()
            labelPlotM.AbscissaData = horWorldMax
            labelPlotM.OrdinateData = New Double(0) {stdRefPoint.M(stdRefPoint.M.Length - 1)}
            labelPlotM.TextData = New String(0) {Resources.Texts._Label_Percentile50th}
            labelPlotM.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            labelPlotM.Color = _MBRUSH
            labelPlotM.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotM.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotM.ShowInLegend = False

            'Add P85
            Dim linePlotP85 As New NPlot.LinePlot(stdRefPoint.P85, stdRefPoint.XCoord)
            linePlotP85.Color = _P15COLOR
            linePlotP85.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotP85.ShowInLegend = False

            Dim labelPlotP85 As New NPlot.LabelPointPlot()
            labelPlotP85.AbscissaData = horWorldMax
            labelPlotP85.OrdinateData = New Double(0) {stdRefPoint.P85(stdRefPoint.P85.Length - 1)}
            labelPlotP85.TextData = New String(0) {Resources.Texts._Label_Percentile85th}
            labelPlotP85.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            labelPlotP85.Color = _SD1BRUSH
            labelPlotP85.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotP85.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotP85.ShowInLegend = False

            'Add P97
            Dim linePlotP97 As New NPlot.LinePlot(stdRefPoint.P97, stdRefPoint.XCoord)
            linePlotP97.Color = _P03COLOR
            linePlotP97.Pen.Width = _PEN_DEFAULTWIDTH
            linePlotP97.ShowInLegend = False

            Dim labelPlotP97 As New NPlot.LabelPointPlot()
            labelPlotP97.AbscissaData = horWorldMax
            labelPlotP97.OrdinateData = New Double(0) {stdRefPoint.P97(stdRefPoint.P97.Length - 1)}
            labelPlotP97.TextData = New String(0) {Resources.Texts._Label_Percentile97th}
            labelPlotP97.Font = DirectCast(_DEFAULTFONT.Clone(), Font)
            labelPlotP97.Color = _SD2BRUSH
            labelPlotP97.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotP97.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotP97.ShowInLegend = False


            gSurface.Add(linePlotP03)
            gSurface.Add(labelPlotP03)
            gSurface.Add(linePlotP15)
            gSurface.Add(labelPlotP15)
            gSurface.Add(linePlotM)
            gSurface.Add(labelPlotM)
            gSurface.Add(linePlotP85)
            gSurface.Add(labelPlotP85)
            gSurface.Add(linePlotP97)
            gSurface.Add(labelPlotP97)


            horAxis = New NPlot.LinearAxis(linePlotM.SuggestXAxis())
            ' P97 is the highest percentile curve, so it bounds the Y range.
            verAxis = New NPlot.LinearAxis(linePlotP97.SuggestYAxis())
        End If


        ' For height-for-age and BMI-for-age, draws a vertical line at 24 on the age axis with
        ' LENGTH captioned to its left and HEIGHT to its right.
        If (_currentIndicator = Indicator.HeightForAge OrElse _currentIndicator = Indicator.BMIForAge) Then
            Dim vline As New NPlot.VerticalLine(24, _VLINECOLOR)
            vline.Pen.Width = 2.3F
            gSurface.Add(vline)

            'Add vertical text for length and height
            Dim labelPlotChart1 As New NPlot.LabelPointPlot()

            ' The captions sit half a unit either side of the line at 24, with text extending away
            ' from it.
            labelPlotChart1.AbscissaData = New Double(0) {23.5}

            If (_currentDisplay = GraphDisplayType.ZScore) Then
                ' Places both captions at the first value of the lowest drawn curve, so they sit
                ' near the bottom of the curve band at its start.
                labelPlotChart1.OrdinateData = New Double(0) {stdRefPoint.SD3Neg(0)}
            Else
                labelPlotChart1.OrdinateData = New Double(0) {stdRefPoint.P03(0)}
            End If

            labelPlotChart1.TextData = New String(0) {Resources.Texts._Label_Length.ToUpper()}
            labelPlotChart1.Font = New Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
            labelPlotChart1.Color = New SolidBrush(_OTHERPOINTLINECOLOR)
            labelPlotChart1.Marker.Type = NPlot.Marker.MarkerType.None
            labelPlotChart1.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Left
            labelPlotChart1.ShowInLegend = False

            gSurface.Add(labelPlotChart1)

            Dim labelPlotChart2 As New NPlot.LabelPointPlot()

            labelPlotChart2.AbscissaData = New Double(0) {24.5}
            ' The second caption shares the first one's ordinate array, font and brush, so both
            ' captions stay level and match.
            labelPlotChart2.OrdinateData = labelPlotChart1.OrdinateData
            labelPlotChart2.TextData = New String(0) {Resources.Texts._Label_Height.ToUpper()}
            labelPlotChart2.Font = labelPlotChart1.Font
            labelPlotChart2.Color = labelPlotChart1.Color
            labelPlotChart2.Marker.Type = labelPlotChart1.Marker.Type
            labelPlotChart2.LabelTextPosition = NPlot.LabelPointPlot.LabelPositions.Right
            labelPlotChart2.ShowInLegend = False

            gSurface.Add(labelPlotChart2)
        End If


        gSurface.Dock = DockStyle.Fill
        gSurface.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        gSurface.ShowCoordinates = False

        horAxis.TickTextNextToAxis = False

        ' Indicators not listed here leave both axis labels unset.
        Select Case _currentIndicator
            Case Indicator.WeightForAge
                horAxis.Label = Resources.Texts._Label_AgeMonths
                verAxis.Label = Resources.Texts._Label_WeightKg

            Case Indicator.HeightForAge
                horAxis.Label = Resources.Texts._Label_AgeMonths
                verAxis.Label = Resources.Texts._Label_LengthHeightCm

            Case Indicator.BMIForAge
                horAxis.Label = Resources.Texts._Label_AgeMonths
                verAxis.Label = Resources.Texts._Label_BMIFull
        End Select

        ' Extends the age axis past the last curve point so the right-side curve labels have room:
        ' 10 extra units for weight-for-age, 20 for the others.
        If (_currentIndicator = Indicator.WeightForAge) Then
            horAxis.WorldMax = horWorldMax(0) + 10
        Else
            horAxis.WorldMax = horWorldMax(0) + 20
        End If

        ' BMI-for-age also gets a fixed upper bound of 38; the other indicators keep the upper
        ' bound suggested by the top curve.
        verAxis.WorldMin = GetOrdinateWorldMin(_currentIndicator)

        If (_currentIndicator = Indicator.BMIForAge) Then
            verAxis.WorldMax = 38
        End If

        ' With large ticks every 12 months and 11 small ticks between them, each small tick marks
        ' one month (12 / (11 + 1) = 1).
        horAxis.NumberOfSmallTicks = 11
        horAxis.LargeTickStep = 12
        horAxis.SmallTickSize = 4
        horAxis.LargeTickSize = 8

        gSurface.XAxis1 = horAxis
        gSurface.YAxis1 = verAxis

        Dim outOfRange As Boolean

        ' DrawMeasures returns the number of points plotted. At zero, everything just added is
        ' cleared and only the empty-graph title is shown, so the title font and interactions
        ' below are skipped.
        If (DrawMeasures(outOfRange) = 0) Then
            gSurface.Clear()
            gSurface.Title = Resources.Texts._Label_EmptyGraph
            gSurface.Refresh()

            Return
        End If


        ' Measurements skipped for an age outside the drawable range are flagged by a note
        ' appended to the age axis label.
        If (outOfRange) Then
            horAxis.Label = String.Concat(horAxis.Label, " ", Resources.Texts.GraphDialog_MsgOutOfRange)
        End If


        ' The old title font is disposed before being replaced, so its GDI handle is not left to
        ' the finaliser.
        gSurface.TitleFont.Dispose()
        gSurface.TitleFont = New Font(_DEFAULTFONT, FontStyle.Regular)
        gSurface.TitleColor = Color.Gray
        gSurface.Title = Resources.Texts._Label_MELVADEXStdAndRef

        ' A plain drag zooms to a rubber-band rectangle; Ctrl plus drag pans horizontally or
        ' vertically.
        gSurface.AddInteraction(New NPlot.Windows.PlotSurface2D.Interactions.RubberBandSelection(Keys.None))
        gSurface.AddInteraction(New NPlot.Windows.PlotSurface2D.Interactions.HorizontalDrag(Keys.Control))
        gSurface.AddInteraction(New NPlot.Windows.PlotSurface2D.Interactions.VerticalDrag(Keys.Control))


        gSurface.Refresh()
    End Sub

    ''' <summary>
    ''' Sets the lower bound of the value axis: 0 kg for weight-for-age, 40 cm for height-for-age
    ''' and 8 for BMI-for-age. Any other indicator falls back to 0.
    ''' </summary>
    Private Shared Function GetOrdinateWorldMin(ByVal indicatorValue As Indicator) As Double
        Select Case (indicatorValue)
            Case Indicator.WeightForAge
                Return 0
            Case Indicator.HeightForAge
                Return 40
            Case Indicator.BMIForAge
                Return 8
        End Select

        Return 0
    End Function


    ''' <summary>
    ''' Adds one point for each drawable result, plus a dashed vertical line at its age and a
    ''' horizontal line at its value, which cross at the point. The current result is highlighted
    ''' and labelled in the legend. outOfRange reports whether any result was skipped for its age.
    ''' The return value is the number of points drawn.
    ''' </summary>
    Private Function DrawMeasures(ByRef outOfRange As Boolean) As Integer
        Dim horValueList As New List(Of Double)
        Dim verValueList As New List(Of Double)

        outOfRange = False


        Dim anthroResult As AnthropometricResult
        Dim ageMonths, verVal As Double

        For i As Integer = 0 To _anthroResults.Length - 1
            ' In single-point mode, every result except the current one is skipped.
            If (Not _showMultiplePoints AndAlso _currentResultIndex <> i) Then
                Continue For
            End If


            anthroResult = _anthroResults(i)

            ' Decimal.MinValue marks a result with no z-score for this indicator; such results are
            ' dropped silently, without setting outOfRange.
            If (anthroResult.GetZScore(_currentIndicator) = Decimal.MinValue) Then
                Continue For
            End If

            ageMonths = CDbl(anthroResult.AgeInMonths)

            ' CInt rounds to the nearest integer, with ties going to the even number. For
            ' weight-for-age, 108.4 and 108.5 both become 108 and are kept, while 108.6 becomes
            ' 109 and is rejected. The other indicators use a limit of 228 months.
            If (ageMonths < 0 OrElse (_currentIndicator <> Indicator.WeightForAge AndAlso CInt(ageMonths) > 228) OrElse (_currentIndicator = Indicator.WeightForAge AndAlso CInt(ageMonths) > 108)) Then
                outOfRange = True
                Continue For
            End If


            ' An indicator outside the three cases below leaves the value as NaN, so its result is
            ' skipped.
            verVal = Double.NaN

            Select Case (_currentIndicator)
                Case Indicator.WeightForAge
                    verVal = CDbl(anthroResult.Weight)

                Case Indicator.HeightForAge
                    verVal = CDbl(anthroResult.LengthOrHeightAdjusted)

                Case Indicator.BMIForAge
                    verVal = CDbl(anthroResult.BMI)
            End Select

            If (Double.IsNaN(verVal)) Then
                Continue For
            End If


            horValueList.Add(ageMonths)
            verValueList.Add(verVal)


            ' Each result gets its own vertical line, so in multiple-points mode every measurement
            ' shows a guide.
            Dim vline As NPlot.VerticalLine = New NPlot.VerticalLine(ageMonths)


            If (i = _currentResultIndex) Then
                vline.Pen.Color = _CURPOINTLINECOLOR

                Dim legendText As New System.Text.StringBuilder()
                legendText.Append(vbNewLine)

                If (anthroResult.AgeInDays > 0) Then
                    ' Converts days to whole months using 30.4375, which is 365.25 / 12. For
                    ' example, 400 days gives 13.14, which rounds to 13. The age part is omitted
                    ' when AgeInDays is zero or less.
                    legendText.AppendFormat("{0}, ", Utils.GetLocalizedAgeFromMonths(CInt(anthroResult.AgeInDays / 30.4375D)))
                End If

                If (_currentDisplay = GraphDisplayType.ZScore) Then
                    legendText.AppendFormat("{0}: {1}", Resources.Texts._Label_zScore, anthroResult.GetZScore(_currentIndicator).ToString("N2"))
                Else
                    Dim percValue As Decimal = anthroResult.GetPercentile(_currentIndicator)
                    ' A percentile equal to Decimal.MinValue has no value, so the legend shows the
                    ' N/A text instead.
                    legendText.AppendFormat("{0}: {1}", Resources.Texts._Label_Percentile, If(percValue = Decimal.MinValue, Resources.Texts._Value_NA, percValue.ToString("N1")))
                End If

                vline.Label = legendText.ToString()
                vline.ShowInLegend = True
            Else
                vline.Pen.Color = _OTHERPOINTLINECOLOR
            End If

            vline.Pen.DashStyle = System.Drawing.Drawing2D.DashStyle.DashDot

            gSurface.Add(vline)

            Dim hline As New NPlot.HorizontalLine(verVal)
            ' The horizontal line shares the vertical line's Pen object, so it takes the same
            ' colour and dash style.
            hline.Pen = vline.Pen
            gSurface.Add(hline)
        Next


        ' A single point plot holds all accepted points. It is added even when empty; the caller
        ' clears it in that case.
        Dim pointPlot As New NPlot.PointPlot(New NPlot.Marker(NPlot.Marker.MarkerType.Circle, 8, Color.Navy))
        pointPlot.AbscissaData = horValueList.ToArray()
        pointPlot.OrdinateData = verValueList.ToArray()
        pointPlot.ShowInLegend = False

        gSurface.Add(pointPlot)


        ' Joins the points in their array order, which for the child constructor is the order of
        ' the visits.
        If (_showMultiplePoints AndAlso horValueList.Count > 1) Then
            Dim linePlot As New NPlot.LinePlot()
            linePlot.Color = Color.FromArgb(160, Color.Navy)
            linePlot.Pen.Width = _PEN_DEFAULTWIDTH
            linePlot.AbscissaData = pointPlot.AbscissaData
            linePlot.OrdinateData = pointPlot.OrdinateData
            linePlot.ShowInLegend = False

            gSurface.Add(linePlot)
        End If


        ' Counts only points actually plotted, after every skip rule above.
        Return horValueList.Count
    End Function

    ''' <summary>
    ''' The wait notice is disposed when the Using block ends, even if drawing throws.
    ''' </summary>
    Private Sub RefreshGraph()
        Using New WaitNotice(Me)
            DrawIndicatorGraph()
            gSurface.Refresh()
        End Using
    End Sub


    ''' <summary>
    ''' Fills the three combos, reveals the multiple-points controls when there is something to
    ''' connect, then selects the current state.
    ''' </summary>
    Private Sub InitToolStrip()
        'Populate the indicator combo
        tscIndicator.Items.Clear()

        ' Items are added in Enum.GetValues order, which is what lets SelectedIndex and the
        ' Indicator value be cast back and forth.
        For Each ind As Indicator In [Enum].GetValues(GetType(Indicator))
            tscIndicator.Items.Add(Utils.GetLocalizedIndicatorName(ind))
        Next


        'Populate the display type combo
        tscDisplay.Items.Clear()
        tscDisplay.Items.Add(Resources.Texts._Label_zScore)
        tscDisplay.Items.Add(Resources.Texts._Label_Percentile)


        'Multiple points drawing combo
        tscDrawMultiple.Items.Clear()
        tscDrawMultiple.Items.Add(Resources.Texts._Label_GraphSinglePoint)
        tscDrawMultiple.Items.Add(Resources.Texts._Label_GraphMultiplePoints)

        ' These controls are made visible only when there is more than one result.
        If (_anthroResults.Length > 1) Then
            tslDrawMultiple.Visible = True
            tscDrawMultiple.Visible = True
            tss3.Visible = True
        End If

        RefreshToolStrip()
    End Sub


    ''' <summary>
    ''' Setting SelectedIndex raises SelectedIndexChanged whenever the index changes. After the
    ''' Clear calls in InitToolStrip the index is -1, so each assignment here counts as a change.
    ''' The constructors call nothing else that draws, so the graph's first draw comes through these
    ''' events.
    ''' </summary>
    Private Sub RefreshToolStrip()
        tscIndicator.SelectedIndex = CInt(_currentIndicator)
        tscDisplay.SelectedIndex = CInt(_currentDisplay)
        tscDrawMultiple.SelectedIndex = If(_showMultiplePoints, 1, 0)
    End Sub

End Class

End Namespace
