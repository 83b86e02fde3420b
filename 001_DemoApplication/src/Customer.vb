' Customer table class that checks SalesPersonCode and CurrencyCode as they change. Each code is
' looked up in its own table, and the matching name is copied onto the row. Inserts and updates
' stamp LastUpdateStamp with the current time, and deletes add no checks.
Imports System
Imports System.Data
Imports System.Data.SqlClient


Public Class Customer
    Inherits myGrid.Tables.RootTable


    Public Overrides Sub Column_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)


        
        If e.Column.ColumnName.ToUpper = "SALESPERSONCODE" Then
            ' An empty code is allowed and clears the copied name instead of being looked up.
            If e.ProposedValue = "" Then
                e.Row("SalesPersonName") = ""

            Else
                Dim mySalesPerson As New SalesPerson

                mySalesPerson.SetFilter("FIX", "SalesPersonCode", CType(e.ProposedValue, String))
                ' A fresh SalesPerson instance is filtered on the proposed code, and the code
                ' counts as found only when its myGrid_DataTable holds a row afterwards.
                mySalesPerson.FindFirst(1)

                If mySalesPerson.myGrid_DataTable.Rows.Count = 0 Then
                    Throw New System.Exception("Invalid SalesPersonCode")

                Else
                    e.Row("SalesPersonName") = mySalesPerson.myGrid_DataTable.Rows(0).Item("SalesPersonName")

                End If

            End If
        End If


        
        If e.Column.ColumnName.ToUpper = "CURRENCYCODE" Then
            If e.ProposedValue = "" Then
                e.Row("CurrencyName") = ""

            Else
                Dim myCurrency As New Currency

                myCurrency.SetFilter("FIX", "CurrencyCode", CType(e.ProposedValue, String))
                myCurrency.FindFirst(1)

                If myCurrency.myGrid_DataTable.Rows.Count = 0 Then
                    ' An unknown currency code throws before CurrencyName is touched, so the name
                    ' keeps its earlier value.
                    Throw New System.Exception("Invalid CurrencyCode")

                Else
                    e.Row("CurrencyName") = myCurrency.myGrid_DataTable.Rows(0).Item("CurrencyName")

                End If
            End If
        End If


    End Sub


    Public Overrides Sub Pre_OnDelete(ByVal ParamDataRow As System.Data.DataRow)

    End Sub


    Public Overrides Sub Pre_OnInsert(ByVal ParamDataRow As System.Data.DataRow)

        
        ParamDataRow.Item("LastUpdateStamp") = Date.Now
    End Sub

    
    Public Overrides Sub Pre_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)

        
        ParamDataRow.Item("LastUpdateStamp") = Date.Now
    End Sub

End Class
