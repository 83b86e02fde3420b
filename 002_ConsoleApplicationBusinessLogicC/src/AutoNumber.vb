''' <summary>
''' Adds no members; filtering, reading and updating are inherited from RootTable.
''' </summary>
Public Class AutoNumber
    Inherits myGrid.Tables.RootTable

End Class
