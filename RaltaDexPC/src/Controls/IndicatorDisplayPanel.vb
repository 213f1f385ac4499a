' Shows the result for each BLL.Indicator as a trackbar position, a percentile label and a
' colour-coded z-score label, and re-raises graph-button clicks as panel events. The constructor
' fills three parallel control arrays indexed by indicator value. DisplayResult fills those
' controls from one result and enables the panel, while Clear resets them and disables it.
' Decimal.MinValue marks a missing percentile or z-score throughout.
Namespace Controls
Partial Public Class IndicatorDisplayPanel
    Inherits UserControl

    ''' <summary>
    ''' Stays Nothing until the first DisplayResult, so the first result always sets the
    ''' length/height caption. After that, the caption is rewritten only when IsLength flips.
    ''' </summary>
    Private _prevARIsLength As Boolean? = Nothing

    Public Sub New()
        Me.InitializeComponent()
        ' Arrays are sized from the enum count, and slots 0, 1 and 2 hold the W4A, LH4A and BMI4A
        ' controls. DisplayResult and Clear index them by enum value, so each value must be a
        ' valid slot.
        Dim indicatorCount As Integer = [Enum].GetValues(GetType(BLL.Indicator)).Length
        Me._percentileTrackBars = New TrackBar(indicatorCount - 1) {}
        Me._percentileTrackBars(0) = Me.tkbW4A
        Me._percentileTrackBars(1) = Me.tkbLH4A
        Me._percentileTrackBars(2) = Me.tkbBMI4A
        Me._percentileLabels = New Label(indicatorCount - 1) {}
        Me._percentileLabels(0) = Me.lblW4AP
        Me._percentileLabels(1) = Me.lblLH4AP
        Me._percentileLabels(2) = Me.lblBMI4AP
        Me._zScoreLabels = New Label(indicatorCount - 1) {}
        Me._zScoreLabels(0) = Me.lblW4AZ
        Me._zScoreLabels(1) = Me.lblLH4AZ
        Me._zScoreLabels(2) = Me.lblBMI4AZ
    End Sub
    Private _percentileTrackBars As TrackBar()
    Private _percentileLabels As Label()
    Private _zScoreLabels As Label()

#Region "Public interfaces"

    Public Event GraphButtonClickedW4A As EventHandler
    Public Event GraphButtonClickedLH4A As EventHandler
    Public Event GraphButtonClickedBMI4A As EventHandler

    Public Sub DisplayResult(ByVal ar As BLL.Core.AnthropometricResult)
        Me.Enabled = True
        If Not Me._prevARIsLength.HasValue OrElse ar.IsLength <> Me._prevARIsLength.Value Then
            Me._prevARIsLength = ar.IsLength
            If ar.IsLength Then 'show L4A
                Me.lblLH4A.Text = Resources.Texts._Label_L4A
            Else 'show H4A
                Me.lblLH4A.Text = Resources.Texts._Label_H4A
            End If
        End If
        '分别显示每一个指标的结果:
        Dim pcntl As Decimal
        Dim zscore As Decimal
        For Each codeIndicator As BLL.Indicator In [Enum].GetValues(GetType(BLL.Indicator))
            pcntl = ar.GetPercentile(codeIndicator)
            zscore = ar.GetZScore(codeIndicator)
            ' A positive percentile is rounded to the trackbar value. Otherwise a z-score above 3
            ' pins the trackbar to 100, a missing z-score centres it at 50, and anything else
            ' gives 0. For example, a percentile of 0 with z = -3.4 gives 0, and 97.6 gives 98.
            Me._percentileTrackBars(codeIndicator).Value = If(pcntl > 0, Convert.ToInt32(pcntl), If(zscore > 3, 100, If(zscore = Decimal.MinValue, 50, 0)))
            Me._percentileLabels(codeIndicator).Text = If(pcntl = Decimal.MinValue, Resources.Texts._Value_NA, pcntl.ToString("N1"))
            Me._zScoreLabels(codeIndicator).Text = If(zscore = Decimal.MinValue, Resources.Texts._Value_NA, zscore.ToString("N2"))
            ' The colour follows the z-score even when the percentile text reads N/A.
            SetZLabelColor(Me._zScoreLabels(codeIndicator), zscore)
        Next
    End Sub

    Public Sub Clear()
        Me.Enabled = False
        For Each codeIndicator As BLL.Indicator In [Enum].GetValues(GetType(BLL.Indicator))
            ' 50 centres the trackbar, matching what DisplayResult shows for a missing z-score.
            Me._percentileTrackBars(codeIndicator).Value = 50
            Me._percentileLabels(codeIndicator).Text = Resources.Texts._Value_NA
            Me._zScoreLabels(codeIndicator).Text = Resources.Texts._Value_NA
            ' Passing Decimal.MinValue gives the z-score labels the transparent, black-text "no
            ' value" style.
            SetZLabelColor(Me._zScoreLabels(codeIndicator), Decimal.MinValue)
        Next
    End Sub

#End Region

    Private Sub btnW4A_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The original sender and arguments are dropped, so subscribers receive the panel itself
        ' as sender.
        RaiseEvent GraphButtonClickedW4A(Me, EventArgs.Empty)
    End Sub

    Private Sub btnLH4A_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent GraphButtonClickedLH4A(Me, EventArgs.Empty)
    End Sub

    Private Sub btnBMI4A_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent GraphButtonClickedBMI4A(Me, EventArgs.Empty)
    End Sub

#Region "Private helper methods"

    ''' <summary>
    ''' Bands are tested by absolute value in increasing order, so z = -2.4 fails the &lt;1 and
    ''' &lt;2 tests and turns OrangeRed. Decimal.MinValue has an absolute value of Decimal.MaxValue,
    ''' so it passes all three bands and needs its own check before the black fallback for |z| ≥ 3.
    ''' </summary>
    Private Shared Sub SetZLabelColor(ByVal zlabel As Label, ByVal value As Decimal)
        If Math.Abs(value) < 1 Then
            zlabel.BackColor = Drawing.Color.Green
            zlabel.ForeColor = Drawing.Color.White
        ElseIf Math.Abs(value) < 2 Then
            zlabel.BackColor = Drawing.Color.Goldenrod
            zlabel.ForeColor = Drawing.Color.White
        ElseIf Math.Abs(value) < 3 Then
            zlabel.BackColor = Drawing.Color.OrangeRed
            zlabel.ForeColor = Drawing.Color.White
        ElseIf value = Decimal.MinValue Then
            zlabel.BackColor = Drawing.Color.Transparent
            zlabel.ForeColor = Drawing.Color.Black
        Else
            zlabel.BackColor = Drawing.Color.Black
            zlabel.ForeColor = Drawing.Color.White
        End If
    End Sub

#End Region

End Class
End Namespace
