Namespace Tables
    ''' <summary>
    ''' Row count for FindFirst / FindLast: MasterTable (0) reads every record.
    ''' </summary>
    Public Enum e_ReadTable
        MasterTable = 0
    End Enum

    ''' <summary>
    ''' Where SearchFirstRow starts looking.
    ''' </summary>
    Public Enum e_TypeOfSearch
        FromStart = 0
    End Enum
End Namespace
