Namespace Controls
    ''' <summary>
    ''' The track bar of the indicator panel.
    ''' </summary>
    Public Class TrackbarX
        Inherits TrackBar
    End Class
End Namespace
