Namespace Controls
    ''' <summary>
    ''' A myGrid control that edits the records of a table (TabControl, DataGrid): it takes the
    ''' toolbar's record commands and can be made read-only by its form.
    ''' </summary>
    Public Interface IRecordControl

        ''' <summary>
        ''' Runs one of the toolbar's commands: "First", "Previous", "Next", "Last", "New", "Save"
        ''' or "Delete".
        ''' </summary>
        Sub myGridRecordCommand(ByVal ParamCommand As String)

        ''' <summary>
        ''' True when the user may only look at the records.
        ''' </summary>
        Property myGridReadOnly As Boolean

    End Interface
End Namespace
