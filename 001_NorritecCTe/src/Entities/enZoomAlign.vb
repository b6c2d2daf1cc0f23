Namespace Entities
    ''' <summary>
    ''' Passed to ZoomHelper.Show as the index of the column whose value the zoom returns: Left is
    ''' the first column.
    ''' </summary>
    Public Enum enZoomAlign
        Left = 0
    End Enum
End Namespace
