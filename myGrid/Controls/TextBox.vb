Namespace Controls
    ''' <summary>
    ''' SKELETON: a text box bound to a column of the card's table.
    ''' </summary>
    Public Class TextBox
        Inherits System.Windows.Forms.TextBox

        Public myGridFormat As String
        Public myGridReadOnly As Boolean
        Public myGridPasswordChar As Char
        Public myGrid_AutoInsert As Boolean

        Public Sub myGridSetFormatAndParse()
        End Sub
    End Class
End Namespace
