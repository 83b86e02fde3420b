' Builds a sales order card: an order header table drives the bound fields on TabControl1, and an
' order detail table drives DataGrid1 through a header-to-detail relation on OrderCode. Every
' table, field, grid column and lookup form takes its access, read-only and password-char settings
' from GetSecurityRole, keyed by an object name and a permission name. myGridInit does the whole
' setup in a fixed order: tables and aggregates, field bindings, detail table, relation, column
' styles, grid binding, first row, and then the button event handlers. The two handlers open
' LookUpForm windows over fresh Customer, SalesPerson, Currency or Product tables when a code
' field's button is clicked.
Option Strict Off
Option Explicit On

Imports myGrid.Controls
Imports myGrid.Tables

''' <summary>
''' A myGrid form whose data setup lives in the myGridInit override rather than in the constructor.
''' </summary>
Public Class SalesOrderCard
    Inherits myGrid.Controls.Form

    ''' <summary>
    ''' Only runs designer initialization. myGridInit uses the controls that InitializeComponent
    ''' creates (TabControl1, DataGrid1 and the bound text boxes), so it depends on construction
    ''' having finished.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Order matters here: tables and aggregates are configured before they are assigned as root
    ''' tables, and the grid's table style is added before SetDataBinding. Handlers are attached
    ''' last, after the first row has been positioned.
    ''' </summary>
    Public Overrides Sub myGridInit()

        ' Any exception from the setup is rethrown to the caller, unlike the click handlers below,
        ' which catch and show the message.
        Try

            'creating tables
            Dim OrderHeader As New OrderHeader
            ' The four table-level permissions are read with the table name as the key; the detail
            ' and lookup tables below repeat the same pattern.
            OrderHeader.myGridNoAccess = GetSecurityRole("OrderHeader", "NoAccess")
            OrderHeader.myGridNoDelete = GetSecurityRole("OrderHeader", "NoDelete")
            OrderHeader.myGridNoInsert = GetSecurityRole("OrderHeader", "NoInsert")
            OrderHeader.myGridNoUpdate = GetSecurityRole("OrderHeader", "NoUpdate")
            ' Non stored procedure aggregate: TotalInvoicedAmount is the SUM of the expression
            ' over OrderDetail rows. For example, a line with Quantity 2, UnitPrice 10 and
            ' discount 25 gives 2*10*((100-25)/100) = 15, and two such lines give 30.
            Dim aggregatefields As New AggregateFields
            aggregatefields.myGridNonSP_SetAggregateField("TotalInvoicedAmount", "System.Decimal", "SUM", "OrderDetail", "Quantity*UnitPrice*((100-discount)/100)")
            ' Links the aggregate to the header row: detail rows are summed where their OrderCode
            ' matches the header's OrderCode.
            aggregatefields.myGridNonSP_SetRelation("TotalInvoicedAmount", "FIELD", "OrderCode", "OrderCode")
            ' The aggregate collection is assigned only after both the field and its relation are
            ' defined.
            OrderHeader.myGridAggregateFields = aggregatefields

            'setting default values
            OrderHeader.myGrid_DataTable.Columns("ShipVia").DefaultValue = "Fedex"

            'RootTable of the TabControl
            TabControl1.myGridRootTable = OrderHeader

            'OrderCode
            OrderCode.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "OrderCode")
            ' Each field block follows the same order: add the binding to the header DataTable,
            ' call myGridSetFormatAndParse, then apply the read-only and password-char roles.
            OrderCode.myGridSetFormatAndParse()
            ' OrderCode is the only bound field with myGrid_AutoInsert turned on.
            OrderCode.myGrid_AutoInsert = True
            ' OrderCode's read-only flag comes from the role lookup, so a role can stop edits to
            ' the key column.
            OrderCode.myGridReadOnly = GetSecurityRole("OrderCode", "ReadOnly")
            OrderCode.myGridPasswordChar = GetSecurityRole("OrderCode", "PasswordChar")

            'CustomerCode
            CustomerCode.TextBox.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "CustomerCode")
            ' CustomerCode, SalesPersonCode and CurrencyCode are button text boxes. Their binding
            ' sits on the inner TextBox and their flag is spelled myGridReadonly. Their column
            ' names are the ones TextBoxButtonClicked checks for.
            CustomerCode.myGridSetFormatAndParse()
            CustomerCode.myGridReadonly = GetSecurityRole("CustomerCode", "ReadOnly")
            CustomerCode.myGridPasswordChar = GetSecurityRole("CustomerCode", "PasswordChar")

            'CompanyName
            CompanyName1.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "CompanyName")
            CompanyName1.myGridSetFormatAndParse()
            ' Role keys follow the control name, not the column: this field binds CompanyName but
            ' is looked up as CompanyName1, and Region1 below does the same.
            CompanyName1.myGridReadOnly = GetSecurityRole("CompanyName1", "ReadOnly")
            CompanyName1.myGridPasswordChar = GetSecurityRole("CompanyName1", "PasswordChar")

            'Address1
            Address1.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "Address1")
            Address1.myGridSetFormatAndParse()
            Address1.myGridReadOnly = GetSecurityRole("Address1", "ReadOnly")
            Address1.myGridPasswordChar = GetSecurityRole("Address1", "PasswordChar")

            'Address2
            Address2.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "Address2")
            Address2.myGridSetFormatAndParse()
            Address2.myGridReadOnly = GetSecurityRole("Address2", "ReadOnly")
            Address2.myGridPasswordChar = GetSecurityRole("Address2", "PasswordChar")

            'City
            City.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "City")
            City.myGridSetFormatAndParse()
            City.myGridReadOnly = GetSecurityRole("City", "ReadOnly")
            City.myGridPasswordChar = GetSecurityRole("City", "PasswordChar")

            'Region
            Region1.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "Region")
            Region1.myGridSetFormatAndParse()
            Region1.myGridReadOnly = GetSecurityRole("Region1", "ReadOnly")
            Region1.myGridPasswordChar = GetSecurityRole("Region1", "PasswordChar")

            'PostalCode
            PostalCode.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "PostalCode")
            PostalCode.myGridSetFormatAndParse()
            PostalCode.myGridReadOnly = GetSecurityRole("PostalCode", "ReadOnly")
            PostalCode.myGridPasswordChar = GetSecurityRole("PostalCode", "PasswordChar")

            'Country
            Country.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "Country")
            Country.myGridSetFormatAndParse()
            Country.myGridReadOnly = GetSecurityRole("Country", "ReadOnly")
            Country.myGridPasswordChar = GetSecurityRole("Country", "PasswordChar")

            'Sales Person Code
            SalesPersonCode.TextBox.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "SalesPersonCode")
            SalesPersonCode.myGridSetFormatAndParse()
            SalesPersonCode.myGridReadonly = GetSecurityRole("SalesPersonCode", "ReadOnly")
            SalesPersonCode.myGridPasswordChar = GetSecurityRole("SalesPersonCode", "PasswordChar")

            'Sales Person Name
            SalesPersonName.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "SalesPersonName")
            SalesPersonName.myGridSetFormatAndParse()
            SalesPersonName.myGridReadOnly = GetSecurityRole("SalesPersonName", "ReadOnly")
            SalesPersonName.myGridPasswordChar = GetSecurityRole("SalesPersonName", "PasswordChar")

            'LastUpdateStamp
            LastUpdateStamp.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "LastUpdateStamp")
            ' LastUpdateStamp is forced read-only whatever the role says. Only its password char
            ' comes from the role.
            LastUpdateStamp.myGridSetFormatAndParse()
            LastUpdateStamp.myGridReadOnly = True
            ' With a DateTime value, "G" is the general date and long time pattern.
            LastUpdateStamp.myGridFormat = "G"
            LastUpdateStamp.myGridPasswordChar = GetSecurityRole("LastUpdateStamp", "PasswordChar")

            'ShipmentDate
            ShipmentDate.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipmentDate")
            ShipmentDate.myGridSetFormatAndParse()
            ' "d" shows the short date. The shipment time field below uses "t", the short time
            ' pattern.
            ShipmentDate.myGridFormat = "d"
            ShipmentDate.myGridReadOnly = GetSecurityRole("ShipmentDate", "ReadOnly")
            ShipmentDate.myGridPasswordChar = GetSecurityRole("ShipmentDate", "PasswordChar")

            'ShipmentTime
            ShipmentTime.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipmentTime")
            ShipmentTime.myGridSetFormatAndParse()
            ShipmentTime.myGridFormat = "t"
            ShipmentTime.myGridReadOnly = GetSecurityRole("ShipmentTime", "ReadOnly")
            ShipmentTime.myGridPasswordChar = GetSecurityRole("ShipmentTime", "PasswordChar")

            'ShipVia
            ShipVia.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipVia")
            ' ShipVia only gets a binding and a read-only role. It skips myGridSetFormatAndParse
            ' and the password char. New header rows default it to Fedex through the column's
            ' DefaultValue.
            ShipVia.myGridReadOnly = GetSecurityRole("ShipVia", "ReadOnly")

            'ClosedCheckBox
            ClosedCheckBox.DataBindings.Add("Checked", OrderHeader.myGrid_DataTable, "Closed")
            ' The check box binds its Checked property to the Closed column, so the role only
            ' controls whether it can be edited.
            ClosedCheckBox.myGridReadOnly = GetSecurityRole("ClosedCheckBox", "ReadOnly")

            'TotalInvoicedAmount
            TotalInvoicedAmount.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "TotalInvoicedAmount")
            ' TotalInvoicedAmount is filled by the aggregate defined above, so it is always
            ' read-only and shown in currency format ("c").
            TotalInvoicedAmount.myGridSetFormatAndParse()
            TotalInvoicedAmount.myGridReadOnly = True
            TotalInvoicedAmount.myGridFormat = "c"
            TotalInvoicedAmount.myGridPasswordChar = GetSecurityRole("TotalInvoicedAmount", "PasswordChar")

            'Phone
            Phone.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "Phone")
            Phone.myGridSetFormatAndParse()
            Phone.myGridReadOnly = GetSecurityRole("Phone", "ReadOnly")
            Phone.myGridPasswordChar = GetSecurityRole("Phone", "PasswordChar")

            'Fax
            Fax.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "Fax")
            Fax.myGridSetFormatAndParse()
            Fax.myGridReadOnly = GetSecurityRole("Fax", "ReadOnly")
            Fax.myGridPasswordChar = GetSecurityRole("Fax", "PasswordChar")

            'Email
            Email.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "Email")
            Email.myGridSetFormatAndParse()
            Email.myGridReadOnly = GetSecurityRole("Email", "ReadOnly")
            Email.myGridPasswordChar = GetSecurityRole("Email", "PasswordChar")

            'ShipPhone
            ShipPhone.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipPhone")
            ShipPhone.myGridSetFormatAndParse()
            ShipPhone.myGridReadOnly = GetSecurityRole("ShipPhone", "ReadOnly")
            ShipPhone.myGridPasswordChar = GetSecurityRole("ShipPhone", "PasswordChar")

            'ShipFax
            ShipFax.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipFax")
            ShipFax.myGridSetFormatAndParse()
            ShipFax.myGridReadOnly = GetSecurityRole("ShipFax", "ReadOnly")
            ShipFax.myGridPasswordChar = GetSecurityRole("ShipFax", "PasswordChar")

            'ShipName
            ShipName.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipName")
            ShipName.myGridSetFormatAndParse()
            ShipName.myGridReadOnly = GetSecurityRole("ShipName", "ReadOnly")
            ShipName.myGridPasswordChar = GetSecurityRole("ShipName", "PasswordChar")

            'ShipAddress1
            ShipAddress1.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipAddress1")
            ShipAddress1.myGridSetFormatAndParse()
            ShipAddress1.myGridReadOnly = GetSecurityRole("ShipAddress1", "ReadOnly")
            ShipAddress1.myGridPasswordChar = GetSecurityRole("ShipAddress1", "PasswordChar")

            'ShipAddress2
            ShipAddress2.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipAddress2")
            ShipAddress2.myGridSetFormatAndParse()
            ShipAddress2.myGridReadOnly = GetSecurityRole("ShipAddress2", "ReadOnly")
            ShipAddress2.myGridPasswordChar = GetSecurityRole("ShipAddress2", "PasswordChar")

            'ShipCity
            ShipCity.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipCity")
            ShipCity.myGridSetFormatAndParse()
            ShipCity.myGridReadOnly = GetSecurityRole("ShipCity", "ReadOnly")
            ShipCity.myGridPasswordChar = GetSecurityRole("ShipCity", "PasswordChar")

            'ShipRegion
            ShipRegion.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipRegion")
            ShipRegion.myGridSetFormatAndParse()
            ShipRegion.myGridReadOnly = GetSecurityRole("ShipRegion", "ReadOnly")
            ShipRegion.myGridPasswordChar = GetSecurityRole("ShipRegion", "PasswordChar")

            'ShipPostalCode
            ShipPostalCode.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipPostalCode")
            ShipPostalCode.myGridSetFormatAndParse()
            ShipPostalCode.myGridReadOnly = GetSecurityRole("ShipPostalCode", "ReadOnly")
            ShipPostalCode.myGridPasswordChar = GetSecurityRole("ShipPostalCode", "PasswordChar")

            'ShipCountry
            ShipCountry.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "ShipCountry")
            ShipCountry.myGridSetFormatAndParse()
            ShipCountry.myGridReadOnly = GetSecurityRole("ShipCountry", "ReadOnly")
            ShipCountry.myGridPasswordChar = GetSecurityRole("ShipCountry", "PasswordChar")

            'CurrencyCode
            CurrencyCode.TextBox.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "CurrencyCode")
            CurrencyCode.myGridSetFormatAndParse()
            CurrencyCode.myGridReadonly = GetSecurityRole("CurrencyCode", "ReadOnly")
            CurrencyCode.myGridPasswordChar = GetSecurityRole("CurrencyCode", "PasswordChar")

            'CurrencyName
            CurrencyName.DataBindings.Add("text", OrderHeader.myGrid_DataTable, "CurrencyName")
            CurrencyName.myGridSetFormatAndParse()
            CurrencyName.myGridReadOnly = GetSecurityRole("CurrencyName", "ReadOnly")
            CurrencyName.myGridPasswordChar = GetSecurityRole("CurrencyName", "PasswordChar")


            'Card DataGrid -----------------------------------------------------------------------------
            'creating card table
            Dim OrderDetail As New OrderDetail
            ' The detail table gets the same four table-level permission roles as the header,
            ' under the key OrderDetail.
            OrderDetail.myGridNoAccess = GetSecurityRole("OrderDetail", "NoAccess")
            OrderDetail.myGridNoDelete = GetSecurityRole("OrderDetail", "NoDelete")
            OrderDetail.myGridNoInsert = GetSecurityRole("OrderDetail", "NoInsert")
            OrderDetail.myGridNoUpdate = GetSecurityRole("OrderDetail", "NoUpdate")
            Dim aggregatefields2 As New AggregateFields
            ' Stored procedure aggregate: SPTotalUnitPrice is a Decimal filled by
            ' GetSPTotalUnitPrice.
            aggregatefields2.myGridSP_SetAggregateField("SPTotalUnitPrice", "System.Decimal", "GetSPTotalUnitPrice")
            ' The procedure's parameters are taken from row fields, added in the order OrderCode
            ' then ProductCode.
            aggregatefields2.myGridSP_SetParameter("SPTotalUnitPrice", "FIELD", "OrderCode")
            aggregatefields2.myGridSP_SetParameter("SPTotalUnitPrice", "FIELD", "ProductCode")
            OrderDetail.myGridAggregateFields = aggregatefields2

            'setting datarelation
            Dim relation As New myGrid.Tables.DataRelation(OrderHeader, OrderDetail)
            ' OrderHeader is the parent and OrderDetail the child, matched on OrderCode in both
            ' tables. The grid rows follow the header row the tab control is on.
            relation.myGridSetColumnRelation("OrderCode", "OrderCode")

            ' A text box with a button, mapped to ProductCode. Its button raises
            ' myGridDataGridTextBoxButtonClicked, which opens the product lookup in
            ' DataGridTextBoxButtonClicked.
            Dim column1 As New DataGridTextBoxButtonColumn
            column1.MappingName = "ProductCode"
            column1.HeaderText = "Product Code"
            column1.Width = 100
            column1.myGridSetImage(False)
            column1.myGridReadOnly = GetSecurityRole("ProductCode", "ReadOnly")
            column1.myGridPasswordChar = GetSecurityRole("ProductCode", "PasswordChar")

            ' The column variable numbers do not match display order. The Add calls on the table
            ' style set the order shown: ProductCode, ProductName, Location, Quantity, UnitPrice,
            ' Discount, SPTotalUnitPrice, Approved.
            Dim column2 As New DataGridTextBoxColumn
            column2.MappingName = "ProductName"
            column2.HeaderText = "Product Name"
            column2.Width = 200
            column2.myGridReadOnly = GetSecurityRole("ProductName", "ReadOnly")
            column2.myGridPasswordChar = GetSecurityRole("ProductName", "PasswordChar")

            ' Quantity is right aligned like the other numeric columns. It is one of the factors
            ' in the header's TotalInvoicedAmount expression.
            Dim column3 As New DataGridTextBoxColumn
            column3.MappingName = "Quantity"
            column3.HeaderText = "Quantity"
            column3.Width = 50
            column3.Alignment = HorizontalAlignment.Right
            column3.myGridReadOnly = GetSecurityRole("Quantity", "ReadOnly")
            column3.myGridPasswordChar = GetSecurityRole("Quantity", "PasswordChar")

            ' UnitPrice uses the standard Format property with "c", while the computed column
            ' below uses myGridFormat.
            Dim column7 As New DataGridTextBoxColumn
            column7.MappingName = "UnitPrice"
            column7.HeaderText = "UnitPrice"
            column7.Width = 100
            column7.Format = "c"
            column7.Alignment = HorizontalAlignment.Right
            column7.myGridReadOnly = GetSecurityRole("UnitPrice", "ReadOnly")
            column7.myGridPasswordChar = GetSecurityRole("UnitPrice", "PasswordChar")

            ' Discount is read as a percentage: the header aggregate multiplies by
            ' (100-discount)/100, so 0 means full price and 100 means zero.
            Dim column4 As New DataGridTextBoxColumn
            column4.MappingName = "Discount"
            column4.HeaderText = "Discount %"
            column4.Width = 80
            column4.Alignment = HorizontalAlignment.Right
            column4.myGridReadOnly = GetSecurityRole("Discount", "ReadOnly")
            column4.myGridPasswordChar = GetSecurityRole("Discount", "PasswordChar")

            ' Holds the stored procedure aggregate result, so it cannot be edited.
            Dim column5 As New DataGridTextBoxColumn
            column5.MappingName = "SPTotalUnitPrice"
            column5.HeaderText = "Total Price (Store Procedure)"
            column5.Width = 150
            column5.Alignment = HorizontalAlignment.Right
            column5.myGridReadOnly = True
            column5.myGridFormat = "c"
            ' myGridReadOnly is already True from the line above, so OrElse short-circuits,
            ' GetSecurityRole is not called, and the column stays read-only.
            column5.myGridReadOnly = column5.myGridReadOnly OrElse GetSecurityRole("SPTotalUnitPrice", "ReadOnly")
            column5.myGridPasswordChar = GetSecurityRole("SPTotalUnitPrice", "PasswordChar")

            ' The bool and combo columns set the standard ReadOnly property from the role instead
            ' of myGridReadOnly, and they set no password char.
            Dim column6 As New DataGridBoolColumn
            column6.MappingName = "Approved"
            column6.HeaderText = "Approved"
            column6.ReadOnly = GetSecurityRole("Approved", "ReadOnly")

            Dim column8 As New DataGridComboBoxColumn
            column8.MappingName = "Location"
            column8.HeaderText = "Location"
            ' The empty first item lets a row's Location be chosen as blank, next to the three
            ' fixed values.
            column8.myGridcombo.Items.AddRange(New Object() {"", "US", "Canada", "Mexico"})
            column8.ReadOnly = GetSecurityRole("Location", "ReadOnly")

            Dim cardTableStyle As New DataGridTableStyle
            ' A DataGrid applies a table style only when its MappingName matches the bound table's
            ' name, so this must equal the detail table's name.
            cardTableStyle.MappingName = OrderDetail.myGrid_TableName
            cardTableStyle.GridColumnStyles.Add(column1)
            cardTableStyle.GridColumnStyles.Add(column2)
            cardTableStyle.GridColumnStyles.Add(column8)
            cardTableStyle.GridColumnStyles.Add(column3)
            cardTableStyle.GridColumnStyles.Add(column7)
            cardTableStyle.GridColumnStyles.Add(column4)
            cardTableStyle.GridColumnStyles.Add(column5)
            cardTableStyle.GridColumnStyles.Add(column6)
            ' Sorting is turned off for the detail grid.
            cardTableStyle.AllowSorting = False
            ' The style is registered before SetDataBinding below, so the grid builds its columns
            ' from these column styles.
            DataGrid1.TableStyles.Add(cardTableStyle)

            'setting RootTable of the DataGrid
            DataGrid1.myGridRootTable = OrderDetail

            ' Binds to the detail table's DefaultView with an empty data member, so the grid shows
            ' that view's rows directly.
            Me.DataGrid1.SetDataBinding(OrderDetail.myGrid_DataTable.DefaultView, "")
            ' The grid-wide read-only role is applied on top of the per-column roles set above.
            DataGrid1.myGridReadOnly = GetSecurityRole("DataGrid1", "ReadOnly")

            'Setting TabControl.myGridFirstRow
            TabControl1.myGridFirstRow()

            'Event Handlers
            '--------------
            'TextBoxButtonClicked
            AddHandler TabControl1.myGridTextBoxButtonClicked, AddressOf TextBoxButtonClicked

            'DataGridTextBoxButtonClicked
            AddHandler DataGrid1.myGridDataGridTextBoxButtonClicked, AddressOf DataGridTextBoxButtonClicked

        Catch ex As Exception
            ' The exception is passed on to whoever called myGridInit. Setup steps after the
            ' failing one, including the handler registration, do not run.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Public handler for the grid's button columns. It acts only when the clicked column is
    ''' ProductCode; clicks in any other column do nothing.
    ''' </summary>
    Public Sub DataGridTextBoxButtonClicked(ByVal sender As Object, ByVal e As DataGridTextBoxButtonColumnEventArgs)
        Try
            If e.myGrid_ColumnName = "ProductCode" Then

                ' Each click builds a new Product table and applies its four permission roles
                ' before the lookup form opens.
                Dim Product As New Product
                Product.myGridNoAccess = GetSecurityRole("Product", "NoAccess")
                Product.myGridNoDelete = GetSecurityRole("Product", "NoDelete")
                Product.myGridNoInsert = GetSecurityRole("Product", "NoInsert")
                Product.myGridNoUpdate = GetSecurityRole("Product", "NoUpdate")
                ' FindFirst(50) runs on the table before the table is handed to the lookup form.
                Product.FindFirst(50)
                ' The name passed to LookUpForm matches the role key checked for myGridNoAccess a
                ' few lines below.
                Dim productLookupForm As New LookUpForm("ProductLookupForm")
                productLookupForm.myGridRootTable = Product
                ' The lookup shows the comma-separated columns, and ProductCode is its key column.
                productLookupForm.myGridDisplayedColumnNameList = "ProductCode,ProductName"
                productLookupForm.myGridKeyColumnName = "ProductCode"
                productLookupForm.myGridNoAccess = GetSecurityRole("ProductLookupForm", "NoAccess")
                ' sender, the control that raised the click, is passed to myGridShow.
                productLookupForm.myGridShow(sender)

            End If
        Catch ex As Exception
            ' Errors while opening a lookup are shown in a message box and not rethrown, so the
            ' card stays open.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Handles button clicks from TabControl1's bound fields. The three checks are separate Ifs,
    ''' but the column names differ, so at most one branch runs per click. Other columns are
    ''' ignored.
    ''' </summary>
    Private Sub TextBoxButtonClicked(ByVal sender As Object, ByVal e As TextBoxButtonEventArgs)
        Try
            'opening Customer Lookup form
            If e.myGrid_ColumnName = "CustomerCode" Then
                ' Each lookup uses a fresh Customer table with its own permission roles, so no
                ' lookup table is kept on the form between clicks.
                Dim Customer As New Customer
                Customer.myGridNoAccess = GetSecurityRole("Customer", "NoAccess")
                Customer.myGridNoDelete = GetSecurityRole("Customer", "NoDelete")
                Customer.myGridNoInsert = GetSecurityRole("Customer", "NoInsert")
                Customer.myGridNoUpdate = GetSecurityRole("Customer", "NoUpdate")
                Customer.FindFirst(50)
                Dim customerLookupForm As New LookUpForm("CustomerLookupForm")
                customerLookupForm.myGridRootTable = Customer
                customerLookupForm.myGridDisplayedColumnNameList = "CustomerCode,CompanyName"
                customerLookupForm.myGridKeyColumnName = "CustomerCode"
                customerLookupForm.myGridNoAccess = GetSecurityRole("CustomerLookupForm", "NoAccess")
                ' The lookup is shown for the control that raised the event, passed on as sender.
                customerLookupForm.myGridShow(sender)
            End If

            'opening Sales Person Lookup form
            If e.myGrid_ColumnName = "SalesPersonCode" Then
                ' Same sequence as the customer lookup: build the table, apply roles, call
                ' FindFirst(50), configure LookUpForm, then show it.
                Dim SalesPerson As New SalesPerson
                SalesPerson.myGridNoAccess = GetSecurityRole("SalesPerson", "NoAccess")
                SalesPerson.myGridNoDelete = GetSecurityRole("SalesPerson", "NoDelete")
                SalesPerson.myGridNoInsert = GetSecurityRole("SalesPerson", "NoInsert")
                SalesPerson.myGridNoUpdate = GetSecurityRole("SalesPerson", "NoUpdate")
                SalesPerson.FindFirst(50)
                Dim salesPersonLookupForm As New LookUpForm("SalesPersonLookupForm")
                salesPersonLookupForm.myGridRootTable = SalesPerson
                ' The sales person lookup lists three columns, adding JobTitle, and keys on
                ' SalesPersonCode.
                salesPersonLookupForm.myGridDisplayedColumnNameList = "SalesPersonCode,SalesPersonName,JobTitle"
                salesPersonLookupForm.myGridKeyColumnName = "SalesPersonCode"
                salesPersonLookupForm.myGridNoAccess = GetSecurityRole("SalesPersonLookupForm", "NoAccess")
                salesPersonLookupForm.myGridShow(sender)
            End If

            'opening Currency Lookup form
            If e.myGrid_ColumnName = "CurrencyCode" Then
                ' The currency lookup follows the same steps, keyed on CurrencyCode.
                Dim Currency As New Currency
                Currency.myGridNoAccess = GetSecurityRole("Currency", "NoAccess")
                Currency.myGridNoDelete = GetSecurityRole("Currency", "NoDelete")
                Currency.myGridNoInsert = GetSecurityRole("Currency", "NoInsert")
                Currency.myGridNoUpdate = GetSecurityRole("Currency", "NoUpdate")
                Currency.FindFirst(50)
                Dim currencyLookupForm As New LookUpForm("CurrencyLookupForm")
                currencyLookupForm.myGridRootTable = Currency
                currencyLookupForm.myGridDisplayedColumnNameList = "CurrencyCode,CurrencyName"
                currencyLookupForm.myGridKeyColumnName = "CurrencyCode"
                currencyLookupForm.myGridNoAccess = GetSecurityRole("CurrencyLookupForm", "NoAccess")
                currencyLookupForm.myGridShow(sender)
            End If
        Catch ex As Exception
            ' As in the grid handler, failures are reported to the user and not propagated.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
