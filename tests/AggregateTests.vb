Imports Customer = Console_Application___AggregateFields_Class.Customer

''' <summary>
''' The 004 console's aggregate fields: one computed in the read, one by a procedure.
''' </summary>
Public Class AggregateTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this seeding runs before each one. Customer A
    ''' gets three orders, B gets none and C gets one, which are the counts both tests expect.
    ''' </summary>
    Public Sub New()
        TestDatabase.Connect()
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO Customer (CustomerCode) VALUES ('A'), ('B'), ('C');" &
            "INSERT INTO OrderHeader (OrderCode, CustomerCode) VALUES ('O1', 'A'), ('O2', 'A'), ('O3', 'A'), ('O4', 'C')")
    End Sub

    ' The fields as 004's Module1 sets them up.
    Private Shared Function CustomerWithOrderCounts() As Customer
        Dim cust As New Customer
        ' Ordering by the key ascending returns the rows as A, B, C, the order the first test
        ' asserts.
        cust.SetCurrentIndexColumn("PK_Customer", "ASC")
        Dim fields As New myGrid.Tables.AggregateFields
        ' Both fields count the customer's orders: one in the read itself, and one through the
        ' procedure called with the row's CustomerCode. The tests expect the two to agree.
        fields.myGridNonSP_SetAggregateField("NoofSalesOrder", "System.Int32", "Count", "OrderHeader", "CustomerCode")
        fields.myGridNonSP_SetRelation("NoofSalesOrder", "FIELD", "CustomerCode", "CustomerCode")
        fields.myGridSP_SetAggregateField("SPNoofSalesOrder", "System.Decimal", "GetSPNoofSalesOrder")
        fields.myGridSP_SetParameter("SPNoofSalesOrder", "FIELD", "CustomerCode")
        cust.myGridAggregateFields = fields
        Return cust
    End Function

    <Fact>
    Public Sub ConsoleListsCustomersWithBothOrderCounts()
        Dim cust As Customer = CustomerWithOrderCounts()
        Dim lines As New List(Of String)
        Dim ctr As Integer = 0
        Assert.True(cust.FindFirst(1))
        Do
            With cust.myGrid_DataTable.Rows(ctr)
                lines.Add(.Item("CustomerCode").ToString & " " & .Item("NoofSalesOrder").ToString & " " & .Item("SPNoofSalesOrder").ToString)
            End With
            ' When FindNext returns False the loop ends; otherwise the next pass reads the row at
            ' index ctr plus one.
            If Not cust.FindNext(ctr) Then Exit Do
            ctr += 1
        Loop
        Assert.Equal(New String() {"A 3 3", "B 0 0", "C 1 1"}, lines.ToArray())
    End Sub

    <Fact>
    Public Sub AggregatesAreReadAgainAfterSaveAndNeverWritten()
        Dim cust As Customer = CustomerWithOrderCounts()
        cust.SetFilter("FIX", "CustomerCode", "B")
        cust.FindFirst(1)
        Dim row As DataRow = cust.myGrid_DataTable.Rows(0)
        ' The order goes straight into the database after the read, so the count of 0 held in B's
        ' row is stale until the save reads it again.
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO OrderHeader (OrderCode, CustomerCode) VALUES ('O5', 'B')")
        row("CompanyName") = "B Co"
        cust.UpdateDB(row)
        Assert.Equal("1 1", row("NoofSalesOrder").ToString & " " & row("SPNoofSalesOrder").ToString)

        Dim added As DataRow = cust.myGrid_DataTable.NewRow()
        added("CustomerCode") = "D"
        cust.myGrid_DataTable.Rows.Add(added)
        ' After the insert the new row shows a count of 0 and is Unchanged, so filling in the
        ' aggregate leaves no pending change on it.
        cust.InsertDB(added)
        Assert.Equal("0", added("NoofSalesOrder").ToString)
        Assert.Equal(DataRowState.Unchanged, added.RowState)
    End Sub

End Class
