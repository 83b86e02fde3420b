Namespace Controls
    ''' <summary>
    ''' A modal list of myGridRootTable's loaded rows, showing the columns of
    ''' myGridDisplayedColumnNameList ("Code,Name") with the widths of myGridDisplayedColumnWidthList
    ''' ("100,200"). Choosing a row (double-click, Enter or OK) writes its myGridKeyColumnName value
    ''' into the sender as a user entry; with no key column the list is only shown.
    ''' </summary>
    Public Class LookUpForm
        Inherits System.Windows.Forms.Form

        Public myGridRootTable As myGrid.Tables.RootTable
        Public myGridDisplayedColumnNameList As String
        Public myGridDisplayedColumnWidthList As String
        Public myGridKeyColumnName As String
        Public myGridNoAccess As Boolean

        ' The list, and whether choosing a row writes into the sender.
        Private myList As New ListView
        Private myChoosing As Boolean
        Private myChosenRow As DataRow

        Public Sub New(ByVal ParamName As String)
            MyBase.New()
            Me.Name = ParamName
        End Sub

        ''' <summary>
        ''' Shows the list; a row chosen goes into ParamSender: a TextBoxButton or TextBox (through
        ''' the box, as if typed) or a DataGrid (its current cell). Refuses with a message when
        ''' myGridNoAccess.
        ''' </summary>
        Public Sub myGridShow(ByVal ParamSender As Object)
            If myGridNoAccess Then
                MessageBox.Show("You have no access to " & Me.Name)
                Return
            End If
            Dim box As TextBox = Nothing
            If TypeOf ParamSender Is TextBoxButton Then box = CType(ParamSender, TextBoxButton).TextBox
            If TypeOf ParamSender Is TextBox Then box = CType(ParamSender, TextBox)
            myChoosing = myGridKeyColumnName <> "" AndAlso (TypeOf ParamSender Is DataGrid OrElse (box IsNot Nothing AndAlso Not box.ReadOnly))
            BuildForm()
            Dim owner As Control = TryCast(ParamSender, Control)
            If owner IsNot Nothing Then owner = owner.TopLevelControl
            Try
                If Me.ShowDialog(CType(owner, IWin32Window)) = DialogResult.OK AndAlso myChosenRow IsNot Nothing Then
                    Dim value As Object = myChosenRow(myGridKeyColumnName)
                    If TypeOf ParamSender Is DataGrid Then
                        CType(ParamSender, DataGrid).myGridSetCurrentCellValue(value)
                    ElseIf box IsNot Nothing Then
                        box.myGridSetValue(value)
                    End If
                End If
            Finally
                Me.Dispose()
                ' Under Mono no control has the focus after the dialog: the box that opened it takes
                ' it back, so that the toolbar's commands reach its TabControl.
                If box IsNot Nothing Then box.Focus()
            End Try
        End Sub

        ''' <summary>
        ''' Chooses the row shown at ParamIndex in the list (what a double-click or Enter does) and
        ''' closes the form; does nothing when the form only lists.
        ''' </summary>
        Friend Sub myGridChoose(ByVal ParamIndex As Integer)
            If Not myChoosing OrElse ParamIndex < 0 OrElse ParamIndex >= myList.Items.Count Then Return
            myChosenRow = CType(myList.Items(ParamIndex).Tag, DataRow)
            Me.DialogResult = DialogResult.OK
        End Sub

        Private Sub BuildForm()
            Dim names As String() = If(myGridDisplayedColumnNameList, "").Split(","c)
            Dim widths As String() = If(myGridDisplayedColumnWidthList, "").Split(","c)
            Dim table As DataTable = myGridRootTable.myGrid_DataTable
            Me.Text = table.TableName
            myList.View = View.Details
            myList.FullRowSelect = True
            myList.MultiSelect = False
            myList.HideSelection = False
            myList.Dock = DockStyle.Fill
            Dim totalWidth As Integer = 0
            For i As Integer = 0 To names.Length - 1
                names(i) = names(i).Trim()
                Dim width As Integer = 100
                If i < widths.Length AndAlso widths(i).Trim() <> "" Then width = CInt(widths(i).Trim())
                myList.Columns.Add(names(i), width)
                totalWidth += width
            Next
            For Each row As DataRow In table.Rows
                If row.RowState <> DataRowState.Deleted Then
                    Dim item As New ListViewItem(BoundValue.FormatValue(row(names(0)), Nothing))
                    For i As Integer = 1 To names.Length - 1
                        item.SubItems.Add(BoundValue.FormatValue(row(names(i)), Nothing))
                    Next
                    item.Tag = row
                    myList.Items.Add(item)
                End If
            Next
            If myList.Items.Count > 0 Then
                myList.Items(0).Selected = True
                myList.Items(0).Focused = True
            End If

            Dim buttons As New FlowLayoutPanel
            buttons.Dock = DockStyle.Bottom
            buttons.FlowDirection = FlowDirection.RightToLeft
            buttons.Height = 34
            Dim closeButton As New Button
            closeButton.Text = If(myChoosing, "Cancel", "Close")
            closeButton.DialogResult = DialogResult.Cancel
            buttons.Controls.Add(closeButton)
            If myChoosing Then
                Dim okButton As New Button
                okButton.Text = "OK"
                AddHandler okButton.Click, AddressOf OkButton_Click
                buttons.Controls.Add(okButton)
                Me.AcceptButton = okButton
            End If
            Me.CancelButton = closeButton
            Me.Controls.Add(myList)
            Me.Controls.Add(buttons)
            Me.ClientSize = New Size(Math.Max(300, Math.Min(900, totalWidth + 30)), 360)
            Me.StartPosition = FormStartPosition.CenterParent
            Me.MinimizeBox = False
            Me.MaximizeBox = False
            Me.ShowInTaskbar = False
            AddHandler myList.DoubleClick, AddressOf ListView_DoubleClick
            AddHandler myList.KeyDown, AddressOf ListView_KeyDown
        End Sub

        Private Function SelectedIndex() As Integer
            If myList.SelectedIndices.Count = 0 Then Return -1
            Return myList.SelectedIndices(0)
        End Function

        Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            myGridChoose(SelectedIndex())
        End Sub

        Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            myGridChoose(SelectedIndex())
        End Sub

        Private Sub ListView_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                myGridChoose(SelectedIndex())
            End If
        End Sub

    End Class
End Namespace
