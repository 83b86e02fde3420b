Namespace Controls
    ''' <summary>
    ''' SKELETON: a combo box bound to a column.
    ''' </summary>
    Public Class ComboBox
        Inherits System.Windows.Forms.ComboBox

        Public myGridReadOnly As Boolean
    End Class
End Namespace
