Namespace Tables
    ''' <summary>
    ''' The connection and the open transaction that every table object of the program shares.
    ''' </summary>
    Public Module GeneralModule
        Public myGrid_DataConnection As OdbcConnection
        Public myGrid_DataTransaction As OdbcTransaction
    End Module
End Namespace
