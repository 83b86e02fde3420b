Namespace Controls
    ''' <summary>
    ''' A check box bound (property "Checked") to a yes/no column of its TabControl's root table.
    ''' A click the user makes is written at once through the table's Column_Changing; a refusal is
    ''' shown in a message box and the box shows the row's value again.
    ''' </summary>
    Public Class CheckBox
        Inherits System.Windows.Forms.CheckBox

        Private myReadOnly As Boolean

        Public Sub New()
            MyBase.New()
            AddHandler DataBindings.CollectionChanged, AddressOf DataBindings_CollectionChanged
        End Sub

        Public Property myGridReadOnly() As Boolean
            Get
                Return myReadOnly
            End Get
            Set(ByVal value As Boolean)
                myReadOnly = value
                myGridApplyReadOnly()
            End Set
        End Property

        Friend Sub myGridApplyReadOnly()
            Me.AutoCheck = Not (myReadOnly OrElse TabControl.IsReadOnly(Me))
        End Sub

        Friend Sub myGridRefresh()
            Dim binding As Binding = BoundValue.FindBinding(Me, "Checked")
            If binding Is Nothing Then Return
            Me.Checked = RowValue(binding, BoundValue.CurrentRow(Me, binding))
        End Sub

        ' The row's value as a check: DBNull and no row are unchecked.
        Private Shared Function RowValue(ByVal ParamBinding As Binding, ByVal ParamRow As DataRow) As Boolean
            If ParamRow Is Nothing Then Return False
            Dim value As Object = ParamRow(ParamBinding.BindingMemberInfo.BindingField)
            Return Not IsDBNull(value) AndAlso CBool(value)
        End Function

        ''' <summary>
        ''' A check that differs from the row's value is the user's: it is written into the row.
        ''' </summary>
        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            MyBase.OnCheckedChanged(e)
            Dim binding As Binding = BoundValue.FindBinding(Me, "Checked")
            Dim row As DataRow = BoundValue.CurrentRow(Me, binding)
            If row Is Nothing OrElse Me.Checked = RowValue(binding, row) Then Return
            Try
                BoundValue.WriteEntry(Me, row, row.Table.Columns(binding.BindingMemberInfo.BindingField), Me.Checked)
                TabControl.RefreshAll(Me)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                myGridRefresh()
            End Try
        End Sub

        Private Sub DataBindings_CollectionChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
            If e.Action = System.ComponentModel.CollectionChangeAction.Add Then BoundValue.PrepareBinding(TryCast(e.Element, Binding), Nothing)
        End Sub

    End Class
End Namespace
