Namespace Controls
    ''' <summary>
    ''' SKELETON: a text column of a myGrid DataGrid.
    ''' </summary>
    Public Class DataGridTextBoxColumn
        Inherits System.Windows.Forms.DataGridTextBoxColumn

        Public myGridFormat As String
        Public myGridReadOnly As Boolean
        Public myGridPasswordChar As Char
    End Class

    ''' <summary>
    ''' SKELETON: a check box column.
    ''' </summary>
    Public Class DataGridBoolColumn
        Inherits System.Windows.Forms.DataGridBoolColumn
    End Class

    ''' <summary>
    ''' SKELETON: a text column with a button in the cell being edited.
    ''' </summary>
    Public Class DataGridTextBoxButtonColumn
        Inherits DataGridTextBoxColumn

        Public Sub myGridSetImage(ByVal ParamImage As Boolean)
        End Sub
    End Class

    ''' <summary>
    ''' SKELETON: a column edited with a combo box.
    ''' </summary>
    Public Class DataGridComboBoxColumn
        Inherits System.Windows.Forms.DataGridTextBoxColumn

        Public myGridcombo As New System.Windows.Forms.ComboBox
    End Class
End Namespace
