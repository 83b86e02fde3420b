Imports System.Data
Public Class SalesPerson
    Inherits myGrid.Tables.RootTable
    Overrides Sub Column_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        'Nothing to do here for this class.
    End Sub
    Overrides Sub Pre_OnDelete(ByVal ParamDataRow As System.Data.DataRow)
        'Nothing to do here for this class.
    End Sub
    ''' <summary>
    ''' Stamps local time, not UTC, before the insert; the table must have a LastUpdateStamp column.
    ''' </summary>
    Overrides Sub Pre_OnInsert(ByVal ParamDataRow As System.Data.DataRow)
        ParamDataRow("LastUpdateStamp") = System.DateTime.Now()
    End Sub
    ''' <summary>
    ''' Every update overwrites the stamp, so it holds the latest change time.
    ''' </summary>
    Overrides Sub Pre_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)
        ParamDataRow("LastUpdateStamp") = System.DateTime.Now()
    End Sub
End Class
