''' <summary>
''' Value bubble of UI_TrackBarWindows: a small borderless window that the bar places above the
''' pointer while the thumb is dragged, with the value in Label1.
''' </summary>
Public Class NumeroTraackBar

    ''' <summary>
    ''' Showing the bubble leaves the focus on the bar being dragged.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property
End Class
