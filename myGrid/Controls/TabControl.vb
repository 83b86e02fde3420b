Namespace Controls
    ''' <summary>
    ''' The card's tab control: the controls on its pages show myGridRootTable's current row, since
    ''' they share the table's BindingContext. It runs the toolbar's record commands; moving to
    ''' another row or closing the form first saves the current row (or says why it can't).
    ''' </summary>
    Public Class TabControl
        Inherits System.Windows.Forms.TabControl
        Implements IRecordControl

        ''' <summary>
        ''' Raised by every TextBoxButton on the pages; sender is the TextBoxButton.
        ''' </summary>
        Public Event myGridTextBoxButtonClicked(ByVal sender As Object, ByVal e As TextBoxButtonEventArgs)

        Private myRootTable As myGrid.Tables.RootTable
        Private myReadOnly As Boolean
        Private myForm As System.Windows.Forms.Form

        ' The row that New added and the values it had then: still holding them, it has no edit
        ' to save and is dropped when the user moves away.
        Private myNewRow As DataRow
        Private myNewRowValues As Object()

        Public Property myGridRootTable() As myGrid.Tables.RootTable
            Get
                Return myRootTable
            End Get
            Set(ByVal value As myGrid.Tables.RootTable)
                If myRootTable IsNot Nothing Then RemoveHandler myRootTable.myGrid_DataTable.RowChanged, AddressOf Table_RowChanged
                myRootTable = value
                If value IsNot Nothing Then
                    SetBindingContext(Me, value.myGrid_BindingContext)
                    AddHandler value.myGrid_DataTable.RowChanged, AddressOf Table_RowChanged
                End If
            End Set
        End Property

        Public Property myGridReadOnly() As Boolean Implements IRecordControl.myGridReadOnly
            Get
                Return myReadOnly
            End Get
            Set(ByVal value As Boolean)
                myReadOnly = value
                ApplyReadOnly(Me)
            End Set
        End Property

        ''' <summary>
        ''' Reads the first record and shows it.
        ''' </summary>
        Public Sub myGridFirstRow()
            If myRootTable Is Nothing Then Return
            myRootTable.FindFirst(1)
            ShowRow(RowAt(0))
        End Sub

        ''' <summary>
        ''' "First", "Previous", "Next", "Last", "New", "Save" or "Delete" on the current row. A
        ''' refusal or failure is thrown (the MDI form shows its message).
        ''' </summary>
        Public Sub myGridRecordCommand(ByVal ParamCommand As String) Implements IRecordControl.myGridRecordCommand
            If myRootTable Is Nothing Then Return
            If myReadOnly AndAlso (ParamCommand = "New" OrElse ParamCommand = "Save" OrElse ParamCommand = "Delete") Then
                Throw New Exception("This card is read-only")
            End If
            Dim table As DataTable = myRootTable.myGrid_DataTable
            Select Case ParamCommand
                Case "First"
                    SaveCurrentRow(True)
                    myRootTable.FindFirst(1)
                    ShowRow(RowAt(0))
                Case "Last"
                    SaveCurrentRow(True)
                    myRootTable.FindLast(1)
                    ShowRow(RowAt(table.Rows.Count - 1))
                Case "Next"
                    SaveCurrentRow(True)
                    Dim row As DataRow = myRootTable.myGrid_CurrentRow
                    Dim index As Integer = If(row Is Nothing, -1, table.Rows.IndexOf(row))
                    If myRootTable.FindNext(index) Then ShowRow(RowAt(index + 1)) Else ShowRow(row)
                Case "Previous"
                    SaveCurrentRow(True)
                    Dim row As DataRow = myRootTable.myGrid_CurrentRow
                    Dim index As Integer = If(row Is Nothing, 0, table.Rows.IndexOf(row))
                    ' FindPrev inserts the record it reads at index 0, which moves the current row.
                    If myRootTable.FindPrev(index) Then ShowRow(RowAt(If(row Is Nothing, table.Rows.Count, table.Rows.IndexOf(row)) - 1)) Else ShowRow(row)
                Case "New"
                    SaveCurrentRow(True)
                    If myRootTable.myGridNoInsert Then Throw New Exception("Insert into " & myRootTable.myGrid_TableName & " is not allowed")
                    Dim row As DataRow = table.NewRow()
                    table.Rows.Add(row)
                    myNewRow = row
                    myNewRowValues = row.ItemArray
                    ShowRow(row)
                Case "Save"
                    SaveCurrentRow(False)
                    RefreshAll(Me)
                Case "Delete"
                    DeleteCurrentRow()
            End Select
        End Sub

        ''' <summary>
        ''' Writes what the user typed, then inserts (new row) or updates (changed row) the current
        ''' row; with ParamDropUntouched a new row nobody changed is dropped instead. Throws when
        ''' the row can't be saved.
        ''' </summary>
        Private Sub SaveCurrentRow(ByVal ParamDropUntouched As Boolean)
            CommitAll(Me)
            Dim row As DataRow = myRootTable.myGrid_CurrentRow
            If row Is Nothing Then Return
            If row.RowState = DataRowState.Added Then
                If ParamDropUntouched AndAlso IsUntouched(row) Then
                    row.Delete()
                Else
                    myRootTable.InsertDB(row)
                End If
            ElseIf row.RowState = DataRowState.Modified Then
                myRootTable.UpdateDB(row)
            End If
        End Sub

        Private Function IsUntouched(ByVal ParamRow As DataRow) As Boolean
            If ParamRow IsNot myNewRow Then Return False
            Dim values As Object() = ParamRow.ItemArray
            For i As Integer = 0 To values.Length - 1
                If Not values(i).Equals(myNewRowValues(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' Deletes the current row from the database (a new row is only dropped) and shows a
        ''' neighbour, read from the database when none is loaded.
        ''' </summary>
        Private Sub DeleteCurrentRow()
            Dim row As DataRow = myRootTable.myGrid_CurrentRow
            If row Is Nothing Then Return
            Dim table As DataTable = myRootTable.myGrid_DataTable
            Dim index As Integer = table.Rows.IndexOf(row)
            Dim neighbour As DataRow = Nothing
            If row.RowState = DataRowState.Added Then
                neighbour = RowAt(If(index > 0, index - 1, index + 1))
                row.Delete()
            Else
                If myRootTable.FindNext(index) Then
                    neighbour = table.Rows(index + 1)
                ElseIf myRootTable.FindPrev(index) Then
                    neighbour = table.Rows(table.Rows.IndexOf(row) - 1)
                End If
                myRootTable.DeleteDB(row)
            End If
            ShowRow(neighbour)
        End Sub

        Private Function RowAt(ByVal ParamIndex As Integer) As DataRow
            Dim rows As DataRowCollection = myRootTable.myGrid_DataTable.Rows
            If ParamIndex < 0 OrElse ParamIndex >= rows.Count Then Return Nothing
            Return rows(ParamIndex)
        End Function

        ''' <summary>
        ''' Makes the row the current one (the view's order may differ from the table's) and shows it.
        ''' </summary>
        Private Sub ShowRow(ByVal ParamRow As DataRow)
            Dim manager As CurrencyManager = myRootTable.myGrid_CurrencyManager
            If ParamRow IsNot Nothing Then
                For i As Integer = 0 To manager.Count - 1
                    If CType(manager.List(i), DataRowView).Row Is ParamRow Then
                        manager.Position = i
                        Exit For
                    End If
                Next
            End If
            RefreshAll(Me)
        End Sub

        ' The current row changed by other code (a line saved in a grid stamps and saves the
        ' header, and its aggregates are read again): the controls show it anew.
        Private Sub Table_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            If e.Row Is myRootTable.myGrid_CurrentRow Then RefreshControls(Me)
        End Sub

#Region " The controls on the pages "
        ''' <summary>
        ''' The TabControl that holds the control, or Nothing.
        ''' </summary>
        Friend Shared Function FindTabControl(ByVal ParamControl As Control) As TabControl
            Dim parent As Control = ParamControl
            While parent IsNot Nothing AndAlso Not TypeOf parent Is TabControl
                parent = parent.Parent
            End While
            Return CType(parent, TabControl)
        End Function

        Friend Shared Function IsReadOnly(ByVal ParamControl As Control) As Boolean
            Dim tab As TabControl = FindTabControl(ParamControl)
            Return tab IsNot Nothing AndAlso tab.myGridReadOnly
        End Function

        ''' <summary>
        ''' Shows the current row again in every bound control of the TabControl holding ParamControl.
        ''' </summary>
        Friend Shared Sub RefreshAll(ByVal ParamControl As Control)
            Dim tab As TabControl = FindTabControl(ParamControl)
            If tab IsNot Nothing Then RefreshControls(tab)
        End Sub

        Friend Sub RaiseTextBoxButtonClicked(ByVal ParamSender As Object, ByVal ParamArgs As TextBoxButtonEventArgs)
            RaiseEvent myGridTextBoxButtonClicked(ParamSender, ParamArgs)
        End Sub

        ' A container control (TextBoxButton) would otherwise make a BindingContext of its own.
        Private Shared Sub SetBindingContext(ByVal ParamControl As Control, ByVal ParamContext As BindingContext)
            ParamControl.BindingContext = ParamContext
            For Each child As Control In ParamControl.Controls
                SetBindingContext(child, ParamContext)
            Next
        End Sub

        Private Shared Sub ApplyReadOnly(ByVal ParamControl As Control)
            For Each child As Control In ParamControl.Controls
                If TypeOf child Is TextBox Then CType(child, TextBox).myGridApplyReadOnly()
                If TypeOf child Is CheckBox Then CType(child, CheckBox).myGridApplyReadOnly()
                If TypeOf child Is ComboBox Then CType(child, ComboBox).myGridApplyReadOnly()
                ApplyReadOnly(child)
            Next
        End Sub

        Private Shared Sub RefreshControls(ByVal ParamControl As Control)
            For Each child As Control In ParamControl.Controls
                If TypeOf child Is TextBox Then CType(child, TextBox).myGridRefresh()
                If TypeOf child Is CheckBox Then CType(child, CheckBox).myGridRefresh()
                If TypeOf child Is ComboBox Then CType(child, ComboBox).myGridRefresh()
                RefreshControls(child)
            Next
        End Sub

        ' Writes what the user typed in any box; throws the first refusal.
        Private Shared Sub CommitAll(ByVal ParamControl As Control)
            For Each child As Control In ParamControl.Controls
                If TypeOf child Is TextBox Then CType(child, TextBox).myGridCommit()
                If TypeOf child Is ComboBox Then CType(child, ComboBox).myGridCommit()
                CommitAll(child)
            Next
        End Sub
#End Region

#Region " Closing the form "
        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            MyBase.OnParentChanged(e)
            HookForm()
        End Sub

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            HookForm()
        End Sub

        Private Sub HookForm()
            Dim form As System.Windows.Forms.Form = Me.FindForm()
            If form Is myForm Then Return
            If myForm IsNot Nothing Then RemoveHandler myForm.FormClosing, AddressOf Form_FormClosing
            myForm = form
            If myForm IsNot Nothing Then AddHandler myForm.FormClosing, AddressOf Form_FormClosing
        End Sub

        ''' <summary>
        ''' Saves the current row; when that fails, says why and asks whether to close anyway.
        ''' </summary>
        Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
            If myRootTable Is Nothing OrElse e.Cancel Then Return
            Try
                SaveCurrentRow(True)
            Catch ex As Exception
                If MessageBox.Show(ex.Message & ControlChars.CrLf & ControlChars.CrLf & "Close anyway? The changes are lost.", myForm.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    e.Cancel = True
                End If
            End Try
        End Sub
#End Region

    End Class
End Namespace
