Imports System.Data
Public Class Product
    Inherits myGrid.Tables.RootTable
    Overrides Sub Column_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        'Nothing to do here for this class.
    End Sub
    Overrides Sub Pre_OnDelete(ByVal ParamDataRow As System.Data.DataRow)
        'Nothing to do here for this class.
    End Sub
    ''' <summary>
    ''' Same stamping as SalesPerson: local time set just before the row is inserted.
    ''' </summary>
    Overrides Sub Pre_OnInsert(ByVal ParamDataRow As System.Data.DataRow)
        ParamDataRow("LastUpdateStamp") = System.DateTime.Now()
    End Sub
    ''' <summary>
    ''' Refreshed on every update; the row must have a LastUpdateStamp column.
    ''' </summary>
    Overrides Sub Pre_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)
        ParamDataRow("LastUpdateStamp") = System.DateTime.Now()
    End Sub
End Class
