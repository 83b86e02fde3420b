Imports DemoApplication

''' <summary>
''' 001's grid screens (AutoNumber list, Security Role list, the Sales Order card and its lines)
''' and the grid's rules: rows saved on leaving them, rights and read-only, new lines taking the
''' order's code, the combo column.
''' </summary>
Public Class GridTests
    Implements IDisposable

    ''' <summary>
    ''' The main window every screen in these tests is opened through; Dispose closes it before the
    ''' watcher stops.
    ''' </summary>
    Private myShell As DemoShell
    ''' <summary>
    ''' Built as a field initializer, so its timer is already running when the constructor creates
    ''' the shell and answers any box shown while screens load.
    ''' </summary>
    Private myWatcher As New ModalWatcher

    Public Sub New()
        TestDatabase.Connect()
        ' Seeds OrderHead at 43 so a new order draws SO44, customer C1 with the names its lookup
        ' copies onto the card, products P1 and P2, and orders SO1 (one line of 1 x 1) and SO2
        ' (two lines), with 2000 stamps so a later save can be seen.
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO AutoNumber (AutoNumberCode, Description, LastNo, StartText) VALUES ('OrderHead', 'Orders', 43, 'SO'), ('Invoice', 'Invoices', 7, 'IN');" &
            "INSERT INTO Customer (CustomerCode, CompanyName, City, ShipName, SalesPersonCode, SalesPersonName, CurrencyCode, CurrencyName) VALUES ('C1', 'Acme', 'Oslo', 'Acme Dock', 'S1', 'Sam', 'EUR', 'Euro');" &
            "INSERT INTO Product (ProductCode, ProductName) VALUES ('P1', 'Pen'), ('P2', 'Ink');" &
            "INSERT INTO SalesPerson (SalesPersonCode, SalesPersonName) VALUES ('S1', 'Sam'); INSERT INTO Currency (CurrencyCode, CurrencyName) VALUES ('EUR', 'Euro');" &
            "INSERT INTO OrderHeader (OrderCode, CustomerCode, LastUpdateStamp) VALUES ('SO1', 'C1', '2000-01-01'), ('SO2', 'C1', '2000-01-01');" &
            "INSERT INTO OrderDetail (OrderCode, ProductCode, ProductName, Quantity, UnitPrice) VALUES ('SO1', 'P1', 'Pen', 1, 1), ('SO2', 'P1', 'Pen', 2, 1), ('SO2', 'P2', 'Ink', 3, 1)")
        ' The shell is created after the seed rows exist, so the screens it opens read them.
        myShell = New DemoShell
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Yes rather than the default OK, so any Yes/No box raised while the shell's forms close
        ' gets a positive answer.
        myWatcher.MessageAnswer = DialogResult.Yes
        myShell.Dispose()
        ' The watcher stops last so its timer can still answer boxes raised while the shell
        ' closes.
        myWatcher.Dispose()
    End Sub

    ''' <summary>
    ''' Finds the column style by mapping name in the grid's first table style and returns its
    ''' position, the column number a DataGridCell needs.
    ''' </summary>
    Private Shared Function ColumnIndex(ByVal ParamGrid As DataGrid, ByVal ParamName As String) As Integer
        Dim styles As GridColumnStylesCollection = ParamGrid.TableStyles(0).GridColumnStyles
        Return styles.IndexOf(styles(ParamName))
    End Function

    ' Types into a cell as the user does: go to it, type, and stay until the next move.
    Private Shared Sub Type(ByVal ParamGrid As DataGrid, ByVal ParamRow As Integer, ByVal ParamColumn As String, ByVal ParamText As String)
        ' Making the cell current starts its edit box; the text then goes straight into that box,
        ' and the grid commits it only when another cell or row becomes current.
        ParamGrid.CurrentCell = New DataGridCell(ParamRow, ColumnIndex(ParamGrid, ParamColumn))
        ' The cast is to the framework's DataGridTextBoxColumn, the type that exposes the hosted
        ' TextBox.
        CType(ParamGrid.TableStyles(0).GridColumnStyles(ParamColumn), System.Windows.Forms.DataGridTextBoxColumn).TextBox.Text = ParamText
    End Sub

    ''' <summary>
    ''' Column 0 of the target row; leaving the edited row is what commits and saves it, and
    ''' DoEvents lets queued messages and the watcher's timer run before the caller asserts.
    ''' </summary>
    Private Shared Sub MoveTo(ByVal ParamGrid As DataGrid, ByVal ParamRow As Integer)
        ParamGrid.CurrentCell = New DataGridCell(ParamRow, 0)
        Application.DoEvents()
    End Sub

    Private Shared Sub PressDelete(ByVal ParamGrid As DataGrid)
        ' Calls the grid's non-public ProcessDialogKey through reflection with Keys.Delete, the
        ' same path a Delete key press on the selected rows takes.
        GetType(myGrid.Controls.DataGrid).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ParamGrid, New Object() {Keys.Delete})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AutoNumberListEditsInsertsAndDeletesRows()
        ' Open returns the newest MDI child, which here is the AutoNumber list.
        Dim list As AutoNumberList = CType(myShell.Open("AutoNumber"), AutoNumberList)
        Dim grid As myGrid.Controls.DataGrid = list.AutoNumberDataGrid
        Dim styles As GridColumnStylesCollection = grid.TableStyles(0).GridColumnStyles
        ' Mapping names and widths of every column, in display order.
        Assert.Equal("AutoNumberCode 100,Description 200,LastNo 100,StartText 100,EndText 100,LastUpdateStamp 150",
            String.Join(",", styles.Cast(Of DataGridColumnStyle).Select(Function(style) style.MappingName & " " & style.Width)))
        Dim stampColumn As myGrid.Controls.DataGridTextBoxColumn = CType(styles("LastUpdateStamp"), myGrid.Controls.DataGridTextBoxColumn)
        Assert.Equal("G", stampColumn.myGridFormat)
        Assert.True(stampColumn.ReadOnly)

        ' Row 1 is Invoice, the second seeded row; moving back to row 0 saves the new description.
        Type(grid, 1, "Description", "Bills")
        MoveTo(grid, 0)
        Assert.Equal("Bills", TestDatabase.Scalar("SELECT Description FROM AutoNumber WHERE AutoNumberCode = 'Invoice'"))
        ' Invoice was seeded without a stamp, so a Date here shows the save wrote one.
        Assert.IsType(Of Date)(TestDatabase.Scalar("SELECT LastUpdateStamp FROM AutoNumber WHERE AutoNumberCode = 'Invoice'"))

        ' Row 2 lies past the two seeded rows, so typing a code there adds a row, inserted on
        ' leaving it.
        Type(grid, 2, "AutoNumberCode", "Credit")
        MoveTo(grid, 0)
        Assert.Equal(1L, CLng(TestDatabase.Scalar("SELECT COUNT(*) FROM AutoNumber WHERE AutoNumberCode = 'Credit'")))

        ' Selecting the inserted row makes Delete act on it; afterwards the database has no Credit
        ' row and the grid's table is back to two rows.
        grid.Select(2)
        PressDelete(grid)
        Assert.Equal(0L, CLng(TestDatabase.Scalar("SELECT COUNT(*) FROM AutoNumber WHERE AutoNumberCode = 'Credit'")))
        Assert.Equal(2, list.AutoNumberDataGrid.myGridRootTable.myGrid_DataTable.Rows.Count)
    End Sub

    <Fact>
    Public Sub SecurityRoleListOpensAloneAndItsRowsTakeEffect()
        myShell.Open("Currency")
        ' With another MDI child open, Security Role does not open: no child is added, so Open
        ' returns Nothing, and the refusal arrives as a message box.
        Assert.Null(myShell.Open("Security Role"))
        Assert.Equal("Please Close all MDI windows", myWatcher.Messages.Last())
        ' Closing the only child lets the next attempt open the role list.
        myShell.MdiChildren(0).Close()

        Dim roles As SecurityRoleList = CType(myShell.Open("Security Role"), SecurityRoleList)
        Assert.Equal(7, roles.DataGrid1.TableStyles(0).GridColumnStyles.Count)
        ' The role names the AutoNumber list's grid control; ReadOnly is set through
        ' myGridSetCurrentCellValue on the current cell, and Save commits the row before the form
        ' closes.
        Type(roles.DataGrid1, 0, "ControlName", "AutoNumberDataGrid")
        roles.DataGrid1.CurrentCell = New DataGridCell(0, ColumnIndex(roles.DataGrid1, "ReadOnly"))
        roles.DataGrid1.myGridSetCurrentCellValue(True)
        roles.DataGrid1.myGridRecordCommand("Save")
        roles.Close()

        Dim list As AutoNumberList = CType(myShell.Open("AutoNumber"), AutoNumberList)
        ' The saved role takes effect on the next open, so the grid is read-only and the typed
        ' description never reaches the database.
        Assert.True(list.AutoNumberDataGrid.myGridReadOnly)
        Type(list.AutoNumberDataGrid, 0, "Description", "Changed")
        MoveTo(list.AutoNumberDataGrid, 1)
        Assert.Equal("Orders", TestDatabase.Scalar("SELECT Description FROM AutoNumber WHERE AutoNumberCode = 'OrderHead'"))
    End Sub

    <Fact>
    Public Sub NewSalesOrderIsNumberedAndFilledFromItsCustomer()
        Dim card As SalesOrderCard = CType(myShell.Open("Sales Order"), SalesOrderCard)
        ' New on the header's tab control starts a blank order whose ShipVia defaults to Fedex.
        card.TabControl1.myGridRecordCommand("New")
        Assert.Equal("Fedex", card.ShipVia.Text)
        ' Validating the order code draws the number: OrderHead 43 + 1 behind prefix SO gives
        ' SO44, and the header is already stored with ShipVia Fedex.
        card.OrderCode.myGridValidate()
        Assert.Equal("SO44", card.OrderCode.Text)
        Assert.Equal(1L, CLng(TestDatabase.Scalar("SELECT COUNT(*) FROM OrderHeader WHERE OrderCode = 'SO44' AND ShipVia = 'Fedex'")))

        card.CustomerCode.TextBox.Text = "C9"
        ' C9 does not exist, so validation reports the invalid code through a message box.
        card.CustomerCode.TextBox.myGridValidate()
        Assert.Equal("Invalid CustomerCode", myWatcher.Messages.Last())
        ' Row 0 makes the watcher choose the first lookup row, customer C1, whose names, ship
        ' name, salesperson and currency are copied onto the card.
        myWatcher.LookupRow = 0
        card.CustomerCode.myGridButtonClick()
        Assert.Equal("Acme|Oslo|Acme Dock|Sam|Euro", String.Join("|", card.CompanyName1.Text, card.City.Text, card.ShipName.Text, card.SalesPersonName.Text, card.CurrencyName.Text))
        ' The box that opened the lookup has the focus again, so Save reaches the header.
        Assert.True(card.CustomerCode.TextBox.Focused)
        card.myGridRecordCommand("Save")
        Assert.Equal("C1", TestDatabase.Scalar("SELECT CustomerCode FROM OrderHeader WHERE OrderCode = 'SO44'"))

        ' The next new order shows none of SO44's lines, and its own line takes its code.
        Type(card.DataGrid1, 0, "ProductCode", "P1")
        ' The line saves under SO44 before New clears the grid.
        card.DataGrid1.myGridRecordCommand("Save")
        card.TabControl1.myGridRecordCommand("New")
        ' After New the lines table is empty, so none of SO44's lines carry over.
        Assert.Equal(0, card.DataGrid1.myGridRootTable.myGrid_DataTable.Rows.Count)
        ' Draws SO45, and the line typed next takes that code.
        card.OrderCode.myGridValidate()
        Type(card.DataGrid1, 0, "ProductCode", "P2")
        card.DataGrid1.myGridRecordCommand("Save")
        ' GROUP_CONCAT joins each order's product codes; SO44:P1,SO45:P2 shows each line went to
        ' the order current when it was typed.
        Assert.Equal("SO44:P1,SO45:P2", String.Join(",", From order In New String() {"SO44", "SO45"} Select order & ":" & CStr(TestDatabase.Scalar("SELECT GROUP_CONCAT(ProductCode) FROM OrderDetail WHERE OrderCode = '" & order & "'"))))
        ' Sets SO1's shipment date and time behind the card; First reloads SO1 so the boxes show
        ' them.
        TestDatabase.Mariadb(TestDatabase.Name, "UPDATE OrderHeader SET ShipmentDate = '2021-02-03 04:05:06', ShipmentTime = '2021-02-03 04:05:06' WHERE OrderCode = 'SO1'")
        card.TabControl1.myGridRecordCommand("First")
        ' The date box shows only the short date and the time box only the short time, both in the
        ' current culture.
        Assert.Equal(New Date(2021, 2, 3).ToString("d") & " " & New Date(2021, 2, 3, 4, 5, 6).ToString("t"), card.ShipmentDate.Text & " " & card.ShipmentTime.Text)

        ' Another user saves the counter while this one waits to: the number counts on from theirs.
        Dim logic As New GetLastNumberAtAutoNumberTable
        logic._In_Code = "OrderHead"
        ' The counter stands at 45 after SO44 and SO45; the other write sets it to 50, so the draw
        ' must give 51.
        Assert.True(TestDatabase.RunWhileChanged("UPDATE AutoNumber SET LastNo = 50 WHERE AutoNumberCode = 'OrderHead'", AddressOf logic.myGridRun))
        Assert.Equal("SO51", logic._Out_LastAutoNumber)
    End Sub

    <Fact>
    Public Sub LinesFollowTheOrderAndUpdateItsTotal()
        Dim card As SalesOrderCard = CType(myShell.Open("Sales Order"), SalesOrderCard)
        Dim lines As DataTable = card.DataGrid1.myGridRootTable.myGrid_DataTable
        ' The card opens on SO1, which has one line.
        Assert.Equal(1, lines.Rows.Count)
        card.TabControl1.myGridRecordCommand("Next")
        Assert.Equal("SO2", card.OrderCode.Text)
        ' The same DataTable object is refilled for SO2's two lines.
        Assert.Equal(2, lines.Rows.Count)
        ' A key press that Mono hands the ProductCode box after it has left row 0 (Tab) writes
        ' nothing into the row entered next.
        card.DataGrid1.CurrentCell = New DataGridCell(0, ColumnIndex(card.DataGrid1, "ProductCode"))
        ' Enter ProductCode on row 0, then move to ProductName so that box has left row 0.
        card.DataGrid1.CurrentCell = New DataGridCell(0, ColumnIndex(card.DataGrid1, "ProductName"))
        ' Marks the ProductCode box as no longer editing, the state a late key press finds it in.
        CType(CType(card.DataGrid1.TableStyles(0).GridColumnStyles("ProductCode"), System.Windows.Forms.DataGridTextBoxColumn).TextBox, DataGridTextBox).IsInEditOrNavigateMode = False
        MoveTo(card.DataGrid1, 1)
        ' Row 1 still holds P2, so nothing from row 0's box was written into it.
        Assert.Equal("P2", lines.Rows(1)("ProductCode"))
        card.TabControl1.myGridRecordCommand("Previous")
        ' Back on SO1 the table again has one line, so row 1 below is the new-row line.
        Assert.Equal(1, lines.Rows.Count)

        Type(card.DataGrid1, 1, "ProductCode", "P9")
        Type(card.DataGrid1, 1, "Quantity", "3")
        ' Moving from ProductCode to Quantity validates P9 and reports it as unknown.
        Assert.Equal("Invalid ProductCode", myWatcher.Messages.Last())
        Type(card.DataGrid1, 1, "ProductCode", "P2")
        Type(card.DataGrid1, 1, "Quantity", "3")
        Type(card.DataGrid1, 1, "UnitPrice", "20")
        Type(card.DataGrid1, 1, "Discount", "10")
        ' Leaving the row saves the line with quantity 3, price 20 and discount 10.
        MoveTo(card.DataGrid1, 0)
        ' ProductName is filled from the product row for P2.
        Assert.Equal("Ink", lines.Rows(1)("ProductName"))
        Assert.Equal(1L, CLng(TestDatabase.Scalar("SELECT COUNT(*) FROM OrderDetail WHERE OrderCode = 'SO1' AND ProductCode = 'P2' AND Quantity = 3")))
        ' 3 x 20 x (100 - 10) / 100 = 54.
        Assert.Equal(54D, CDec(lines.Rows(1)("SPTotalUnitPrice")))
        Dim header As DataRow = card.TabControl1.myGridRootTable.myGrid_CurrentRow
        ' The seeded SO1 line gives 1 x 1 = 1, plus 54 from the new line, so 55.
        Assert.Equal(55D, CDec(header("TotalInvoicedAmount")))
        ' The total box shows the amount in the current culture's currency format.
        Assert.Equal(55D.ToString("c"), card.TotalInvoicedAmount.Text)
        ' Saving a line also stamps the header row.
        Assert.True(CDate(header("LastUpdateStamp")) > #1/1/2000#)

        card.DataGrid1.CurrentCell = New DataGridCell(1, 0)
        card.DataGrid1.myGridRecordCommand("Delete")
        ' Deleting the new line drops the total back to the seeded line's 1.
        Assert.Equal(1D, CDec(card.TabControl1.myGridRootTable.myGrid_CurrentRow("TotalInvoicedAmount")))

        ' The line total stays read-only, and the product lookup answers to its own role.
        Assert.True(card.DataGrid1.TableStyles(0).GridColumnStyles("SPTotalUnitPrice").ReadOnly)
        ' The role is added after the card has opened, yet the button click below still refuses,
        ' so rights are read when the lookup is asked for.
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO SecurityRole (ControlName, NoAccess) VALUES ('ProductLookupForm', 1)")
        card.DataGrid1.myGridRaiseTextBoxButtonClicked("ProductCode")
        Assert.Equal("You have no access to ProductLookupForm", myWatcher.Messages.Last())
    End Sub

    <Fact>
    Public Sub ClosedOrderRefusesEveryOtherChange()
        Dim card As SalesOrderCard = CType(myShell.Open("Sales Order"), SalesOrderCard)
        card.ClosedCheckBox.Checked = True
        card.TabControl1.myGridRecordCommand("Save")
        ' The card is on SO1, so the checked box is saved there.
        Assert.Equal(True, TestDatabase.Scalar("SELECT Closed FROM OrderHeader WHERE OrderCode = 'SO1'"))

        card.ShipName.Text = "Elsewhere"
        card.ShipName.myGridValidate()
        ' A header change on a closed order is refused with a message, and the box is emptied
        ' rather than kept.
        Assert.Equal("Status must be Open", myWatcher.Messages.Last())
        Assert.Equal("", card.ShipName.Text)
        Type(card.DataGrid1, 0, "Quantity", "9")
        MoveTo(card.DataGrid1, 0)
        ' Exactly one more message came from the refused Quantity edit, making two in all.
        Assert.Equal(2, myWatcher.Messages.Count)
        ' The line keeps its seeded quantity of 1.
        Assert.Equal(1, CInt(card.DataGrid1.myGridRootTable.myGrid_DataTable.Rows(0)("Quantity")))

        card.ClosedCheckBox.Checked = False
        ' Unchecking Closed is still accepted, so an order can be reopened.
        card.TabControl1.myGridRecordCommand("Save")
        Assert.Equal(False, TestDatabase.Scalar("SELECT Closed FROM OrderHeader WHERE OrderCode = 'SO1'"))
    End Sub

    <Fact>
    Public Sub GridHonoursRightsAndReadOnly()
        ' Denies insert, update and delete on the AutoNumber table in one role row.
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO SecurityRole (ControlName, NoInsert, NoUpdate, NoDelete) VALUES ('AutoNumber', 1, 1, 1)")
        Dim list As AutoNumberList = CType(myShell.Open("AutoNumber"), AutoNumberList)
        Dim grid As myGrid.Controls.DataGrid = list.AutoNumberDataGrid
        Type(grid, 0, "Description", "Changed")
        MoveTo(grid, 1)
        ' Each refused action is reported with its own message naming the table.
        Assert.Equal("Update of AutoNumber is not allowed", myWatcher.Messages.Last())
        Type(grid, 2, "AutoNumberCode", "New")
        MoveTo(grid, 0)
        Assert.Equal("Insert into AutoNumber is not allowed", myWatcher.Messages.Last())
        grid.Select(1)
        PressDelete(grid)
        Assert.Equal("Delete from AutoNumber is not allowed", myWatcher.Messages.Last())
        ' Nothing reached the database: the description is unchanged and there are still two rows.
        Assert.Equal("Orders", TestDatabase.Scalar("SELECT Description FROM AutoNumber WHERE AutoNumberCode = 'OrderHead'"))
        Assert.Equal(2L, CLng(TestDatabase.Scalar("SELECT COUNT(*) FROM AutoNumber")))

        ' Setting read-only in code also stops saving, with no message asserted.
        grid.myGridReadOnly = True
        Type(grid, 0, "StartText", "XX")
        MoveTo(grid, 1)
        Assert.Equal("SO", TestDatabase.Scalar("SELECT StartText FROM AutoNumber WHERE AutoNumberCode = 'OrderHead'"))
    End Sub

    <Fact>
    Public Sub NewLineTakesTheOrderCodeAndTheComboChoice()
        Dim card As SalesOrderCard = CType(myShell.Open("Sales Order"), SalesOrderCard)
        card.TabControl1.myGridRecordCommand("Next")
        Dim grid As myGrid.Controls.DataGrid = card.DataGrid1
        ' Row 2 lies past SO2's two lines; making the Location cell current there shows the combo.
        grid.CurrentCell = New DataGridCell(2, ColumnIndex(grid, "Location"))
        Dim combo As myGrid.Controls.DataGridComboBoxColumn = CType(grid.TableStyles(0).GridColumnStyles("Location"), myGrid.Controls.DataGridComboBoxColumn)
        Assert.Equal(New Object() {"", "US", "Canada", "Mexico"}, combo.myGridcombo.Items.Cast(Of Object).ToArray())
        ' Index 2 is Canada, since the list starts with an empty entry.
        combo.myGridcombo.SelectedIndex = 2
        ' The product code goes on the same new row; leaving it saves the line with the current
        ' header's OrderCode.
        Type(grid, 2, "ProductCode", "P1")
        MoveTo(grid, 0)
        Assert.Equal("SO2", TestDatabase.Scalar("SELECT OrderCode FROM OrderDetail WHERE Location = 'Canada'"))
    End Sub

End Class
