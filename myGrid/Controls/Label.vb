Namespace Controls
    ''' <summary>
    ''' A plain label.
    ''' </summary>
    Public Class Label
        Inherits System.Windows.Forms.Label
    End Class
End Namespace
