' Sets up a card form showing one Currency row at a time. myGridInit creates the Currency source,
' applies its access flags, makes it TabControl1's root table, binds three text boxes to its
' columns and then moves to the first row.
Imports myGrid
Imports myGrid.Controls
Imports myGrid.Tables
Public Class CurrencyCard
    Inherits myGrid.Controls.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Overrides Sub myGridInit()
        Try
            Dim mySource As New Currency
            mySource.myGridNoAccess = CBool(GetSecurityRole("Currency", "NoAccess"))
            mySource.myGridNoDelete = CBool(GetSecurityRole("Currency", "NoDelete"))
            mySource.myGridNoInsert = CBool(GetSecurityRole("Currency", "NoInsert"))
            mySource.myGridNoUpdate = CBool(GetSecurityRole("Currency", "NoUpdate"))
            TabControl1.myGridRootTable = mySource
            'CurrencyCode
            CurrencyCode.DataBindings.Add("text", mySource.myGrid_DataTable, "CurrencyCode")
            CurrencyCode.myGridSetFormatAndParse()
            CurrencyCode.myGridReadOnly = CBool(GetSecurityRole("CurrencyCode", "ReadOnly"))
            CurrencyCode.myGridPasswordChar = CChar(GetSecurityRole("CurrencyCode", "PasswordChar"))
            'CurrencyName
            CurrencyName.DataBindings.Add("text", mySource.myGrid_DataTable, "CurrencyName")
            CurrencyName.myGridSetFormatAndParse()
            CurrencyName.myGridReadOnly = CBool(GetSecurityRole("CurrencyName", "ReadOnly"))
            CurrencyName.myGridPasswordChar = CChar(GetSecurityRole("CurrencyName", "PasswordChar"))
            'LastUpdateStamp
            LastUpdateStamp.DataBindings.Add("text", mySource.myGrid_DataTable, "LastUpdateStamp")
            LastUpdateStamp.myGridSetFormatAndParse()
            ' Set after myGridSetFormatAndParse; "G" is the general date/time pattern.
            LastUpdateStamp.myGridFormat = "G"
            ' Always read-only, unlike the other fields, whose state comes from a security role.
            LastUpdateStamp.myGridReadOnly = True
            LastUpdateStamp.myGridPasswordChar = CChar(GetSecurityRole("LastUpdateStamp", "PasswordChar"))
            'Control Init
            TabControl1.myGridFirstRow()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
