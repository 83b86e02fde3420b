' Opens an ODBC connection stored in a shared module field, then sets up a Customer table with two
' computed columns and prints every row it navigates to. NoofSalesOrder is built from a plain
' Count over OrderHeader keyed by CustomerCode, while SPNoofSalesOrder comes from the
' GetSPNoofSalesOrder stored procedure. The aggregate definitions are attached before FindFirst,
' and the loop then reads both columns from the loaded rows. Customer adds nothing to its base
' table beyond empty overrides of its change and insert, update and delete hooks.
Imports System
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports myGrid.Tables

Module Module1
    Sub Main()
        Try
            myGrid.Tables.GeneralModule.myGrid_DataConnection = New OdbcConnection("DSN=(local);Database=myGrid Solution - Demo Application")

            Dim Customer As New Customer
            Dim Ctr As Integer = 0

            Customer.myGridNoAccess = False
            Customer.myGridNoDelete = False
            Customer.myGridNoInsert = False
            Customer.myGridNoUpdate = False
            Customer.SetCurrentIndexColumn("PK_Customer", "ASC")

            Dim AggregateFields As New myGrid.Tables.AggregateFields

            'Use non-stored procedure when calculating the counter and amount.
            AggregateFields.myGridNonSP_SetAggregateField("NoofSalesOrder", "System.Int32", "Count", "OrderHeader", "CustomerCode")
            ' Ties OrderHeader.CustomerCode to the customer's own CustomerCode, so each count
            ' covers only that customer's orders.
            AggregateFields.myGridNonSP_SetRelation("NoofSalesOrder", "FIELD", "CustomerCode", "CustomerCode")

            'Use stored procedure when calculating the counter and amount.
            AggregateFields.myGridSP_SetAggregateField("SPNoofSalesOrder", "System.Decimal", "GetSPNoofSalesOrder")
            ' The "FIELD" kind passes the row's CustomerCode value as the procedure's parameter.
            AggregateFields.myGridSP_SetParameter("SPNoofSalesOrder", "FIELD", "CustomerCode")

            Customer.myGridAggregateFields = AggregateFields

            Console.Write("Start - Get Records in the Customer instance. Press Enter to continue.")
            System.Console.ReadLine()

            ' Ctr starts at 0, so the first print reads row 0. FindNext is given the current
            ' index, and Ctr is advanced only after it succeeds. For example, FindNext(0)
            ' returning True makes Ctr 1, and row 1 is printed.
            If Customer.FindFirst(1) Then
                Console.Write("Record " & Ctr.ToString & "; Customer Code: " + Customer.myGrid_DataTable.Rows.Item(Ctr).Item("CustomerCode"))
                Console.Write(" ; NoofSalesOrder: " & Customer.myGrid_DataTable.Rows.Item(Ctr).Item("NoofSalesOrder").ToString)
                Console.WriteLine(" ; SPNoofSalesOrder: " & Customer.myGrid_DataTable.Rows.Item(Ctr).Item("SPNoofSalesOrder").ToString)

                While Customer.FindNext(Ctr)
                    Ctr = Ctr + 1
                    Console.Write("Record " & Ctr.ToString & "; Customer Code: " + Customer.myGrid_DataTable.Rows.Item(Ctr).Item("CustomerCode"))
                    Console.Write(" ; NoofSalesOrder: " & Customer.myGrid_DataTable.Rows.Item(Ctr).Item("NoofSalesOrder").ToString)
                    Console.WriteLine(" ; SPNoofSalesOrder: " & Customer.myGrid_DataTable.Rows.Item(Ctr).Item("SPNoofSalesOrder").ToString)
                End While
            End If

            Console.Write("End - Get Records in the Customer instance. Press Enter to continue.")
            System.Console.ReadLine()
        Catch Err As Exception
            ' Any failure is rethrown, so the program ends with an unhandled exception instead of
            ' recovering.
            Throw Err
        End Try
    End Sub
End Module

Public Class Customer
    Inherits myGrid.Tables.RootTable

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' These overrides are empty, so Customer adds no logic of its own to column changes or row
    ''' writes.
    ''' </summary>
    Overrides Sub Column_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
    End Sub

    Overrides Sub Pre_OnUpdate(ByVal ParamDataRow As DataRow)
    End Sub

    Overrides Sub Post_OnUpdate(ByVal ParamDataRow As DataRow)
    End Sub

    Overrides Sub Pre_OnInsert(ByVal ParamDataRow As DataRow)
    End Sub

    Overrides Sub Post_OnInsert(ByVal ParamDataRow As DataRow)
    End Sub

    Overrides Sub Pre_OnDelete(ByVal ParamDataRow As DataRow)
    End Sub

    Overrides Sub Post_OnDelete()
    End Sub
End Class
