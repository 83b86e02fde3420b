''' <summary>
''' Logs a customer table's column changes and row-level hooks to the console by overriding members
''' inherited from myGrid.Tables.RootTable. Column_Changing reacts only to proposed CustomerCode
''' values of "Foo" or "Foo1". The Pre_ and Post_ hooks print the row's CustomerCode in the versions
''' each one reads. The Pre_ hooks and Post_OnDelete block on Console.ReadLine, so a run pauses at
''' each of those points until Enter is pressed.
''' </summary>
Public Class Customer
    Inherits myGrid.Tables.RootTable

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub Column_Changing(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Console.WriteLine("     Enter Column_Changing.")
        ' Any other column, or any other proposed value, prints only the enter and leave lines.
        If e.Column.ColumnName = "CustomerCode" Then
            If e.ProposedValue = "Foo" Or e.ProposedValue = "Foo1" Then
                ' A row in the Added state has no Original version, and reading one throws, so
                ' only the proposed value is printed; a loaded or accepted row also prints its
                ' Original CustomerCode.
                If e.Row.RowState = DataRowState.Added Then
                    Console.WriteLine("         e.ProposedValue = " & e.ProposedValue.ToString)
                Else
                    Console.WriteLine("         e.ProposedValue = " & e.ProposedValue.ToString)
                    Console.WriteLine("         Original = " & e.Row.Item("CustomerCode", DataRowVersion.Original))
                End If
            End If
        End If
        Console.WriteLine("     Leave Column_Changing")
    End Sub

#Region " PreUpdateMethods "
    ''' <summary>
    ''' Default resolves to the proposed value while the row is inside an edit, and otherwise to
    ''' Current, so the first two lines differ only during an edit.
    ''' </summary>
    Public Overrides Sub Pre_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)
        Console.WriteLine("     Enter Pre_OnUpdate.")
        Console.WriteLine("         CustomerCode (Current) = " & ParamDataRow.Item("CustomerCode", DataRowVersion.Current))
        Console.WriteLine("         CustomerCode (Default) = " & ParamDataRow.Item("CustomerCode", DataRowVersion.Default))
        Console.WriteLine("         CustomerCode (Original) = " & ParamDataRow.Item("CustomerCode", DataRowVersion.Original))
        Console.WriteLine("     Leave Pre_OnUpdate. Press Enter to continue.")
        Console.ReadLine()
    End Sub
#End Region
#Region " PostUpdateMethods "
    Public Overrides Sub Post_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)
        Console.WriteLine("     Enter Post_OnUpdate.")
        Console.WriteLine("         CustomerCode (Current) = " & ParamDataRow.Item("CustomerCode", DataRowVersion.Current))
        Console.WriteLine("         CustomerCode (Default) = " & ParamDataRow.Item("CustomerCode", DataRowVersion.Default))
        Console.WriteLine("         CustomerCode (Original) = " & ParamDataRow.Item("CustomerCode", DataRowVersion.Original))
        Console.WriteLine("     Leave Post_OnUpdate.")
    End Sub
#End Region

#Region " PreInsertMethods "
    ''' <summary>
    ''' Only Current is read, because asking a row still in the Added state for Original would
    ''' throw.
    ''' </summary>
    Public Overrides Sub Pre_OnInsert(ByVal ParamDataRow As System.Data.DataRow)
        Console.WriteLine("     Enter Pre_OnInsert.")
        Console.WriteLine("         CustomerCode (Current) = " & ParamDataRow.Item("CustomerCode", DataRowVersion.Current))
        Console.WriteLine("     Leave Pre_OnInsert. Press Enter to continue.")
        Console.ReadLine()
    End Sub
#End Region
#Region " PostInsertMethods "
    Public Overrides Sub Post_OnInsert(ByVal ParamDataRow As System.Data.DataRow)
        Console.WriteLine("     Enter Post_OnInsert.")
        Console.WriteLine("         CustomerCode (Current) = " & ParamDataRow.Item("CustomerCode", DataRowVersion.Current))
        Console.WriteLine("     Leave Post_OnInsert.")
    End Sub
#End Region

#Region " PreDeleteMethods "
    Public Overrides Sub Pre_OnDelete(ByVal ParamDataRow As System.Data.DataRow)
        Console.WriteLine("     Enter Pre_OnDelete.")
        Console.WriteLine("         CustomerCode (Current) = " & ParamDataRow.Item("CustomerCode", DataRowVersion.Current))
        Console.WriteLine("     Leave Pre_OnDelete. Press Enter to continue.")
        Console.ReadLine()
    End Sub
#End Region
#Region " PostDeleteMethods "
    ''' <summary>
    ''' Receives no row, so it can only report that this point was reached.
    ''' </summary>
    Public Overrides Sub Post_OnDelete()
        Console.WriteLine("     Enter Post_OnDelete.")
        Console.WriteLine("     Leave Post_OnDelete. Press Enter to continue.")
        Console.ReadLine()
    End Sub
#End Region

End Class
