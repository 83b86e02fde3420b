' Sets up a grid form listing AutoNumber rows. myGridInit creates the AutoNumber source and
' applies its access flags from GetSecurityRole. It then defines six text columns, groups them
' into a table style and binds the grid to the table's default view. Finally it gives the grid the
' source as root table and calls FindFirst on it.
Imports myGrid.Controls
Imports myGrid.Tables
Imports System.Windows.Forms
Public Class AutoNumberList
    Inherits myGrid.Controls.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each GetSecurityRole result goes through CBool or CChar, so a value those conversions cannot
    ''' handle throws, and the catch block passes the exception on to the caller.
    ''' </summary>
    Public Overrides Sub myGridInit()
        Try
            Dim mySource As New AutoNumber
            mySource.myGridNoAccess = CBool(GetSecurityRole("AutoNumber", "NoAccess"))
            mySource.myGridNoDelete = CBool(GetSecurityRole("AutoNumber", "NoDelete"))
            mySource.myGridNoInsert = CBool(GetSecurityRole("AutoNumber", "NoInsert"))
            mySource.myGridNoUpdate = CBool(GetSecurityRole("AutoNumber", "NoUpdate"))
            'Columns definition
            'AutoNumberCode
            Dim AutoNumberCode As New myGrid.Controls.DataGridTextBoxColumn
            ' MappingName must equal the DataTable column name exactly, or this column has no data
            ' to show.
            AutoNumberCode.MappingName = "AutoNumberCode"
            AutoNumberCode.HeaderText = "Code"
            AutoNumberCode.Width = 100
            AutoNumberCode.myGridReadOnly = CBool(GetSecurityRole("AutoNumberCode", "ReadOnly"))
            AutoNumberCode.myGridPasswordChar = CChar(GetSecurityRole("AutoNumberCode", "PasswordChar"))
            'Description
            Dim Description As New myGrid.Controls.DataGridTextBoxColumn
            Description.MappingName = "Description"
            Description.HeaderText = "Description"
            Description.Width = 200
            Description.myGridReadOnly = CBool(GetSecurityRole("Description", "ReadOnly"))
            Description.myGridPasswordChar = CChar(GetSecurityRole("Description", "PasswordChar"))
            'LastNo
            Dim LastNo As New myGrid.Controls.DataGridTextBoxColumn
            LastNo.MappingName = "LastNo"
            LastNo.HeaderText = "LastNo"
            LastNo.Width = 100
            LastNo.myGridReadOnly = CBool(GetSecurityRole("LastNo", "ReadOnly"))
            LastNo.myGridPasswordChar = CChar(GetSecurityRole("LastNo", "PasswordChar"))
            'StartText
            Dim StartText As New myGrid.Controls.DataGridTextBoxColumn
            StartText.MappingName = "StartText"
            StartText.HeaderText = "StartText"
            StartText.Width = 100
            StartText.myGridReadOnly = CBool(GetSecurityRole("StartText", "ReadOnly"))
            StartText.myGridPasswordChar = CChar(GetSecurityRole("StartText", "PasswordChar"))
            'EndText
            Dim EndText As New myGrid.Controls.DataGridTextBoxColumn
            EndText.MappingName = "EndText"
            EndText.HeaderText = "EndText"
            EndText.Width = 100
            EndText.myGridReadOnly = CBool(GetSecurityRole("EndText", "ReadOnly"))
            EndText.myGridPasswordChar = CChar(GetSecurityRole("EndText", "PasswordChar"))
            'LastUpdateStamp
            Dim LastUpdateStamp As New myGrid.Controls.DataGridTextBoxColumn
            LastUpdateStamp.MappingName = "LastUpdateStamp"
            LastUpdateStamp.HeaderText = "LastUpdateStamp"
            LastUpdateStamp.Width = 150
            ' "G" is the .NET general date/time pattern, giving the date together with the long
            ' time.
            LastUpdateStamp.myGridFormat = "G"
            ' Unlike the other columns, this one is fixed to read-only whatever the security roles
            ' say.
            LastUpdateStamp.myGridReadOnly = True
            LastUpdateStamp.myGridPasswordChar = CChar(GetSecurityRole("LastUpdateStamp", "PasswordChar"))
            'Grid style definition
            Dim AutoNumberStyle As New DataGridTableStyle
            ' The style only applies when this name matches the TableName of the bound table;
            ' otherwise the grid falls back to default columns and ignores the settings above.
            AutoNumberStyle.MappingName = mySource.myGrid_TableName
            AutoNumberStyle.GridColumnStyles.Add(AutoNumberCode)
            AutoNumberStyle.GridColumnStyles.Add(Description)
            AutoNumberStyle.GridColumnStyles.Add(LastNo)
            AutoNumberStyle.GridColumnStyles.Add(StartText)
            AutoNumberStyle.GridColumnStyles.Add(EndText)
            AutoNumberStyle.GridColumnStyles.Add(LastUpdateStamp)
            ' Turns off sorting by header click, so rows stay in the order the view delivers them.
            AutoNumberStyle.AllowSorting = False
            'Grid binding
            AutoNumberDataGrid.TableStyles.Add(AutoNumberStyle)
            ' Binding to DefaultView with an empty data member shows the table's rows directly.
            AutoNumberDataGrid.SetDataBinding(mySource.myGrid_DataTable.DefaultView, "")
            'Control Init
            AutoNumberDataGrid.myGridRootTable = mySource
            AutoNumberDataGrid.myGridReadOnly = CBool(GetSecurityRole("AutoNumberDataGrid", "ReadOnly"))
            ' Called last, once style, binding, root table and read-only state are all in place.
            mySource.FindFirst(50)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
