Namespace Controls
    ''' <summary>
    ''' A text box bound (property "text") to a column of its TabControl's root table. The binding
    ''' only shows the value, formatted with myGridFormat; what the user types is written by the box
    ''' itself when he leaves it, through the table's Column_Changing: a refused value is shown in a
    ''' message box and the row's value comes back into the box.
    ''' </summary>
    Public Class TextBox
        Inherits System.Windows.Forms.TextBox

        ' Leaving the box on a new row inserts the row (OrderCode: the order gets its number).
        Public myGrid_AutoInsert As Boolean

        Private myFormat As String
        Private myReadOnly As Boolean

        Public Sub New()
            MyBase.New()
            AddHandler DataBindings.CollectionChanged, AddressOf DataBindings_CollectionChanged
        End Sub

        ''' <summary>
        ''' The format string of the shown value ("G", "d", "t", "c"), applied whenever it is set.
        ''' </summary>
        Public Property myGridFormat() As String
            Get
                Return myFormat
            End Get
            Set(ByVal value As String)
                myFormat = value
                myGridRefresh()
            End Set
        End Property

        Public Property myGridReadOnly() As Boolean
            Get
                Return myReadOnly
            End Get
            Set(ByVal value As Boolean)
                myReadOnly = value
                myGridApplyReadOnly()
            End Set
        End Property

        ''' <summary>
        ''' The character that masks the text; ChrW(0) shows it plain.
        ''' </summary>
        Public Property myGridPasswordChar() As Char
            Get
                Return Me.PasswordChar
            End Get
            Set(ByVal value As Char)
                Me.PasswordChar = value
            End Set
        End Property

        ''' <summary>
        ''' Makes the text binding show the value formatted with myGridFormat and leaves the writing
        ''' of what the user types to the box; empty text is "" for a text column, DBNull otherwise.
        ''' </summary>
        Public Sub myGridSetFormatAndParse()
            BoundValue.PrepareBinding(BoundValue.FindBinding(Me, "Text"), AddressOf Binding_Format)
            myGridRefresh()
        End Sub

        ''' <summary>
        ''' The column the text is bound to, as the binding names it; Nothing when unbound.
        ''' </summary>
        Friend ReadOnly Property myGridColumnName() As String
            Get
                Dim binding As Binding = BoundValue.FindBinding(Me, "Text")
                If binding Is Nothing Then Return Nothing
                Return binding.BindingMemberInfo.BindingField
            End Get
        End Property

        Friend Sub myGridApplyReadOnly()
            Me.ReadOnly = myReadOnly OrElse TabControl.IsReadOnly(Me)
        End Sub

        ''' <summary>
        ''' Shows the current row's value again.
        ''' </summary>
        Friend Sub myGridRefresh()
            BoundValue.ShowText(Me, myFormat)
        End Sub

        ''' <summary>
        ''' Writes the text into the current row, as a value the user entered, when it differs from
        ''' what the row shows. When that fails the row's value comes back and the exception is
        ''' passed on.
        ''' </summary>
        Friend Sub myGridCommit()
            If Me.ReadOnly Then Return
            Try
                If Not BoundValue.WriteText(Me, myFormat) Then Return
            Catch
                myGridRefresh()
                Throw
            End Try
            TabControl.RefreshAll(Me)
        End Sub

        ''' <summary>
        ''' What leaving the box does: writes the text (a refusal is shown in a message box, with
        ''' ParamLeaving once the focus has moved) and, with myGrid_AutoInsert on a new row, inserts the row.
        ''' </summary>
        Friend Sub myGridValidate(Optional ByVal ParamLeaving As Boolean = False)
            Try
                myGridCommit()
                If myGrid_AutoInsert AndAlso Not Me.ReadOnly Then
                    Dim tab As TabControl = TabControl.FindTabControl(Me)
                    Dim row As DataRow = BoundValue.CurrentRow(Me, BoundValue.FindBinding(Me, "Text"))
                    If tab IsNot Nothing AndAlso row IsNot Nothing AndAlso row.RowState = DataRowState.Added Then
                        tab.myGridRootTable.InsertDB(row)
                        TabControl.RefreshAll(Me)
                    End If
                End If
            Catch ex As Exception
                UserMessage.Show(Me, ex.Message, ParamLeaving)
            End Try
        End Sub

        ''' <summary>
        ''' Puts a chosen value (LookUpForm) into the box as if the user had typed it and left.
        ''' </summary>
        Friend Sub myGridSetValue(ByVal ParamValue As Object)
            Me.Text = BoundValue.FormatValue(ParamValue, myFormat)
            myGridValidate()
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            MyBase.OnValidating(e)
            myGridValidate(True)
        End Sub

        Private Sub DataBindings_CollectionChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
            If e.Action = System.ComponentModel.CollectionChangeAction.Add Then
                BoundValue.PrepareBinding(TryCast(e.Element, Binding), AddressOf Binding_Format)
            End If
        End Sub

        Private Sub Binding_Format(ByVal sender As Object, ByVal e As ConvertEventArgs)
            If e.DesiredType Is GetType(String) Then e.Value = BoundValue.FormatValue(e.Value, myFormat)
        End Sub

    End Class

    ''' <summary>
    ''' What the bound controls share: their binding, the row it shows, formatting and parsing, and
    ''' writing a user's entry through the table's Column_Changing.
    ''' </summary>
    Friend Module BoundValue

        Friend Function FindBinding(ByVal ParamControl As Control, ByVal ParamPropertyName As String) As Binding
            For Each binding As Binding In ParamControl.DataBindings
                If String.Compare(binding.PropertyName, ParamPropertyName, True) = 0 Then Return binding
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' The binding never writes into the row (the control does); a Format handler shows it.
        ''' </summary>
        Friend Sub PrepareBinding(ByVal ParamBinding As Binding, ByVal ParamFormat As ConvertEventHandler)
            If ParamBinding Is Nothing Then Return
            ParamBinding.DataSourceUpdateMode = DataSourceUpdateMode.Never
            If ParamFormat IsNot Nothing Then
                ' Removed first, so that a second call adds no second handler.
                RemoveHandler ParamBinding.Format, ParamFormat
                AddHandler ParamBinding.Format, ParamFormat
            End If
        End Sub

        ''' <summary>
        ''' The row the binding shows, or Nothing.
        ''' </summary>
        Friend Function CurrentRow(ByVal ParamControl As Control, ByVal ParamBinding As Binding) As DataRow
            If ParamBinding Is Nothing OrElse ParamControl.BindingContext Is Nothing Then Return Nothing
            Dim manager As CurrencyManager = TryCast(ParamControl.BindingContext(ParamBinding.DataSource, ParamBinding.BindingMemberInfo.BindingPath), CurrencyManager)
            If manager Is Nothing OrElse manager.Position < 0 OrElse manager.Position >= manager.Count Then Return Nothing
            Dim view As DataRowView = TryCast(manager.Current, DataRowView)
            If view Is Nothing Then Return Nothing
            Return view.Row
        End Function

        ''' <summary>
        ''' Shows the current row's value of the control's "Text" binding, formatted; "" with no row.
        ''' </summary>
        Friend Sub ShowText(ByVal ParamControl As Control, ByVal ParamFormat As String)
            Dim binding As Binding = FindBinding(ParamControl, "Text")
            If binding Is Nothing Then Return
            Dim row As DataRow = CurrentRow(ParamControl, binding)
            ParamControl.Text = If(row Is Nothing, "", FormatValue(row(binding.BindingMemberInfo.BindingField), ParamFormat))
        End Sub

        ''' <summary>
        ''' Writes the control's text into the current row as the user's entry when it differs from
        ''' the row's value shown with ParamFormat (True); throws what Column_Changing throws.
        ''' </summary>
        Friend Function WriteText(ByVal ParamControl As Control, ByVal ParamFormat As String) As Boolean
            Dim binding As Binding = FindBinding(ParamControl, "Text")
            Dim row As DataRow = CurrentRow(ParamControl, binding)
            If row Is Nothing Then Return False
            Dim column As DataColumn = row.Table.Columns(binding.BindingMemberInfo.BindingField)
            If ParamControl.Text = FormatValue(row(column), ParamFormat) Then Return False
            WriteEntry(ParamControl, row, column, ParseText(ParamControl.Text, column.DataType))
            Return True
        End Function

        Friend Function FormatValue(ByVal ParamValue As Object, ByVal ParamFormat As String) As String
            If ParamValue Is Nothing OrElse IsDBNull(ParamValue) Then Return ""
            If ParamFormat <> "" AndAlso TypeOf ParamValue Is IFormattable Then
                Return CType(ParamValue, IFormattable).ToString(ParamFormat, Nothing)
            End If
            Return ParamValue.ToString()
        End Function

        ''' <summary>
        ''' The value of a text for a column of that type: empty is "" for text, DBNull otherwise.
        ''' </summary>
        Friend Function ParseText(ByVal ParamText As String, ByVal ParamType As Type) As Object
            If ParamType Is GetType(String) Then Return ParamText
            If ParamText.Trim() = "" Then Return DBNull.Value
            Return System.ComponentModel.TypeDescriptor.GetConverter(ParamType).ConvertFromString(ParamText.Trim())
        End Function

        ''' <summary>
        ''' Sets the row's column to a value the user entered: the root table's Column_Changing runs
        ''' (and may throw, rejecting it).
        ''' </summary>
        Friend Sub WriteEntry(ByVal ParamControl As Control, ByVal ParamRow As DataRow, ByVal ParamColumn As DataColumn, ByVal ParamValue As Object)
            If ParamValue.Equals(ParamRow(ParamColumn)) Then Return
            Dim tab As TabControl = TabControl.FindTabControl(ParamControl)
            Dim root As myGrid.Tables.RootTable = Nothing
            If tab IsNot Nothing Then root = tab.myGridRootTable
            If root IsNot Nothing Then root.myGridFlagColumnChanging = True
            Try
                ParamRow(ParamColumn) = ParamValue
            Finally
                If root IsNot Nothing Then root.myGridFlagColumnChanging = False
            End Try
        End Sub

    End Module
End Namespace
