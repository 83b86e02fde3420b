' Builds a product card whose controls are bound to a Product table, with access flags, read-only
' states and password characters looked up per table or control through GetSecurityRole. The
' Product table gets a computed TotalQuantityOrdered field that sums order quantities. That table
' becomes the root table of TabControl1 before the fields are bound and the first row is loaded. A
' button on the total's text box opens a lookup listing the order lines behind that total.
Imports myGrid.Controls
Imports myGrid.Tables

Public Class ProductCard
    Inherits myGrid.Controls.Form

    Public Sub New()
        InitializeComponent()
    End Sub

	Public Overrides Sub myGridInit()

        Try

            Dim myGridProduct_DataTable As New Product()
            ' With no SecurityRole row named "Product", each flag is False and nothing is blocked;
            ' if the role query fails, GetSecurityRole returns True and the action is blocked.
            myGridProduct_DataTable.myGridNoAccess = CType(GetSecurityRole("Product", "NoAccess"), Boolean)
            myGridProduct_DataTable.myGridNoDelete = CType(GetSecurityRole("Product", "NoDelete"), Boolean)
            myGridProduct_DataTable.myGridNoInsert = CType(GetSecurityRole("Product", "NoInsert"), Boolean)
            myGridProduct_DataTable.myGridNoUpdate = CType(GetSecurityRole("Product", "NoUpdate"), Boolean)

            'DEFINES THE AGGREGATE(s), IF ANY, FOR THE ROOT TABLE' recordset
            Dim myGridAggregateFields As New AggregateFields()
            ' Sums OrderDetail.Quantity as Int32 into TotalQuantityOrdered; with the ProductCode
            ' join on the next line, order lines of 3 and 5 for one product give 8.
            myGridAggregateFields.myGridNonSP_SetAggregateField("TotalQuantityOrdered", "System.Int32", "SUM", "OrderDetail", "Quantity")
            myGridAggregateFields.myGridNonSP_SetRelation("TotalQuantityOrdered", "FIELD", "ProductCode", "ProductCode")
            myGridProduct_DataTable.myGridAggregateFields = myGridAggregateFields

            TabControl1.myGridRootTable = myGridProduct_DataTable

            ProductCode.DataBindings.Add("text", myGridProduct_DataTable.myGrid_DataTable, "ProductCode")
            ProductCode.myGridSetFormatAndParse()
            ProductCode.myGridReadOnly = CType(GetSecurityRole("ProductCode", "ReadOnly"), Boolean)
            ProductCode.myGridPasswordChar = CType(GetSecurityRole("ProductCode", "PasswordChar"), Char)

            ProductName1.DataBindings.Add("text", myGridProduct_DataTable.myGrid_DataTable, "ProductName")
            ProductName1.myGridSetFormatAndParse()
            ProductName1.myGridReadOnly = CType(GetSecurityRole("ProductName1", "ReadOnly"), Boolean)
            ProductName1.myGridPasswordChar = CType(GetSecurityRole("ProductName1", "PasswordChar"), Char)

            LastUpdateStamp.DataBindings.Add("text", myGridProduct_DataTable.myGrid_DataTable, "LastUpdateStamp")
            LastUpdateStamp.myGridSetFormatAndParse()
            LastUpdateStamp.myGridFormat = "G"
            ' Always read-only whatever the role table says; only its password character comes
            ' from GetSecurityRole.
            LastUpdateStamp.myGridReadOnly = True
            LastUpdateStamp.myGridPasswordChar = CType(GetSecurityRole("LastUpdateStamp", "PasswordChar"), Char)

            ' Bound through the control's inner TextBox, unlike the plain text boxes above.
            TotalQuantityOrdered.TextBox.DataBindings.Add("text", myGridProduct_DataTable.myGrid_DataTable, "TotalQuantityOrdered")
            TotalQuantityOrdered.myGridSetFormatAndParse()
            TotalQuantityOrdered.myGridSetImage(True)
            TotalQuantityOrdered.myGridReadonly = True
            TotalQuantityOrdered.myGridPasswordChar = CType(GetSecurityRole("TotalQuantityOrdered", "PasswordChar"), Char)

            ' Runs after the root table and every binding are in place, so the first row fills all
            ' bound fields.
            TabControl1.myGridFirstRow()

            ' The handler receives button clicks from any column; TextBoxButtonClicked acts only
            ' on TotalQuantityOrdered.
            AddHandler TabControl1.myGridTextBoxButtonClicked, AddressOf TextBoxButtonClicked

        Catch ex As Exception

            Throw (ex)

        End Try

	End Sub

	Private Sub TextBoxButtonClicked(ByVal sender As Object, ByVal e As myGrid.Controls.TextBoxButtonEventArgs)

        Try

            If e.myGrid_ColumnName = "TotalQuantityOrdered" Then

                ' With no product code there is nothing to filter on, so no lookup opens.
                If ProductCode.Text = "" Then Return

                Dim myGridOrderDetail_DataTable As New OrderDetail()
                myGridOrderDetail_DataTable.myGridNoAccess = CType(GetSecurityRole("OrderDetail", "NoAccess"), Boolean)
                myGridOrderDetail_DataTable.myGridNoDelete = CType(GetSecurityRole("OrderDetail", "NoDelete"), Boolean)
                myGridOrderDetail_DataTable.myGridNoInsert = CType(GetSecurityRole("OrderDetail", "NoInsert"), Boolean)
                myGridOrderDetail_DataTable.myGridNoUpdate = CType(GetSecurityRole("OrderDetail", "NoUpdate"), Boolean)

                ' Uses the same ProductCode match as the aggregate relation, so the lookup lists
                ' the rows whose quantities make up the total.
                myGridOrderDetail_DataTable.SetFilter("FIX", "ProductCode", ProductCode.Text)
                myGridOrderDetail_DataTable.FindFirst(50)

                Dim myGridLookupForm As New myGrid.Controls.LookUpForm("OrderDetailLookupForm")
                myGridLookupForm.myGridRootTable = myGridOrderDetail_DataTable
                myGridLookupForm.myGridDisplayedColumnNameList = "OrderCode,Quantity"
                myGridLookupForm.myGridKeyColumnName = ""
                myGridLookupForm.myGridNoAccess = CType(GetSecurityRole("OrderDetailLookupForm", "NoAccess"), Boolean)
                myGridLookupForm.myGridShow(sender)

            End If

        Catch ex As Exception

            ' Errors here are shown to the user rather than rethrown, unlike in myGridInit.
            MessageBox.Show(ex.Message)

        End Try

	End Sub

End Class
