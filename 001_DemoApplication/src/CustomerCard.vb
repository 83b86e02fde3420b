Imports myGrid.Controls
Imports myGrid.Tables
''' <summary>
''' Customer record form. All four tabs bind to the one Customer table set as the tab control's root
''' table.
''' </summary>
Public Class CustomerCard
    Inherits myGrid.Controls.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds the Customer table with its roles and order count, binds each control, applies
    ''' per-field read-only and masking roles, and then shows the first row.
    ''' </summary>
    Public Overrides Sub myGridInit()

        Try
            ' A new Customer table is created on every call, so a second run would rebind the
            ' controls to a different table.
            Dim mytable As New Customer
            ' Set the security roles
            mytable.myGridNoAccess = GetsecurityRole("Customer", "NoAccess")
            ' Table roles are looked up by table name, while field roles further down are looked
            ' up by control name.
            mytable.myGridNoDelete = GetsecurityRole("Customer", "NoDelete")
            mytable.myGridNoInsert = GetsecurityRole("Customer", "NoInsert")
            mytable.myGridNoUpdate = GetsecurityRole("Customer", "NoUpdate")


            ' Setting up the Aggregate Field 
            Dim aggregateFields As New AggregateFields

            ' Adds a computed column NoofSalesOrder, an Int32 count of OrderHeader rows per
            ' customer. It is filled by the table, not typed in, which is why its control is
            ' forced read only below.
            aggregateFields.myGridNonSP_SetAggregateField("NoofSalesOrder", "System.Int32", "Count", "OrderHeader", "CustomerCode")
            ' Joins the count to the customer row by CustomerCode on both sides. For example, a
            ' customer with three OrderHeader rows carrying its code shows 3.
            aggregateFields.myGridNonSP_SetRelation("NoofSalesOrder", "FIELD", "CustomerCode", "CustomerCode")

            ' Roles and aggregates are attached before the table becomes the tab control's root
            ' table and before any control binds to its DataTable.
            mytable.myGridAggregateFields = aggregateFields

            ' Set Root Table

            TabControl1.myGridRootTable = mytable

            ' Set Binding
            CustomerCode.DataBindings.Add("text", mytable.myGrid_DataTable, "CustomerCode")
            ' Set format and parse for data type
            CustomerCode.myGridSetFormatAndParse()
            'Read Only 
            CustomerCode.myGridReadOnly = GetsecurityRole("CustomerCode", "ReadOnly")
            ' The masking character comes from a role, so a field can show masked text while
            ' staying editable.
            CustomerCode.myGridPasswordChar = GetsecurityRole("CustomerCode", "PasswordChar")
            ' Set Binding
            CompanyName1.DataBindings.Add("text", mytable.myGrid_DataTable, "CompanyName")
            ' Set format and parse for data type
            CompanyName1.myGridSetFormatAndParse()
            'Read Only 
            CompanyName1.myGridReadOnly = GetsecurityRole("CompanyName1", "ReadOnly")
            ' Role keys use the control name, CompanyName1, while the bound column is CompanyName.
            ' Renaming the control changes which role applies. Region1 follows the same rule.
            CompanyName1.myGridPasswordChar = GetsecurityRole("CompanyName1", "PasswordChar")
            ' Set Binding
            Address1.DataBindings.Add("text", mytable.myGrid_DataTable, "Address1")
            ' Set format and parse for data type
            Address1.myGridSetFormatAndParse()
            'Read Only 
            Address1.myGridReadOnly = GetsecurityRole("Address1", "ReadOnly")
            Address1.myGridPasswordChar = GetsecurityRole("Address1", "PasswordChar")
            ' Set Binding
            Address2.DataBindings.Add("text", mytable.myGrid_DataTable, "Address2")
            ' Set format and parse for data type
            Address2.myGridSetFormatAndParse()
            'Read Only 
            Address2.myGridReadOnly = GetsecurityRole("Address2", "ReadOnly")
            Address2.myGridPasswordChar = GetsecurityRole("Address2", "PasswordChar")
            ' Set Binding
            City.DataBindings.Add("text", mytable.myGrid_DataTable, "City")
            ' Set format and parse for data type
            City.myGridSetFormatAndParse()
            'Read Only 
            City.myGridReadOnly = GetsecurityRole("City", "ReadOnly")
            City.myGridPasswordChar = GetsecurityRole("City", "PasswordChar")
            ' Set Binding
            Region1.DataBindings.Add("text", mytable.myGrid_DataTable, "Region")
            ' Set format and parse for data type
            Region1.myGridSetFormatAndParse()
            'Read Only 
            Region1.myGridReadOnly = GetsecurityRole("Region1", "ReadOnly")
            Region1.myGridPasswordChar = GetsecurityRole("Region1", "PasswordChar")
            ' Set Binding
            PostalCode.DataBindings.Add("text", mytable.myGrid_DataTable, "PostalCode")
            ' Set format and parse for data type
            PostalCode.myGridSetFormatAndParse()
            'Read Only 
            PostalCode.myGridReadOnly = GetsecurityRole("PostalCode", "ReadOnly")
            PostalCode.myGridPasswordChar = GetsecurityRole("PostalCode", "PasswordChar")
            ' Set Binding
            Country.DataBindings.Add("text", mytable.myGrid_DataTable, "Country")
            ' Set format and parse for data type
            Country.myGridSetFormatAndParse()
            'Read Only 
            Country.myGridReadOnly = GetsecurityRole("Country", "ReadOnly")
            Country.myGridPasswordChar = GetsecurityRole("Country", "PasswordChar")
            ' Set Binding
            SalesPersonCode.TextBox.DataBindings.Add("text", mytable.myGrid_DataTable, "SalesPersonCode")
            ' Set format and parse for data type
            SalesPersonCode.myGridSetFormatAndParse()
            'Read Only 
            SalesPersonCode.myGridReadonly = GetsecurityRole("SalesPersonCode", "ReadOnly")
            SalesPersonCode.myGridPasswordChar = GetsecurityRole("SalesPersonCode", "PasswordChar")
            ' Set Binding
            SalesPersonName.DataBindings.Add("text", mytable.myGrid_DataTable, "SalesPersonName")
            ' Set format and parse for data type
            SalesPersonName.myGridSetFormatAndParse()
            'Read Only 
            SalesPersonName.myGridReadOnly = GetsecurityRole("SalesPersonName", "ReadOnly")
            SalesPersonName.myGridPasswordChar = GetsecurityRole("SalesPersonName", "PasswordChar")
            ' Set Binding
            LastUpdateStamp.DataBindings.Add("text", mytable.myGrid_DataTable, "LastUpdateStamp")
            ' Set format and parse for data type
            LastUpdateStamp.myGridSetFormatAndParse()
            'Read Only 
            LastUpdateStamp.myGridReadOnly = True
            ' "G" is the general date and time pattern. This field is read only for every user,
            ' and only its masking comes from a role.
            LastUpdateStamp.myGridFormat = "G"
            LastUpdateStamp.myGridPasswordChar = GetsecurityRole("LastUpdateStamp", "PasswordChar")
            ' Set Binding
            Phone.DataBindings.Add("text", mytable.myGrid_DataTable, "Phone")
            ' Set format and parse for data type
            Phone.myGridSetFormatAndParse()
            'Read Only 
            Phone.myGridReadOnly = GetsecurityRole("Phone", "ReadOnly")
            Phone.myGridPasswordChar = GetsecurityRole("Phone", "PasswordChar")
            ' Set Binding
            Fax.DataBindings.Add("text", mytable.myGrid_DataTable, "Fax")
            ' Set format and parse for data type
            Fax.myGridSetFormatAndParse()
            'Read Only 
            Fax.myGridReadOnly = GetsecurityRole("Fax", "ReadOnly")
            Fax.myGridPasswordChar = GetsecurityRole("Fax", "PasswordChar")
            ' Set Binding
            Email.DataBindings.Add("text", mytable.myGrid_DataTable, "Email")
            ' Set format and parse for data type
            Email.myGridSetFormatAndParse()
            'Read Only 
            Email.myGridReadOnly = GetsecurityRole("Email", "ReadOnly")
            Email.myGridPasswordChar = GetsecurityRole("Email", "PasswordChar")
            ' Set Binding
            ShipPhone.DataBindings.Add("text", mytable.myGrid_DataTable, "ShipPhone")
            ' Set format and parse for data type
            ShipPhone.myGridSetFormatAndParse()
            'Read Only 
            ShipPhone.myGridReadOnly = GetsecurityRole("ShipPhone", "ReadOnly")
            ShipPhone.myGridPasswordChar = GetsecurityRole("ShipPhone", "PasswordChar")
            ' Set Binding
            ShipFax.DataBindings.Add("text", mytable.myGrid_DataTable, "ShipFax")
            ' Set format and parse for data type
            ShipFax.myGridSetFormatAndParse()
            'Read Only 
            ShipFax.myGridReadOnly = GetsecurityRole("ShipFax", "ReadOnly")
            ShipFax.myGridPasswordChar = GetsecurityRole("ShipFax", "PasswordChar")
            ' Set Binding
            ShipName.DataBindings.Add("text", mytable.myGrid_DataTable, "ShipName")
            ' Set format and parse for data type
            ShipName.myGridSetFormatAndParse()
            'Read Only 
            ShipName.myGridReadOnly = GetsecurityRole("ShipName", "ReadOnly")
            ShipName.myGridPasswordChar = GetsecurityRole("ShipName", "PasswordChar")
            ' Set Binding
            ShipAddress1.DataBindings.Add("text", mytable.myGrid_DataTable, "ShipAddress1")
            ' Set format and parse for data type
            ShipAddress1.myGridSetFormatAndParse()
            'Read Only 
            ShipAddress1.myGridReadOnly = GetsecurityRole("ShipAddress1", "ReadOnly")
            ShipAddress1.myGridPasswordChar = GetsecurityRole("ShipAddress1", "PasswordChar")
            ' Set Binding
            ShipAddress2.DataBindings.Add("text", mytable.myGrid_DataTable, "ShipAddress2")
            ' Set format and parse for data type
            ShipAddress2.myGridSetFormatAndParse()
            'Read Only 
            ShipAddress2.myGridReadOnly = GetsecurityRole("ShipAddress2", "ReadOnly")
            ShipAddress2.myGridPasswordChar = GetsecurityRole("ShipAddress2", "PasswordChar")
            ' Set Binding
            ShipCity.DataBindings.Add("text", mytable.myGrid_DataTable, "ShipCity")
            ' Set format and parse for data type
            ShipCity.myGridSetFormatAndParse()
            'Read Only 
            ShipCity.myGridReadOnly = GetsecurityRole("ShipCity", "ReadOnly")
            ShipCity.myGridPasswordChar = GetsecurityRole("ShipCity", "PasswordChar")
            ' Set Binding
            ShipRegion.DataBindings.Add("text", mytable.myGrid_DataTable, "ShipRegion")
            ' Set format and parse for data type
            ShipRegion.myGridSetFormatAndParse()
            'Read Only 
            ShipRegion.myGridReadOnly = GetsecurityRole("ShipRegion", "ReadOnly")
            ShipRegion.myGridPasswordChar = GetsecurityRole("ShipRegion", "PasswordChar")
            ' Set Binding
            ShipPostalCode.DataBindings.Add("text", mytable.myGrid_DataTable, "ShipPostalCode")
            ' Set format and parse for data type
            ShipPostalCode.myGridSetFormatAndParse()
            'Read Only 
            ShipPostalCode.myGridReadOnly = GetsecurityRole("ShipPostalCode", "ReadOnly")
            ShipPostalCode.myGridPasswordChar = GetsecurityRole("ShipPostalCode", "PasswordChar")
            ' Set Binding
            ShipCountry.DataBindings.Add("text", mytable.myGrid_DataTable, "ShipCountry")
            ' Set format and parse for data type
            ShipCountry.myGridSetFormatAndParse()
            'Read Only 
            ShipCountry.myGridReadOnly = GetsecurityRole("ShipCountry", "ReadOnly")
            ShipCountry.myGridPasswordChar = GetsecurityRole("ShipCountry", "PasswordChar")
            ' Set Binding
            CurrencyCode.TextBox.DataBindings.Add("text", mytable.myGrid_DataTable, "CurrencyCode")
            ' Set format and parse for data type
            CurrencyCode.myGridSetFormatAndParse()
            'Read Only 
            CurrencyCode.myGridReadonly = GetsecurityRole("CurrencyCode", "ReadOnly")
            CurrencyCode.myGridPasswordChar = GetsecurityRole("CurrencyCode", "PasswordChar")
            ' Set Binding
            CurrencyName.DataBindings.Add("text", mytable.myGrid_DataTable, "CurrencyName")
            ' Set format and parse for data type
            CurrencyName.myGridSetFormatAndParse()
            'Read Only 
            CurrencyName.myGridReadOnly = GetsecurityRole("CurrencyName", "ReadOnly")
            CurrencyName.myGridPasswordChar = GetsecurityRole("CurrencyName", "PasswordChar")
            ' Set Binding
            NoOfSalesOrder.TextBox.DataBindings.Add("text", mytable.myGrid_DataTable, "NoOfSalesOrder")
            ' Set format and parse for data type
            NoOfSalesOrder.myGridSetFormatAndParse()


            'Read Only 
            NoOfSalesOrder.myGridSetImage(True)
            ' Always read only, whatever the roles say, because the value is the aggregate count.
            ' Its button still opens the order list.
            NoOfSalesOrder.myGridReadonly = True

            ' Runs only after every control is bound, so the first record appears in all of them
            ' at once.
            TabControl1.myGridFirstRow()

            ' AddHandler adds a new subscription on each call. If myGridInit ran twice, one button
            ' click would open each lookup twice.
            AddHandler TabControl1.myGridTextBoxButtonClicked, AddressOf Me.TextBoxButtonClicked

        Catch ex As Exception
            ' This exception could occur when setting
            '  the format, kind of control or style
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Handles the button on the three TextBoxButton fields, choosing the lookup by the bound
    ''' column name. Any other column does nothing.
    ''' </summary>
    Private Sub TextBoxButtonClicked(ByVal sender As Object, ByVal e As myGrid.Controls.TextBoxButtonEventArgs)
        ' Exceptions from any lookup are shown here and not passed on to the caller.
        Try
            If e.myGrid_ColumnName = "SalesPersonCode" Then
                Dim myTable As New SalesPerson
                ' Set the security roles
                myTable.myGridNoAccess = GetsecurityRole("SalesPerson", "NoAccess")
                myTable.myGridNoDelete = GetsecurityRole("SalesPerson", "NoDelete")
                myTable.myGridNoInsert = GetsecurityRole("SalesPerson", "NoInsert")
                myTable.myGridNoUpdate = GetsecurityRole("SalesPerson", "NoUpdate")

                ' Fetches from the lookup table only after its roles are set.
                myTable.FindFirst(50)

                Dim NewLookupForm As New myGrid.Controls.LookUpForm("SalesPersonLookupForm")

                NewLookupForm.myGridRootTable = myTable

                NewLookupForm.myGridDisplayedColumnNameList = "SalesPersonCode,SalesPersonName,JobTitle"
                NewLookupForm.myGridKeyColumnName = "SalesPersonCode"

                ' Widths pair with the column list above by position: 100 for SalesPersonCode, 200
                ' for SalesPersonName and 300 for JobTitle. Keep both lists the same length.
                NewLookupForm.myGridDisplayedColumnWidthList = "100,200,300"

                ' The lookup form has its own NoAccess role, separate from the roles set on the
                ' SalesPerson table it shows.
                NewLookupForm.myGridNoAccess = GetsecurityRole("SalesPersonLookupForm", "NoAccess")

                ' The clicked control is passed as sender, so the lookup form knows which field
                ' opened it.
                NewLookupForm.myGridShow(sender)
            End If
            ' Separate If blocks rather than ElseIf. The column names differ, so at most one
            ' branch runs per click.
            If e.myGrid_ColumnName = "CurrencyCode" Then
                Dim myTable As New Currency
                ' Set the security roles
                myTable.myGridNoAccess = GetsecurityRole("Currency", "NoAccess")
                myTable.myGridNoDelete = GetsecurityRole("Currency", "NoDelete")
                myTable.myGridNoInsert = GetsecurityRole("Currency", "NoInsert")
                myTable.myGridNoUpdate = GetsecurityRole("Currency", "NoUpdate")

                myTable.FindFirst(50)

                Dim NewLookupForm As New myGrid.Controls.LookUpForm("CurrencyLookupForm")

                NewLookupForm.myGridRootTable = myTable

                NewLookupForm.myGridDisplayedColumnNameList = "CurrencyCode,CurrencyName"
                NewLookupForm.myGridKeyColumnName = "CurrencyCode"


                NewLookupForm.myGridNoAccess = GetsecurityRole("CurrencyLookupForm", "NoAccess")

                NewLookupForm.myGridShow(sender)
            End If
            ' Lists the sales orders that the count on the General tab is made of.
            If e.myGrid_ColumnName = "NoOfSalesOrder" Then
                Dim orderHeaderTable As New OrderHeader
                ' Set the security roles
                orderHeaderTable.myGridNoAccess = GetsecurityRole("OrderHeader", "NoAccess")
                orderHeaderTable.myGridNoDelete = GetsecurityRole("OrderHeader", "NoDelete")
                orderHeaderTable.myGridNoInsert = GetsecurityRole("OrderHeader", "NoInsert")
                orderHeaderTable.myGridNoUpdate = GetsecurityRole("OrderHeader", "NoUpdate")

                'Set Filter
                orderHeaderTable.SetFilter("FIX", "CustomerCode", CustomerCode.Text)
                ' The filter is set before FindFirst, so the first fetch is already limited to the
                ' customer code shown on the card when the button is clicked.
                orderHeaderTable.FindFirst(50)

                Dim NewLookupForm As New myGrid.Controls.LookUpForm("OrderHeaderLookupForm")

                NewLookupForm.myGridRootTable = orderHeaderTable

                NewLookupForm.myGridDisplayedColumnNameList = "OrderCode,CustomerCode,CompanyName,ShipmentDate,ShipmentTime,Closed"
                ' Unlike the salesperson and currency lookups, no key column is given here.
                NewLookupForm.myGridKeyColumnName = ""

                NewLookupForm.myGridNoAccess = GetsecurityRole("OrderHeaderLookupForm", "NoAccess")

                NewLookupForm.myGridShow(sender)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
