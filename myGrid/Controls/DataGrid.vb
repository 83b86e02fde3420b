Imports System.Collections.Generic

Namespace Controls
    ''' <summary>
    ''' A grid of myGridRootTable's rows (the caller binds it to the table's DefaultView). A value the
    ''' user enters in a cell runs through the table's Column_Changing; a row edited here is saved
    ''' when the user leaves it (InsertDB for a new row, UpdateDB for a changed one) and Delete on
    ''' selected rows deletes them (DeleteDB). What fails is shown in a message box and the row or
    ''' value is restored. Takes the toolbar's record commands.
    ''' </summary>
    ''' <remarks>
    ''' Mono's DataGrid raises no row-leave event: leaving a row is seen in OnCurrentCellChanged as a
    ''' change of the current row, after the grid has ended the row's edit (EndCurrentEdit).
    ''' </remarks>
    Public Class DataGrid
        Inherits System.Windows.Forms.DataGrid
        Implements IRecordControl

        Public Event myGridDataGridTextBoxButtonClicked(ByVal sender As Object, ByVal e As DataGridTextBoxButtonColumnEventArgs)

        Private myRootTable As myGrid.Tables.RootTable
        ' The row the cursor is on; saved when the cursor leaves it.
        Private myCurrentRow As DataRow
        ' The new row (not yet added) the cursor came onto, and its values then.
        Private myNewRow As DataRow
        Private myNewRowValues As Object()
        ' True while a row is saved or deleted, so the grid events that raises save nothing.
        Private myBusy As Boolean
        ' True while the focus leaves the grid.
        Private myLeaving As Boolean

        ''' <summary>
        ''' The table whose rows the grid shows and saves.
        ''' </summary>
        Public Property myGridRootTable() As myGrid.Tables.RootTable
            Get
                Return myRootTable
            End Get
            Set(ByVal value As myGrid.Tables.RootTable)
                If myRootTable IsNot Nothing Then
                    RemoveHandler myRootTable.myGrid_DataTable.RowChanging, AddressOf Table_RowChanging
                    RemoveHandler myRootTable.myGrid_DataTable.RowChanged, AddressOf Table_RowChanged
                End If
                myRootTable = value
                If value IsNot Nothing Then
                    AddHandler value.myGrid_DataTable.RowChanging, AddressOf Table_RowChanging
                    AddHandler value.myGrid_DataTable.RowChanged, AddressOf Table_RowChanged
                End If
            End Set
        End Property

        ' Mono's grid sets its current cell when its list gets a first row; when it shows no row
        ' then (read-only, or no window yet) that throws half-way and leaves the grid ignoring every
        ' later move of the cursor. Its own re-entry guard makes it skip that step instead.
        Private Shared ReadOnly mySettingCurrentCell As Reflection.FieldInfo = GetType(System.Windows.Forms.DataGrid).GetField("setting_current_cell", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Private myFirstRowGuard As Boolean

        Private Sub Table_RowChanging(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            If e.Action = DataRowAction.Add AndAlso ListManager IsNot Nothing AndAlso ListManager.Count = 0 AndAlso mySettingCurrentCell IsNot Nothing AndAlso Not CBool(mySettingCurrentCell.GetValue(Me)) Then
                mySettingCurrentCell.SetValue(Me, True)
                myFirstRowGuard = True
            End If
        End Sub

        Private Sub Table_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            If myFirstRowGuard Then
                myFirstRowGuard = False
                mySettingCurrentCell.SetValue(Me, False)
                myCurrentRow = RowAt(CurrentCell.RowNumber)
            End If
        End Sub

        ''' <summary>
        ''' True when the user may only look at the rows: no cell is edited, no row added or deleted.
        ''' </summary>
        Public Property myGridReadOnly() As Boolean Implements IRecordControl.myGridReadOnly
            Get
                Return MyBase.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                MyBase.ReadOnly = value
            End Set
        End Property

#Region " Cell values "
        ' The column styles in use: those of the table style named like the bound list, else none.
        Private Function ColumnStyles() As GridColumnStylesCollection
            Dim list As ComponentModel.ITypedList = Nothing
            If ListManager IsNot Nothing Then list = TryCast(ListManager.List, ComponentModel.ITypedList)
            If list Is Nothing OrElse TableStyles(list.GetListName(Nothing)) Is Nothing Then Return New DataGridTableStyle().GridColumnStyles
            Return TableStyles(list.GetListName(Nothing)).GridColumnStyles
        End Function

        ''' <summary>
        ''' Writes a value the user entered into column ParamColumnName of row ParamRowNumber with the
        ''' table's Column_Changing on; what that throws is shown and the old value stays (False).
        ''' </summary>
        Friend Function myGridWriteUserValue(ByVal ParamRowNumber As Integer, ByVal ParamColumnName As String, ByVal ParamValue As Object) As Boolean
            If ListManager Is Nothing OrElse ParamRowNumber < 0 OrElse ParamRowNumber >= ListManager.Count Then Return False
            Dim view As DataRowView = CType(ListManager.List(ParamRowNumber), DataRowView)
            If myGridRootTable IsNot Nothing Then myGridRootTable.myGridFlagColumnChanging = True
            Try
                view.BeginEdit()
                view(ParamColumnName) = ParamValue
                ' Column_Changing may have set other columns of the row too.
                Invalidate()
                Return True
            Catch ex As Exception
                myGridShowMessage(ex.Message)
                Return False
            Finally
                If myGridRootTable IsNot Nothing Then myGridRootTable.myGridFlagColumnChanging = False
            End Try
        End Function

        ''' <summary>
        ''' Writes a value into the current cell as if the user had typed it (LookUpForm uses it):
        ''' through Column_Changing, what that throws shown; the cell's edit starts anew with it.
        ''' </summary>
        Friend Sub myGridSetCurrentCellValue(ByVal ParamValue As Object)
            If ListManager Is Nothing OrElse ColumnStyles().Count = 0 Then Return
            Dim column As DataGridColumnStyle = ColumnStyles()(CurrentCell.ColumnNumber)
            If myGridReadOnly OrElse column.ReadOnly Then Return
            ' Mono edits the add row before adding it; moving onto it adds it.
            If CurrentCell.RowNumber >= ListManager.Count Then CurrentCell = CurrentCell
            Dim cell As DataGridCell = CurrentCell
            ' The edit in progress would write its own value back when it ends.
            EndEdit(column, cell.RowNumber, True)
            myGridWriteUserValue(cell.RowNumber, column.MappingName, ParamValue)
            CurrentCell = cell
        End Sub

        ''' <summary>
        ''' Raises myGridDataGridTextBoxButtonClicked for the button column ParamColumnName.
        ''' </summary>
        Friend Sub myGridRaiseTextBoxButtonClicked(ByVal ParamColumnName As String)
            Dim e As New DataGridTextBoxButtonColumnEventArgs
            e.myGrid_ColumnName = ParamColumnName
            RaiseEvent myGridDataGridTextBoxButtonClicked(Me, e)
        End Sub
#End Region

#Region " Saving rows "
        ' The row at index ParamIndex of the grid's list (a new row not yet added is Detached), or Nothing.
        Private Function RowAt(ByVal ParamIndex As Integer) As DataRow
            If ListManager Is Nothing OrElse ParamIndex < 0 OrElse ParamIndex >= ListManager.Count Then Return Nothing
            Return CType(ListManager.List(ParamIndex), DataRowView).Row
        End Function

        ' True when a changed row holds a value other than the one read.
        Private Shared Function HasNewValues(ByVal ParamRow As DataRow) As Boolean
            For Each column As DataColumn In ParamRow.Table.Columns
                If Not ParamRow(column, DataRowVersion.Current).Equals(ParamRow(column, DataRowVersion.Original)) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Saves a row the user edited: InsertDB for a new one, UpdateDB for a changed one. A refused
        ''' or failed save is shown and the row restored (a new row removed, a changed one given back
        ''' its values); False then.
        ''' </summary>
        Private Function SaveRow(ByVal ParamRow As DataRow) As Boolean
            If myBusy OrElse myGridRootTable Is Nothing OrElse ParamRow Is Nothing Then Return True
            If ParamRow.RowState <> DataRowState.Detached AndAlso ParamRow.HasVersion(DataRowVersion.Proposed) Then ParamRow.EndEdit()
            If ParamRow.RowState = DataRowState.Modified AndAlso Not HasNewValues(ParamRow) Then ParamRow.AcceptChanges()
            If ParamRow.RowState <> DataRowState.Added AndAlso ParamRow.RowState <> DataRowState.Modified Then Return True
            If ParamRow.RowState = DataRowState.Added AndAlso Not IsNewRowTouched(ParamRow) Then
                ' Mono adds a new row the cursor only moved through; it is dropped.
                RemoveNewRow(ParamRow)
                Return True
            End If
            myBusy = True
            Try
                If ParamRow.RowState = DataRowState.Added Then
                    myGridRootTable.InsertDB(ParamRow)
                Else
                    myGridRootTable.UpdateDB(ParamRow)
                End If
                ' Mono's grid repaints no row changed outside an edit (the refreshed values).
                Invalidate()
                Return True
            Catch ex As Exception
                If ParamRow.RowState = DataRowState.Added Then
                    RemoveNewRow(ParamRow)
                ElseIf ParamRow.RowState = DataRowState.Modified Then
                    ParamRow.RejectChanges()
                End If
                Invalidate()
                myGridShowMessage(ex.Message)
                Return False
            Finally
                myBusy = False
            End Try
        End Function

        ' Takes a new row that is not saved out of the table.
        Private Sub RemoveNewRow(ByVal ParamRow As DataRow)
            ParamRow.Table.Rows.Remove(ParamRow)
            ' The cursor may have gone on below the row (the grid ignores a move now).
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf KeepCursorOnRows))
        End Sub

        ' Brings a cursor left below the last row back onto it.
        Private Sub KeepCursorOnRows()
            If ListManager IsNot Nothing AndAlso CurrentCell.RowNumber >= ListManager.Count Then
                CurrentCell = New DataGridCell(Math.Max(ListManager.Count - 1, 0), CurrentCell.ColumnNumber)
            End If
        End Sub

        ''' <summary>
        ''' Ends the edit of the current cell and row and saves the row; False when that failed.
        ''' </summary>
        Private Function SaveCurrentRow() As Boolean
            If ListManager Is Nothing OrElse ColumnStyles().Count = 0 Then Return True
            Dim cell As DataGridCell = CurrentCell
            EndEdit(ColumnStyles()(cell.ColumnNumber), cell.RowNumber, False)
            Dim row As DataRow = RowAt(cell.RowNumber)
            ' A new row the user has not touched is left as it is.
            If row IsNot Nothing AndAlso (row.RowState <> DataRowState.Detached OrElse IsNewRowTouched(row)) Then ListManager.EndCurrentEdit()
            Dim saved As Boolean = SaveRow(row)
            If IsHandleCreated Then CurrentCell = New DataGridCell(Math.Min(cell.RowNumber, ListManager.Count), cell.ColumnNumber)
            Return saved
        End Function

        ' True when the new row holds a value the user entered (or is not the row the cursor came onto).
        Private Function IsNewRowTouched(ByVal ParamRow As DataRow) As Boolean
            If ParamRow IsNot myNewRow OrElse myNewRowValues Is Nothing Then Return True
            Dim values As Object() = ParamRow.ItemArray
            For i As Integer = 0 To values.Length - 1
                If Not values(i).Equals(myNewRowValues(i)) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Leaving a row saves it (the grid has ended its edit by now).
        ''' </summary>
        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            Dim previous As DataRow = myCurrentRow
            myCurrentRow = RowAt(CurrentCell.RowNumber)
            If previous IsNot myCurrentRow Then
                SaveRow(previous)
                myNewRow = Nothing
                myNewRowValues = Nothing
                If myCurrentRow IsNot Nothing AndAlso myCurrentRow.RowState = DataRowState.Detached Then
                    myNewRow = myCurrentRow
                    myNewRowValues = myCurrentRow.ItemArray
                End If
            End If
            MyBase.OnCurrentCellChanged(e)
        End Sub

        ''' <summary>
        ''' Leaving the grid leaves its row too: the row is saved.
        ''' </summary>
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            myLeaving = True
            Try
                MyBase.OnLeave(e)
                SaveRow(myCurrentRow)
            Finally
                myLeaving = False
            End Try
        End Sub

        ''' <summary>
        ''' Shows a refusal or failure; while the focus leaves the grid, once that is done.
        ''' </summary>
        Friend Sub myGridShowMessage(ByVal ParamText As String)
            UserMessage.Show(Me, ParamText, myLeaving)
        End Sub

        ''' <summary>
        ''' Mono edits the add row on entering the grid without adding it; moving onto it adds it.
        ''' </summary>
        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            If IsHandleCreated AndAlso ListManager IsNot Nothing AndAlso Not myGridReadOnly AndAlso CurrentCell.RowNumber >= ListManager.Count Then
                CurrentCell = CurrentCell
            End If
            MyBase.OnEnter(e)
        End Sub
#End Region

#Region " Deleting rows "
        ' The rows selected with the row headers.
        Private Function SelectedRows() As List(Of DataRow)
            Dim rows As New List(Of DataRow)
            If ListManager Is Nothing Then Return rows
            For index As Integer = 0 To ListManager.Count - 1
                If IsSelected(index) Then rows.Add(RowAt(index))
            Next
            Return rows
        End Function

        ''' <summary>
        ''' Deletes the rows from the database (DeleteDB); a new row not yet added is dropped. Stops
        ''' at the first refusal or failure, which is shown.
        ''' </summary>
        Private Sub DeleteRows(ByVal ParamRows As List(Of DataRow))
            If myGridReadOnly OrElse myGridRootTable Is Nothing OrElse ListManager Is Nothing Then Return
            Dim cell As DataGridCell = CurrentCell
            ' The edit box would otherwise write its text into the row that takes the deleted one's place.
            If ColumnStyles().Count > 0 Then EndEdit(ColumnStyles()(cell.ColumnNumber), cell.RowNumber, True)
            myBusy = True
            Try
                For Each row As DataRow In ParamRows
                    If row.RowState = DataRowState.Detached Then
                        If row Is RowAt(cell.RowNumber) Then ListManager.CancelCurrentEdit()
                    Else
                        If row.HasVersion(DataRowVersion.Proposed) Then row.CancelEdit()
                        myGridRootTable.DeleteDB(row)
                    End If
                Next
            Catch ex As Exception
                myGridShowMessage(ex.Message)
            Finally
                myBusy = False
            End Try
            ResetSelection()
            If IsHandleCreated Then CurrentCell = New DataGridCell(Math.Min(cell.RowNumber, Math.Max(ListManager.Count - 1, 0)), cell.ColumnNumber)
        End Sub

        ''' <summary>
        ''' Delete with rows selected deletes them; a key that would move the cursor past a new row
        ''' the user has not filled in is ignored (Mono's grid fails there). True when handled.
        ''' </summary>
        Private Function ProcessRecordKey(ByVal ParamKeyData As Keys) As Boolean
            Dim key As Keys = ParamKeyData And Keys.KeyCode
            If key = Keys.Delete AndAlso SelectedRows().Count > 0 Then
                DeleteRows(SelectedRows())
                Return True
            End If
            If ColumnStyles().Count = 0 Then Return False
            Dim boolColumn As DataGridBoolColumn = TryCast(ColumnStyles()(CurrentCell.ColumnNumber), DataGridBoolColumn)
            If key = Keys.Space AndAlso boolColumn IsNot Nothing Then
                ToggleCheckBox(boolColumn)
                Return True
            End If
            Dim row As DataRow = RowAt(CurrentCell.RowNumber)
            If row Is Nothing OrElse row.RowState <> DataRowState.Detached Then Return False
            Dim lastColumn As Boolean = (CurrentCell.ColumnNumber = ColumnStyles().Count - 1)
            If Not (key = Keys.Down OrElse lastColumn AndAlso (key = Keys.Right OrElse key = Keys.Tab AndAlso (ParamKeyData And Keys.Shift) = 0)) Then Return False
            Dim textColumn As DataGridTextBoxColumn = TryCast(ColumnStyles()(CurrentCell.ColumnNumber), DataGridTextBoxColumn)
            If textColumn IsNot Nothing AndAlso Not CType(textColumn.TextBox, DataGridTextBox).IsInEditOrNavigateMode Then Return False
            Return Not IsNewRowTouched(row)
        End Function

        ' Space turns the current check box on or off (Mono's grid leaves that to the mouse).
        Private Sub ToggleCheckBox(ByVal ParamColumn As DataGridBoolColumn)
            If CurrentCell.RowNumber >= ListManager.Count Then Return
            Dim value As Object = CType(ListManager.List(CurrentCell.RowNumber), DataRowView)(ParamColumn.MappingName)
            myGridSetCurrentCellValue(IsDBNull(value) OrElse Not CBool(value))
        End Sub

        Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
            If ProcessRecordKey(keyData) Then Return True
            Return MyBase.ProcessDialogKey(keyData)
        End Function

        ''' <summary>
        ''' The edit box hands the grid its keys here (Mono).
        ''' </summary>
        Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
            Const WM_KEYDOWN As Integer = &H100
            If m.Msg = WM_KEYDOWN AndAlso ProcessRecordKey(CType(m.WParam.ToInt32(), Keys) Or ModifierKeys) Then Return True
            Return MyBase.ProcessKeyPreview(m)
        End Function
#End Region

#Region " Record commands "
        ''' <summary>
        ''' The toolbar's commands: First, Previous, Next and Last move the current row (reading more
        ''' rows from the database at either end), New goes to the new row, Save saves the current
        ''' row and Delete deletes it.
        ''' </summary>
        Public Sub myGridRecordCommand(ByVal ParamCommand As String) Implements IRecordControl.myGridRecordCommand
            If myGridRootTable Is Nothing OrElse ListManager Is Nothing OrElse Not IsHandleCreated Then Return
            Select Case ParamCommand
                Case "Save"
                    If Not myGridReadOnly Then SaveCurrentRow()
                Case "Delete"
                    Dim row As DataRow = RowAt(CurrentCell.RowNumber)
                    If row IsNot Nothing Then DeleteRows(New List(Of DataRow)(New DataRow() {row}))
                Case "New"
                    If myGridReadOnly Then Return
                    Dim row As DataRow = RowAt(CurrentCell.RowNumber)
                    If row IsNot Nothing AndAlso row.RowState = DataRowState.Detached Then Return
                    CurrentCell = New DataGridCell(ListManager.Count, CurrentCell.ColumnNumber)
                Case "First", "Previous", "Next", "Last"
                    If Not myGridReadOnly AndAlso Not SaveCurrentRow() Then Return
                    MoveTo(ParamCommand)
            End Select
        End Sub

        ' Moves the current row; at the end of the rows read, reads the next (previous) record.
        Private Sub MoveTo(ByVal ParamCommand As String)
            Dim table As myGrid.Tables.RootTable = myGridRootTable
            Dim index As Integer = CurrentCell.RowNumber
            Dim row As DataRow = RowAt(index)
            ' The rows read, without a new row not yet added (the last in the list).
            Dim count As Integer = ListManager.Count
            If count > 0 AndAlso RowAt(count - 1).RowState = DataRowState.Detached Then count -= 1
            If index >= count Then row = Nothing
            Select Case ParamCommand
                Case "First"
                    ' More records before the first row read: read the first ones again.
                    If count = 0 OrElse table.FindPrev(0) Then table.FindFirst(Math.Max(table.myGrid_DataTable.Rows.Count, 1))
                    index = 0
                Case "Last"
                    If count = 0 OrElse table.FindNext(table.myGrid_DataTable.Rows.Count - 1) Then table.FindLast(Math.Max(table.myGrid_DataTable.Rows.Count, 1))
                    index = table.myGrid_DataTable.Rows.Count - 1
                Case "Previous"
                    If index > 0 Then
                        index -= 1
                    ElseIf row IsNot Nothing AndAlso table.FindPrev(table.SearchRowPosition(row)) Then
                        index = 0
                    End If
                Case "Next"
                    If row Is Nothing Then Return
                    If index < count - 1 OrElse table.FindNext(table.SearchRowPosition(row)) Then index += 1
            End Select
            If table.myGrid_DataTable.Rows.Count = 0 Then Return
            CurrentCell = New DataGridCell(Math.Max(Math.Min(index, table.myGrid_DataTable.Rows.Count - 1), 0), CurrentCell.ColumnNumber)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' The MappingName of the button column whose button was clicked.
    ''' </summary>
    Public Class DataGridTextBoxButtonColumnEventArgs
        Inherits EventArgs

        Public myGrid_ColumnName As String
    End Class
End Namespace
