Namespace Controls
    ''' <summary>
    ''' SKELETON: the card's tab control; its pages' controls show myGridRootTable's current row.
    ''' </summary>
    Public Class TabControl
        Inherits System.Windows.Forms.TabControl
        Implements IRecordControl

        Public Event myGridTextBoxButtonClicked(ByVal sender As Object, ByVal e As TextBoxButtonEventArgs)

        Private myRootTable As myGrid.Tables.RootTable
        Private myReadOnly As Boolean

        Public Property myGridRootTable() As myGrid.Tables.RootTable
            Get
                Return myRootTable
            End Get
            Set(ByVal value As myGrid.Tables.RootTable)
                myRootTable = value
            End Set
        End Property

        Public Property myGridReadOnly() As Boolean Implements IRecordControl.myGridReadOnly
            Get
                Return myReadOnly
            End Get
            Set(ByVal value As Boolean)
                myReadOnly = value
            End Set
        End Property

        Public Sub myGridFirstRow()
        End Sub

        Public Sub myGridRecordCommand(ByVal ParamCommand As String) Implements IRecordControl.myGridRecordCommand
        End Sub
    End Class
End Namespace
