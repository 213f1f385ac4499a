Imports RaltaDex.PC
Namespace Global.NPlot
    ''' <summary>
    ''' Draws a single marker at one fixed world point.
    ''' </summary>
    Public Class MarkerItem
        Implements IDrawable

        Private marker_ As Marker
        Private x_ As Double
        Private y_ As Double

#Region "Constructors"
        Public Sub New(ByVal point As PointD)
            ' Without a given marker, a square is used.
            marker_ = New Marker(Marker.MarkerType.Square)
            x_ = point.X
            y_ = point.Y
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double)
            marker_ = New Marker(Marker.MarkerType.Square)
            x_ = x
            y_ = y
        End Sub

        Public Sub New(ByVal marker As Marker, ByVal x As Double, ByVal y As Double)
            marker_ = marker
            x_ = x
            y_ = y
        End Sub

        Public Sub New(ByVal marker As Marker, ByVal point As PointD)
            marker_ = marker
            x_ = point.X
            y_ = point.Y
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' draw the marker.
        ''' </summary>
        ''' <param name="g">reference to graphics object to draw on.</param>
        ''' <param name="xAxis">reference to xAxis in use.</param>
        ''' <param name="yAxis">reference to yAxis in use.</param>
        Public Sub Draw(ByVal g As System.Drawing.Graphics, ByVal xAxis As NPlot.PhysicalAxis, ByVal yAxis As NPlot.PhysicalAxis) Implements NPlot.IDrawable.Draw
            Dim xPhysical As PointF = xAxis.WorldToPhysical(x_, True)
            Dim yPhysical As PointF = yAxis.WorldToPhysical(y_, True)
            ' Each axis maps only its own coordinate, so X is taken from the x-axis result and Y
            ' from the y-axis result.
            ' Truncates toward zero rather than rounding, so a physical X of 12.7 lands on pixel
            ' 12.
            marker_.Draw(g, CInt(Math.Truncate(xPhysical.X)), CInt(Math.Truncate(yPhysical.Y)))
        End Sub
#End Region

    End Class
End Namespace
