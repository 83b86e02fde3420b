' Table class for currency rows that stamps LastUpdateStamp with the current time before each
' insert or update and adds no other checks.
Imports System
Imports System.Data
Imports System.Data.SqlClient


Public Class Currency
    Inherits myGrid.Tables.RootTable


    Public Overrides Sub Column_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

    End Sub


    Public Overrides Sub Pre_OnDelete(ByVal ParamDataRow As System.Data.DataRow)

    End Sub


    Public Overrides Sub Pre_OnInsert(ByVal ParamDataRow As System.Data.DataRow)

        
        ParamDataRow.Item("LastUpdateStamp") = Date.Now
    End Sub

    
    Public Overrides Sub Pre_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)

        
        ' The row is restamped on every update, so the value tracks its latest save.
        ParamDataRow.Item("LastUpdateStamp") = Date.Now
    End Sub

End Class
