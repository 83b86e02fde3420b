Namespace Controls
    ''' <summary>
    ''' SKELETON: a check box bound to a yes/no column.
    ''' </summary>
    Public Class CheckBox
        Inherits System.Windows.Forms.CheckBox

        Public myGridReadOnly As Boolean
    End Class
End Namespace
