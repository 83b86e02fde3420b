Namespace Controls
    ''' <summary>
    ''' SKELETON: a modal list of a table's rows to choose from.
    ''' </summary>
    Public Class LookUpForm
        Inherits System.Windows.Forms.Form

        Public myGridRootTable As myGrid.Tables.RootTable
        Public myGridDisplayedColumnNameList As String
        Public myGridDisplayedColumnWidthList As String
        Public myGridKeyColumnName As String
        Public myGridNoAccess As Boolean

        Public Sub New(ByVal ParamName As String)
            MyBase.New()
            Me.Name = ParamName
        End Sub

        Public Sub myGridShow(ByVal ParamSender As Object)
        End Sub
    End Class
End Namespace
