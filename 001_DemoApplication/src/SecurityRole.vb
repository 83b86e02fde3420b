Imports System.Data
''' <summary>
''' Security role table with no row logic: every hook is empty, so rows are saved as edited and no
''' stamp is written, unlike SalesPerson and Product.
''' </summary>
Public Class SecurityRole
    Inherits myGrid.Tables.RootTable
    Overrides Sub Column_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        'Nothing to do here for this class.
    End Sub
    Overrides Sub Pre_OnDelete(ByVal ParamDataRow As System.Data.DataRow)
        'Nothing to do here for this class.
    End Sub
    Overrides Sub Post_OnDelete()
        'Nothing to do here for this class.
    End Sub
    Overrides Sub Pre_OnInsert(ByVal ParamDataRow As System.Data.DataRow)
        'Nothing to do here for this class.
    End Sub
    Overrides Sub Post_OnInsert(ByVal ParamDataRow As System.Data.DataRow)
        'Nothing to do here for this class.
    End Sub
    Overrides Sub Pre_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)
        'Nothing to do here for this class.
    End Sub
    Overrides Sub Post_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)
        'Nothing to do here for this class.
    End Sub
End Class
