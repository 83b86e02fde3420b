Namespace Controls
    ''' <summary>
    ''' SKELETON: a grid of myGridRootTable's rows.
    ''' </summary>
    Public Class DataGrid
        Inherits System.Windows.Forms.DataGrid
        Implements IRecordControl

        Public Event myGridDataGridTextBoxButtonClicked(ByVal sender As Object, ByVal e As DataGridTextBoxButtonColumnEventArgs)

        Public myGridRootTable As myGrid.Tables.RootTable
        Private myReadOnly As Boolean

        Public Property myGridReadOnly() As Boolean Implements IRecordControl.myGridReadOnly
            Get
                Return myReadOnly
            End Get
            Set(ByVal value As Boolean)
                myReadOnly = value
            End Set
        End Property

        Public Sub myGridRecordCommand(ByVal ParamCommand As String) Implements IRecordControl.myGridRecordCommand
        End Sub

        ''' <summary>
        ''' Writes a value into the current cell as if the user had typed it (LookUpForm uses it).
        ''' </summary>
        Friend Sub myGridSetCurrentCellValue(ByVal ParamValue As Object)
        End Sub
    End Class

    ''' <summary>
    ''' The MappingName of the button column whose button was clicked.
    ''' </summary>
    Public Class DataGridTextBoxButtonColumnEventArgs
        Inherits EventArgs

        Public myGrid_ColumnName As String
    End Class
End Namespace
