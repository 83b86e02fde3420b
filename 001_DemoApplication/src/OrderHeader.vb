' Order header table class that validates edits and fills derived fields. A closed order refuses
' changes to any column except Closed. Setting CustomerCode copies the customer's billing,
' shipping, sales person and currency fields onto the order. SalesPersonCode and CurrencyCode are
' each looked up to copy their names, and unknown codes throw. Before an insert, an empty
' OrderCode is filled from the "OrderHead" auto-number counter, and both inserts and updates stamp
' LastUpdateStamp.
Imports System
Imports System.Data
Imports System.Data.SqlClient


Public Class OrderHeader
    Inherits myGrid.Tables.RootTable


    Public Overrides Sub Column_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Try


            
            ' Closed itself is exempt, so a closed order can still be reopened; changing any other
            ' column, City for example, on a row whose Closed is True throws.
            If e.Column.ColumnName.ToUpper <> "CLOSED" Then
                If e.Row("Closed") = True Then
                    Throw New System.Exception("Status must be Open")
                End If
            End If
            

            
            If e.Column.ColumnName.ToUpper = "CUSTOMERCODE" Then
                If e.ProposedValue = "" Then
                    ' Clearing the customer clears only CompanyName; the copied address, shipping
                    ' and code fields keep their values.
                    e.Row("CompanyName") = ""

                Else
                    Dim myCustomer As New Customer

                    myCustomer.SetFilter("FIX", "CustomerCode", CType(e.ProposedValue, String))
                    myCustomer.FindFirst(1)

                    If myCustomer.myGrid_DataTable.Rows.Count = 0 Then
                        Throw New System.Exception("Invalid CustomerCode")

                    Else
                        ' Every copied field comes from the first row of the customer lookup.
                        e.Row("CompanyName") = myCustomer.myGrid_DataTable.Rows(0).Item("CompanyName")
                        e.Row("Address1") = myCustomer.myGrid_DataTable.Rows(0).Item("Address1")
                        e.Row("Address2") = myCustomer.myGrid_DataTable.Rows(0).Item("Address2")
                        e.Row("City") = myCustomer.myGrid_DataTable.Rows(0).Item("City")
                        e.Row("Region") = myCustomer.myGrid_DataTable.Rows(0).Item("Region")
                        e.Row("PostalCode") = myCustomer.myGrid_DataTable.Rows(0).Item("PostalCode")
                        e.Row("Country") = myCustomer.myGrid_DataTable.Rows(0).Item("Country")
                        e.Row("Phone") = myCustomer.myGrid_DataTable.Rows(0).Item("Phone")
                        e.Row("Fax") = myCustomer.myGrid_DataTable.Rows(0).Item("Fax")
                        e.Row("Email") = myCustomer.myGrid_DataTable.Rows(0).Item("Email")

                        e.Row("ShipName") = myCustomer.myGrid_DataTable.Rows(0).Item("ShipName")
                        e.Row("ShipAddress1") = myCustomer.myGrid_DataTable.Rows(0).Item("ShipAddress1")
                        e.Row("ShipAddress2") = myCustomer.myGrid_DataTable.Rows(0).Item("ShipAddress2")
                        e.Row("ShipCity") = myCustomer.myGrid_DataTable.Rows(0).Item("ShipCity")
                        e.Row("ShipRegion") = myCustomer.myGrid_DataTable.Rows(0).Item("ShipRegion")
                        e.Row("ShipPostalCode") = myCustomer.myGrid_DataTable.Rows(0).Item("ShipPostalCode")
                        e.Row("ShipCountry") = myCustomer.myGrid_DataTable.Rows(0).Item("ShipCountry")
                        e.Row("ShipPhone") = myCustomer.myGrid_DataTable.Rows(0).Item("ShipPhone")
                        e.Row("ShipFax") = myCustomer.myGrid_DataTable.Rows(0).Item("ShipFax")

                        ' Copying these codes does not by itself fill SalesPersonName or
                        ' CurrencyName here; those names are set only in the branches below, when
                        ' those columns change.
                        e.Row("SalesPersonCode") = myCustomer.myGrid_DataTable.Rows(0).Item("SalesPersonCode")
                        e.Row("CurrencyCode") = myCustomer.myGrid_DataTable.Rows(0).Item("CurrencyCode")

                    End If

                End If
            End If


            
            If e.Column.ColumnName.ToUpper = "SALESPERSONCODE" Then
                ' An empty code clears SalesPersonName without a lookup.
                If e.ProposedValue = "" Then
                    e.Row("SalesPersonName") = ""

                Else
                    Dim mySalesPerson As New SalesPerson

                    mySalesPerson.SetFilter("FIX", "SalesPersonCode", CType(e.ProposedValue, String))
                    mySalesPerson.FindFirst(1)

                    If mySalesPerson.myGrid_DataTable.Rows.Count = 0 Then
                        ' An unknown sales person throws before SalesPersonName is written.
                        Throw New System.Exception("Invalid SalesPersonCode")

                    Else
                        e.Row("SalesPersonName") = mySalesPerson.myGrid_DataTable.Rows(0).Item("SalesPersonName")

                    End If

                End If
            End If


            
            If e.Column.ColumnName.ToUpper = "CURRENCYCODE" Then
                If e.ProposedValue = "" Then
                    ' An empty code clears CurrencyName without a lookup.
                    e.Row("CurrencyName") = ""

                Else
                    Dim myCurrency As New Currency

                    myCurrency.SetFilter("FIX", "CurrencyCode", CType(e.ProposedValue, String))
                    myCurrency.FindFirst(1)

                    If myCurrency.myGrid_DataTable.Rows.Count = 0 Then
                        Throw New System.Exception("Invalid CurrencyCode")

                    Else
                        e.Row("CurrencyName") = myCurrency.myGrid_DataTable.Rows(0).Item("CurrencyName")

                    End If
                End If
            End If

        Catch ex As System.Exception

            Throw ex

        End Try
    End Sub


    Public Overrides Sub Pre_OnDelete(ByVal ParamDataRow As System.Data.DataRow)


    End Sub


    Public Overrides Sub Pre_OnInsert(ByVal ParamDataRow As System.Data.DataRow)

        Try

            
            ' ToString turns a null OrderCode into an empty string too, so both null and "" draw a
            ' new number, while a code already entered is kept.
            If ParamDataRow.Item("OrderCode").ToString = "" Then
                ' The "OrderHead" counter supplies the number; if that code has no AutoNumber row
                ' the step throws and the exception propagates out of Pre_OnInsert.
                With New GetLastNumberAtAutoNumberTable
                    ._In_Code = "OrderHead"
                    .myGridRun()


                    ParamDataRow.Item("OrderCode") = ._Out_LastAutoNumber

                End With
            End If


            ' The stamp is set after the code is assigned, on every insert whether or not a number
            ' was drawn.
            ParamDataRow.Item("LastUpdateStamp") = Date.Now

        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub


    Public Overrides Sub Pre_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)

        Try
            ' Updates restamp too, so LastUpdateStamp follows the latest save of the header.
            ParamDataRow.Item("LastUpdateStamp") = Date.Now

        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

End Class
