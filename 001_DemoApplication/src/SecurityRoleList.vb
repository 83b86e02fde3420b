' Sets up a list form that shows security role records in a grid. The overridden grid setup builds
' seven column styles named after fields of a SecurityRole table and groups them in one table
' style keyed by that table's grid name. It then binds the grid to the table's default view, hands
' the table to the grid, and calls FindFirst with 50.
Option Strict On
Option Explicit On 
'''<summary>
''' Summary description for SecurityRoleList.
'''</summary>

Partial Public Class SecurityRoleList

    Public Sub New()
        MyBase.New()

        '
        'Required for Windows Form Designer support
        '
        InitializeComponent()
    End Sub

    Public Overrides Sub myGridInit()
        Try
            ' One SecurityRole instance supplies both the style's mapping name and the bound data,
            ' so the two stay matched.
            Dim Table As New SecurityRole

            Dim ControlName As myGrid.Controls.DataGridTextBoxColumn
            ControlName = New myGrid.Controls.DataGridTextBoxColumn
            ' Each MappingName must equal a column name of the bound table, or that column style
            ' is not shown.
            ControlName.MappingName = "ControlName"
            ControlName.HeaderText = "Control Name"
            ControlName.Width = 200
            '
            Dim ReadOnly_ As myGrid.Controls.DataGridBoolColumn
            ReadOnly_ = New myGrid.Controls.DataGridBoolColumn
            ReadOnly_.MappingName = "ReadOnly"
            ReadOnly_.HeaderText = "ReadOnly"
            '
            Dim PasswordChar As myGrid.Controls.DataGridTextBoxColumn
            PasswordChar = New myGrid.Controls.DataGridTextBoxColumn
            PasswordChar.MappingName = "PasswordChar"
            PasswordChar.HeaderText = "Password"
            '
            Dim NoAccess As myGrid.Controls.DataGridBoolColumn
            NoAccess = New myGrid.Controls.DataGridBoolColumn
            NoAccess.MappingName = "NoAccess"
            NoAccess.HeaderText = "NoAccess"
            '
            Dim NoUpdate As myGrid.Controls.DataGridBoolColumn
            NoUpdate = New myGrid.Controls.DataGridBoolColumn
            NoUpdate.MappingName = "NoUpdate"
            NoUpdate.HeaderText = "NoUpdate"
            '
            Dim NoInsert As myGrid.Controls.DataGridBoolColumn
            NoInsert = New myGrid.Controls.DataGridBoolColumn
            NoInsert.MappingName = "NoInsert"
            NoInsert.HeaderText = "NoInsert"
            '
            Dim NoDelete As myGrid.Controls.DataGridBoolColumn
            NoDelete = New myGrid.Controls.DataGridBoolColumn
            NoDelete.MappingName = "NoDelete"
            NoDelete.HeaderText = "NoDelete"
            '
            Dim TableStyle As New Windows.Forms.DataGridTableStyle
            TableStyle.MappingName = Table.myGrid_TableName
            ' Columns appear in the order they are added, from ControlName on the left to NoDelete
            ' on the right.
            TableStyle.GridColumnStyles.Add(ControlName)
            TableStyle.GridColumnStyles.Add(ReadOnly_)
            TableStyle.GridColumnStyles.Add(PasswordChar)
            TableStyle.GridColumnStyles.Add(NoAccess)
            TableStyle.GridColumnStyles.Add(NoUpdate)
            TableStyle.GridColumnStyles.Add(NoInsert)
            TableStyle.GridColumnStyles.Add(NoDelete)
            ' With sorting off, the grid keeps the row order of the view.
            TableStyle.AllowSorting = False
            DataGrid1.TableStyles.Add(TableStyle)
            '
            DataGrid1.SetDataBinding(Table.myGrid_DataTable.DefaultView, "")
            DataGrid1.myGridRootTable = Table
            '
            Table.FindFirst(50)
        Catch E As Exception
            Throw E
        End Try
    End Sub

End Class
