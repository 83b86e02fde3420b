Namespace Controls
    ''' <summary>
    ''' SKELETON: a text box with a button beside it.
    ''' </summary>
    Public Class TextBoxButton
        Inherits System.Windows.Forms.UserControl

        Public TextBox As New TextBox
        Public myGridFormat As String
        Public myGridReadOnly As Boolean
        Public myGridPasswordChar As Char

        Public Sub myGridSetFormatAndParse()
        End Sub

        Public Sub myGridSetImage(ByVal ParamImage As Boolean)
        End Sub
    End Class

    ''' <summary>
    ''' The column bound to the text of the TextBoxButton whose button was clicked.
    ''' </summary>
    Public Class TextBoxButtonEventArgs
        Inherits EventArgs

        Public myGrid_ColumnName As String
    End Class
End Namespace
