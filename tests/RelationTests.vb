Imports DemoApplication

''' <summary>
''' The aggregates the demo cards set up, and the OrderHeader to OrderDetail relation with
''' OrderDetail's hooks reaching the header.
''' </summary>
Public Class RelationTests

    Public Sub New()
        TestDatabase.Connect()
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO OrderHeader (OrderCode, LastUpdateStamp) VALUES ('SO1', '2000-01-01'), ('SO2', '2000-01-01');" &
            "INSERT INTO Product (ProductCode, ProductName) VALUES ('P1', 'Pen'), ('P2', 'Ink');" &
            "INSERT INTO OrderDetail (OrderCode, ProductCode, Quantity, UnitPrice, Discount) VALUES ('SO1', 'P1', 3, 20, 10), ('SO2', 'P1', 5, 1, 0), ('SO2', 'P2', 1, 1, 0)")
    End Sub

    ' The header and lines as SalesOrderCard sets them up.
    Private Shared Function OrderTables(ByRef ParamDetail As OrderDetail) As OrderHeader
        ' Returns the header and, through the ByRef argument, its detail table, wired the same way
        ' each time.
        Dim header As New OrderHeader
        Dim fields As New myGrid.Tables.AggregateFields
        ' The expression is evaluated per OrderDetail row and summed into the header's
        ' TotalInvoicedAmount.
        fields.myGridNonSP_SetAggregateField("TotalInvoicedAmount", "System.Decimal", "SUM", "OrderDetail", "Quantity*UnitPrice*((100-discount)/100)")
        ' Limits the sum to detail rows whose OrderCode equals the header row's OrderCode.
        fields.myGridNonSP_SetRelation("TotalInvoicedAmount", "FIELD", "OrderCode", "OrderCode")
        header.myGridAggregateFields = fields
        ParamDetail = New OrderDetail
        Dim fields2 As New myGrid.Tables.AggregateFields
        ' Fills SPTotalUnitPrice from the GetSPTotalUnitPrice procedure, called with the line's
        ' OrderCode and then its ProductCode.
        fields2.myGridSP_SetAggregateField("SPTotalUnitPrice", "System.Decimal", "GetSPTotalUnitPrice")
        fields2.myGridSP_SetParameter("SPTotalUnitPrice", "FIELD", "OrderCode")
        fields2.myGridSP_SetParameter("SPTotalUnitPrice", "FIELD", "ProductCode")
        ParamDetail.myGridAggregateFields = fields2
        ' Makes the header the parent, so the detail rows follow the header's current row.
        Dim relation As New myGrid.Tables.DataRelation(header, ParamDetail)
        relation.myGridSetColumnRelation("OrderCode", "OrderCode")
        ' Loads after the aggregates and the relation are in place, so the first read already has
        ' SO1's total and lines.
        header.FindFirst(myGrid.Tables.e_ReadTable.MasterTable)
        Return header
    End Function

    <Fact>
    Public Sub FunctionAggregateSumsTheRelatedRows()
        Dim product As New Product
        Dim fields As New myGrid.Tables.AggregateFields
        fields.myGridNonSP_SetAggregateField("TotalQuantityOrdered", "System.Int32", "SUM", "OrderDetail", "Quantity")
        fields.myGridNonSP_SetRelation("TotalQuantityOrdered", "FIELD", "ProductCode", "ProductCode")
        product.myGridAggregateFields = fields
        product.FindFirst(myGrid.Tables.e_ReadTable.MasterTable)
        Assert.Equal(8, CInt(product.myGrid_DataTable.Rows(0)("TotalQuantityOrdered")))

        Dim detail As OrderDetail = Nothing
        Dim header As OrderHeader = OrderTables(detail)
        ' SO1's single line gives 3 x 20 x 90 / 100 = 54.
        Assert.Equal(54D, CDec(header.myGrid_DataTable.Rows(0)("TotalInvoicedAmount")))
    End Sub

    <Fact>
    Public Sub ProcedureAggregateTakesTheRowsParameters()
        Dim detail As OrderDetail = Nothing
        Dim header As OrderHeader = OrderTables(detail)
        ' Moving the header to SO2 reloads the lines, whose procedure values 5 and 1 match 5 x 1
        ' and 1 x 1.
        header.myGrid_CurrencyManager.Position = 1
        Assert.Equal(5D, CDec(detail.myGrid_DataTable.Rows(0)("SPTotalUnitPrice")))
        Assert.Equal(1D, CDec(detail.myGrid_DataTable.Rows(1)("SPTotalUnitPrice")))
    End Sub

    <Fact>
    Public Sub ChildFollowsTheParentsCurrentRow()
        Dim detail As OrderDetail = Nothing
        Dim header As OrderHeader = OrderTables(detail)
        Assert.Equal(1, detail.myGrid_DataTable.Rows.Count)
        header.myGrid_CurrencyManager.Position = 1
        Assert.Equal(2, detail.myGrid_DataTable.Rows.Count)
        Assert.Equal("SO2", detail.myGrid_DataTable.Rows(1)("OrderCode"))
        Dim line As DataRow = detail.myGrid_DataTable.NewRow()
        ' A new line takes the current header's OrderCode before anything is typed.
        Assert.Equal("SO2", line("OrderCode"))
        header.myGrid_CurrencyManager.Position = 0
        Assert.Equal("SO1", detail.myGrid_DataTable.Rows(0)("OrderCode"))
        Assert.Equal(1, detail.myGrid_DataTable.Rows.Count)
    End Sub

    <Fact>
    Public Sub LineChangeStampsAndSavesTheHeader()
        Dim detail As OrderDetail = Nothing
        Dim header As OrderHeader = OrderTables(detail)
        Dim line As DataRow = detail.myGrid_DataTable.NewRow()
        line("ProductCode") = "P2"
        line("Quantity") = 2
        line("UnitPrice") = 3
        detail.myGrid_DataTable.Rows.Add(line)
        detail.InsertDB(line)
        ' The new 2 x 3 = 6 with no discount set, plus the 54 already there, gives 60; the
        ' header's stamp in the database moves as well.
        Assert.Equal(60D, CDec(header.myGrid_DataTable.Rows(0)("TotalInvoicedAmount")))
        Assert.True(CDate(TestDatabase.Scalar("SELECT LastUpdateStamp FROM OrderHeader WHERE OrderCode = 'SO1'")) > #1/1/2000#)

        TestDatabase.Mariadb(TestDatabase.Name, "UPDATE OrderHeader SET LastUpdateStamp = '2000-01-01'")
        header.myGrid_DataTable.Rows(0)("LastUpdateStamp") = #1/1/2000#
        ' Resets the stamp in the database and in the loaded row, and accepts it, so the row
        ' matches the database again before the next header save; a mismatch makes updates throw,
        ' as RowChangedUnderneathThrowsConcurrencyException shows.
        header.myGrid_DataTable.Rows(0).AcceptChanges()
        detail.DeleteDB(line)
        ' Removing the 6 brings the total back to 54 and stamps the header once more.
        Assert.Equal(54D, CDec(header.myGrid_DataTable.Rows(0)("TotalInvoicedAmount")))
        Assert.True(CDate(TestDatabase.Scalar("SELECT LastUpdateStamp FROM OrderHeader WHERE OrderCode = 'SO1'")) > #1/1/2000#)
    End Sub

    <Fact>
    Public Sub LinesUnderAClosedHeaderAreRefused()
        Dim detail As OrderDetail = Nothing
        Dim header As OrderHeader = OrderTables(detail)
        header.myGrid_DataTable.Rows(0)("Closed") = True
        ' Closes SO1 and stores it, so its lines are checked against a closed header.
        header.UpdateDB(header.myGrid_DataTable.Rows(0))
        ' Column-change hooks run only while this flag is set.
        detail.myGridFlagColumnChanging = True
        Dim ex As Exception = Assert.Throws(Of Exception)(Sub() detail.myGrid_DataTable.Rows(0)("Quantity") = 4)
        Assert.Equal("Status must be Open", ex.Message)
        ' The refused change leaves the quantity at its seeded 3.
        Assert.Equal(3, CInt(detail.myGrid_DataTable.Rows(0)("Quantity")))

        header.myGridFlagColumnChanging = True
        ' Other header columns are refused while closed, but Closed itself can still be set back
        ' to False.
        Assert.Throws(Of Exception)(Sub() header.myGrid_DataTable.Rows(0)("ShipVia") = "DHL")
        header.myGrid_DataTable.Rows(0)("Closed") = False
        Assert.Equal(False, header.myGrid_DataTable.Rows(0)("Closed"))
    End Sub

End Class
