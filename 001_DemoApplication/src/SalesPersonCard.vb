''' <summary>
''' Every text box on both tabs binds to the one SalesPerson table held as TabControl1's root table.
''' </summary>
Public Class SalesPersonCard
    Inherits myGrid.Controls.Form


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Role flags are set before the table becomes the root, and the first row loads only after
    ''' every binding exists.
    ''' </summary>
    Public Overrides Sub myGridInit()

        Try

            Dim SalesPerson As New SalesPerson()
            ' Roles are looked up by table name here and by column name for each field below.
            SalesPerson.myGridNoAccess = GetSecurityRole("SalesPerson", "NoAccess")
            SalesPerson.myGridNoDelete = GetSecurityRole("SalesPerson", "NoDelete")
            SalesPerson.myGridNoInsert = GetSecurityRole("SalesPerson", "NoInsert")
            SalesPerson.myGridNoUpdate = GetSecurityRole("SalesPerson", "NoUpdate")

            'rootTable assignment triggers aligning controls to the row values  
            Me.TabControl1.myGridRootTable = SalesPerson

            'Bind Control to database field
            Me.SalesPersonCode.DataBindings.Add("text", SalesPerson.myGrid_DataTable, "SalesPersonCode")
            ' Each field follows the same steps: bind the "text" property, set up format and
            ' parse, then apply read-only and masking from that column's role.
            Me.SalesPersonCode.myGridSetFormatAndParse()
            Me.SalesPersonCode.myGridReadOnly = GetSecurityRole("SalesPersonCode", "ReadOnly")
            Me.SalesPersonCode.myGridPasswordChar = GetSecurityRole("SalesPersonCode", "PasswordChar")

            'Bind Control to database field
            Me.SalesPersonName.DataBindings.Add("text", SalesPerson.myGrid_DataTable, "SalesPersonName")
            Me.SalesPersonName.myGridSetFormatAndParse()
            Me.SalesPersonName.myGridReadOnly = GetSecurityRole("SalesPersonName", "ReadOnly")
            Me.SalesPersonName.myGridPasswordChar = GetSecurityRole("SalesPersonName", "PasswordChar")

            'Bind Control to database field
            Me.JobTitle.DataBindings.Add("text", SalesPerson.myGrid_DataTable, "JobTitle")
            Me.JobTitle.myGridSetFormatAndParse()
            Me.JobTitle.myGridReadOnly = GetSecurityRole("JobTitle", "ReadOnly")
            Me.JobTitle.myGridPasswordChar = GetSecurityRole("JobTitle", "PasswordChar")

            'Bind Control to database field
            Me.Phone.DataBindings.Add("text", SalesPerson.myGrid_DataTable, "Phone")
            Me.Phone.myGridSetFormatAndParse()
            Me.Phone.myGridReadOnly = GetSecurityRole("Phone", "ReadOnly")
            Me.Phone.myGridPasswordChar = GetSecurityRole("Phone", "PasswordChar")


            'Bind Control to database field
            Me.Fax.DataBindings.Add("text", SalesPerson.myGrid_DataTable, "Fax")
            Me.Fax.myGridSetFormatAndParse()
            Me.Fax.myGridReadOnly = GetSecurityRole("Fax", "ReadOnly")
            Me.Fax.myGridPasswordChar = GetSecurityRole("Fax", "PasswordChar")


            'Bind Control to database field
            Me.Email.DataBindings.Add("text", SalesPerson.myGrid_DataTable, "Email")
            Me.Email.myGridSetFormatAndParse()
            Me.Email.myGridReadOnly = GetSecurityRole("Email", "ReadOnly")
            Me.Email.myGridPasswordChar = GetSecurityRole("Email", "PasswordChar")

            'EXTENDED FEATURE: LAST UPDATE STAMP
            'Bind Control to database field
            Me.LastUpdateStamp.DataBindings.Add("text", SalesPerson.myGrid_DataTable, "LastUpdateStamp")
            ' The "G" format is set before myGridSetFormatAndParse runs, while the other fields
            ' keep the designer's Nothing format. Read-only is fixed to True here, so no role can
            ' make the stamp editable.
            Me.LastUpdateStamp.myGridFormat = "G"
            Me.LastUpdateStamp.myGridReadOnly = True
            Me.LastUpdateStamp.myGridSetFormatAndParse()

            'Load first row 
            Me.TabControl1.myGridFirstRow()

            'END EXTENDED FEATURE: LAST UPDATE STAMP


        Catch ex As Exception
            Throw ex
        End Try


    End Sub


End Class
