Imports DemoApplication

''' <summary>
''' 001's start, logon and cards, opened as its MDIForm opens them, and the rules of the card
''' controls: format and parse, security roles, refused entries, lookups and button events.
''' </summary>
Public Class CardTests
    Implements IDisposable

    ''' <summary>
    ''' The shell is built anew for each test in the constructor and disposed in Dispose.
    ''' </summary>
    Private myShell As DemoShell
    ''' <summary>
    ''' The tests read its Messages and Lookups lists and set MessageAnswer and LookupRow to steer
    ''' what it answers.
    ''' </summary>
    Private myWatcher As New ModalWatcher

    Public Sub New()
        TestDatabase.Connect()
        ' Currencies are EUR, GBP and USD, the order the move test walks. Product P1 is ordered in
        ' quantities 3 and 5, giving the total of 8 checked on the product card. Customer C1 has
        ' two orders, giving the 2 on the customer card.
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO Currency (CurrencyCode, CurrencyName) VALUES ('EUR', 'Euro'), ('GBP', 'Pound'), ('USD', 'Dollar');" &
            "INSERT INTO SalesPerson (SalesPersonCode, SalesPersonName) VALUES ('S1', 'Sam'), ('S2', 'Sue');" &
            "INSERT INTO Product (ProductCode, ProductName) VALUES ('P1', 'Pen');" &
            "INSERT INTO Customer (CustomerCode, SalesPersonCode, SalesPersonName) VALUES ('C1', 'S1', 'Sam');" &
            "INSERT INTO OrderHeader (OrderCode, CustomerCode) VALUES ('SO1', 'C1'), ('SO2', 'C1');" &
            "INSERT INTO OrderDetail (OrderCode, ProductCode, Quantity) VALUES ('SO1', 'P1', 3), ('SO2', 'P1', 5)")
        ' The shell is created only after seeding, so the screens it opens later read these rows.
        myShell = New DemoShell
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The answer is set before the shell is disposed, so a message shown while its forms close
        ' gets Yes.
        myWatcher.MessageAnswer = DialogResult.Yes
        myShell.Dispose()
        myWatcher.Dispose()
    End Sub

    <Fact>
    Public Sub StartsWithTheTreeAndRefusesScreensUntilConnected()
        ' With the shared connection cleared, Open returns Nothing and shows one message instead
        ' of a screen.
        myGrid.Tables.GeneralModule.myGrid_DataConnection = Nothing
        Assert.True(myShell.Tree.Nodes(0).Nodes(0).IsExpanded)
        Assert.Equal("Currency", myShell.Tree.Nodes(0).Nodes(0).Nodes(0).Text)
        Assert.Null(myShell.Open("Currency"))
        Assert.Equal(New String() {"No Connection to database found"}, myWatcher.Messages.ToArray())
    End Sub

    <Fact>
    Public Sub LogonFormTestsListsAndConnects()
        Using logon As New LogonForm(myShell)
            logon.Show()
            logon.ServerName.Text = "(local)"
            logon.TestConnection.PerformClick()
            Assert.Equal("Success", myWatcher.Messages.Last())
            ' OnDropDown is protected on ComboBox, so reflection raises it as if the list were
            ' opened. The assertions show this fills the Database items.
            Dim dropDown As Reflection.MethodInfo = GetType(ComboBox).GetMethod("OnDropDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            dropDown.Invoke(logon.Database, New Object() {EventArgs.Empty})
            Assert.Contains("myGrid Solution - Demo Application", logon.Database.Items.Cast(Of String))
            ' Any login may list the databases, as on SQL Server.
            TestDatabase.Mariadb("", "CREATE USER IF NOT EXISTS 'mygrid_clerk'@'localhost' IDENTIFIED BY 'Clerk1'")
            ' After the new login is created, the list is filled again under that login's user
            ' name and password.
            logon.RadioButton2.Checked = True
            logon.UserName.Text = "mygrid_clerk"
            logon.Password.Text = "Clerk1"
            dropDown.Invoke(logon.Database, New Object() {EventArgs.Empty})
            Assert.Contains("myGrid Solution - Demo Application", logon.Database.Items.Cast(Of String))
            logon.Database.Text = TestDatabase.Name
            logon.RadioButton2.Checked = True
            logon.UserName.Text = "nobody"
            logon.Password.Text = "wrong"
            ' Wrong credentials leave the shared connection at Nothing and show the server's
            ' refusal.
            logon.Ok.PerformClick()
            Assert.Contains("Access denied", myWatcher.Messages.Last())
            Assert.Null(myGrid.Tables.GeneralModule.myGrid_DataConnection)
            ' A semicolon separates keys in a connection string, so this password fails while the
            ' string is built, before any logon is tried.
            logon.Password.Text = "a;b"
            logon.Ok.PerformClick()
            Assert.Contains("initialization string", myWatcher.Messages.Last())
            logon.RadioButton1.Checked = True
            ' RadioButton1 connects without the user name and password, and the connection string
            ' then names the chosen database.
            logon.Ok.PerformClick()
            Assert.Contains(TestDatabase.Name, myGrid.Tables.GeneralModule.myGrid_DataConnection.ConnectionString)
        End Using
    End Sub

    <Fact>
    Public Sub CurrencyCardMovesInsertsUpdatesAndDeletes()
        Dim card As CurrencyCard = CType(myShell.Open("Currency"), CurrencyCard)
        Assert.Equal("EUR", card.CurrencyCode.Text)
        ' Seeded order is EUR, GBP, USD, so Last gives USD and Previous gives GBP. First then Next
        ' lands on GBP too.
        card.TabControl1.myGridRecordCommand("Last")
        Assert.Equal("USD", card.CurrencyCode.Text)
        card.TabControl1.myGridRecordCommand("Previous")
        Assert.Equal("GBP", card.CurrencyCode.Text)
        card.TabControl1.myGridRecordCommand("First")
        card.TabControl1.myGridRecordCommand("Next")
        Assert.Equal("GBP", card.CurrencyCode.Text)

        card.TabControl1.myGridRecordCommand("New")
        card.CurrencyCode.Text = "CHF"
        ' The code is validated before the name is typed, as leaving the code box would.
        card.CurrencyCode.myGridValidate()
        card.CurrencyName.Text = "Franc"
        card.TabControl1.myGridRecordCommand("Save")
        Dim stamp As Date = CDate(TestDatabase.Scalar("SELECT LastUpdateStamp FROM Currency WHERE CurrencyCode = 'CHF'"))
        ' After the save the stamp box shows the database value in the "G" format and is
        ' read-only.
        Assert.Equal(stamp.ToString("G"), card.LastUpdateStamp.Text)
        Assert.True(card.LastUpdateStamp.ReadOnly)

        card.CurrencyName.Text = "Swiss franc"
        card.TabControl1.myGridRecordCommand("Save")
        Assert.Equal("Swiss franc", TestDatabase.Scalar("SELECT CurrencyName FROM Currency WHERE CurrencyCode = 'CHF'"))
        card.TabControl1.myGridRecordCommand("Delete")
        ' COUNT(*) comes back as a 64-bit value, hence the 0L compared after CLng.
        Assert.Equal(0L, CLng(TestDatabase.Scalar("SELECT COUNT(*) FROM Currency WHERE CurrencyCode = 'CHF'")))
    End Sub

    <Fact>
    Public Sub SalesPersonCardSavesAChangeWhenMovingOn()
        Dim card As SalesPersonCard = CType(myShell.Open("Sales Person"), SalesPersonCard)
        card.Phone.Text = "555"
        ' Moving to the next record saves the pending Phone change on S1 without a Save command.
        card.TabControl1.myGridRecordCommand("Next")
        Assert.Equal("S2", card.SalesPersonCode.Text)
        Assert.Equal("555", TestDatabase.Scalar("SELECT Phone FROM SalesPerson WHERE SalesPersonCode = 'S1'"))
        card.SalesPersonName.Text = "Susan"
        ' Closing the card saves the pending name change on S2 in the same way.
        card.Close()
        Assert.Equal("Susan", TestDatabase.Scalar("SELECT SalesPersonName FROM SalesPerson WHERE SalesPersonCode = 'S2'"))
    End Sub

    <Fact>
    Public Sub ProductCardShowsAndListsItsOrderLines()
        Dim card As ProductCard = CType(myShell.Open("Product"), ProductCard)
        Assert.Equal("8", card.TotalQuantityOrdered.TextBox.Text)
        Assert.True(card.TotalQuantityOrdered.TextBox.ReadOnly)
        Dim columns As New List(Of String)
        ' The TabControl raises the button event with the column name of the box whose button was
        ' pressed.
        AddHandler card.TabControl1.myGridTextBoxButtonClicked, Sub(sender, e) columns.Add(e.myGrid_ColumnName)
        card.TotalQuantityOrdered.myGridButtonClick()
        Assert.Equal("TotalQuantityOrdered", columns.Single())
        ' The lookup lists the order codes SO1 and SO2 that make up the total of 8.
        Assert.Equal(New String() {"SO1|SO2"}, myWatcher.Lookups.ToArray())

        card.TabControl1.myGridRecordCommand("New")
        ' On a new, unsaved record the button opens no lookup, so the list still holds one entry.
        card.TotalQuantityOrdered.myGridButtonClick()
        Assert.Single(myWatcher.Lookups)
    End Sub

    <Fact>
    Public Sub CustomerCardLooksUpCodesAndRefusesUnknownOnes()
        Dim card As CustomerCard = CType(myShell.Open("Customer"), CustomerCard)
        Assert.Equal("2", card.NoOfSalesOrder.TextBox.Text)
        card.SalesPersonCode.TextBox.Text = "S2"
        ' Validating a known code fills in the related name from the SalesPerson row.
        card.SalesPersonCode.TextBox.myGridValidate()
        Assert.Equal("Sue", card.SalesPersonName.Text)

        ' Leaving the box by a click elsewhere: the refusal shows once the focus has moved on.
        card.SalesPersonCode.TextBox.Focus()
        card.SalesPersonCode.TextBox.Text = "S9"
        card.City.Focus()
        ' Nothing may be shown while the focus changes. The refusal appears only after the message
        ' queue is pumped, and it restores the last valid code.
        Assert.Empty(myWatcher.Messages)
        Application.DoEvents()
        Assert.Equal("Invalid SalesPersonCode", myWatcher.Messages.Last())
        Assert.Equal("S2", card.SalesPersonCode.TextBox.Text)
        Assert.True(card.City.Focused)

        ' Row 0 of the lookup list S1|S2 picks S1, which fills in Sam and puts the focus back on
        ' the code box.
        myWatcher.LookupRow = 0
        card.SalesPersonCode.myGridButtonClick()
        Assert.Equal("S1|S2", myWatcher.Lookups.Last())
        Assert.Equal("Sam", card.SalesPersonName.Text)
        Assert.True(card.SalesPersonCode.TextBox.Focused)

        card.CurrencyCode.TextBox.Text = "GBP"
        card.CurrencyCode.TextBox.myGridValidate()
        Assert.Equal("Pound", card.CurrencyName.Text)
        card.CurrencyCode.TextBox.Text = ""
        ' Clearing the code also clears the related name.
        card.CurrencyCode.TextBox.myGridValidate()
        Assert.Equal("", card.CurrencyName.Text)
        card.TabControl1.myGridRecordCommand("Save")
        ' The saved code is S1 from the lookup, not the refused S9.
        Assert.Equal("S1", TestDatabase.Scalar("SELECT SalesPersonCode FROM Customer"))
    End Sub

    <Fact>
    Public Sub TextIsFormattedAndParsedByColumnType()
        Dim card As CurrencyCard = CType(myShell.Open("Currency"), CurrencyCard)
        ' The stamp is changed in the database after the card has opened; moving to the first row
        ' reads it again.
        TestDatabase.Mariadb(TestDatabase.Name, "UPDATE Currency SET LastUpdateStamp = '2020-03-04 05:06:07'")
        card.TabControl1.myGridFirstRow()
        Assert.Equal(New Date(2020, 3, 4, 5, 6, 7).ToString("G"), card.LastUpdateStamp.Text)
        card.LastUpdateStamp.myGridFormat = "d"
        ' Setting the format reformats the shown value at once, here dropping the time part.
        Assert.Equal(New Date(2020, 3, 4).ToString("d"), card.LastUpdateStamp.Text)

        Dim row As DataRow = card.TabControl1.myGridRootTable.myGrid_CurrentRow
        ' The stamp box is read-only on the card, so it is opened for editing to test the parse.
        card.LastUpdateStamp.ReadOnly = False
        card.LastUpdateStamp.Text = ""
        card.LastUpdateStamp.myGridCommit()
        ' Empty text in a date column is stored as DBNull.
        Assert.Equal(DBNull.Value, row("LastUpdateStamp"))
        card.CurrencyName.Text = ""
        card.CurrencyName.myGridCommit()
        ' Empty text in a string column stays an empty string.
        Assert.Equal("", row("CurrencyName"))
    End Sub

    <Fact>
    Public Sub SecurityRolesMakeFieldsReadOnlyAndMasked()
        ' Roles are keyed by control name. ReadOnly 1 with '*' locks and masks the field. ReadOnly
        ' 0 with an empty PasswordChar leaves it editable, with ChrW(0) meaning no mask.
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO SecurityRole (ControlName, ReadOnly, PasswordChar) VALUES ('CurrencyName', 1, '*'), ('CurrencyCode', 0, '')")
        Dim card As CurrencyCard = CType(myShell.Open("Currency"), CurrencyCard)
        Assert.True(card.CurrencyName.ReadOnly)
        Assert.Equal("*"c, card.CurrencyName.PasswordChar)
        Assert.False(card.CurrencyCode.ReadOnly)
        Assert.Equal(ChrW(0), card.CurrencyCode.PasswordChar)

        ' A NoAccess row keyed by the card's own name refuses the whole screen.
        TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO SecurityRole (ControlName, NoAccess) VALUES ('CurrencyCard', 1)")
        Assert.Null(myShell.Open("Currency"))
        Assert.Contains("no access", myWatcher.Messages.Last())

        ' A login that may not read the roles is refused too.
        TestDatabase.Mariadb("", "CREATE USER IF NOT EXISTS 'mygrid_clerk'@'localhost' IDENTIFIED BY 'Clerk1'; GRANT SELECT ON " & TestDatabase.Name & ".Currency TO 'mygrid_clerk'@'localhost'")
        ' This login may read Currency but not SecurityRole.
        myGrid.Tables.GeneralModule.myGrid_DataConnection = New OdbcConnection("DSN=(local);Database=" & TestDatabase.Name & ";Uid=mygrid_clerk;Pwd=Clerk1")
        Assert.Null(myShell.Open("Currency"))
        ' The server's denial is matched anywhere in the messages, not only in the last one.
        Assert.Contains(myWatcher.Messages, Function(message) message.Contains("SELECT command denied"))
    End Sub

End Class
