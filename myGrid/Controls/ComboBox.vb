Namespace Controls
    ''' <summary>
    ''' A combo box bound (property "text") to a column of its TabControl's root table. The text the
    ''' user picks or types is written when he picks it or leaves the box, through the table's
    ''' Column_Changing; a refusal is shown in a message box and the row's value comes back.
    ''' </summary>
    Public Class ComboBox
        Inherits System.Windows.Forms.ComboBox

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

        ' A combo box has no read-only state of its own.
        Friend Sub myGridApplyReadOnly()
            Me.Enabled = Not (myReadOnly OrElse TabControl.IsReadOnly(Me))
        End Sub

        Friend Sub myGridRefresh()
            BoundValue.ShowText(Me, Nothing)
        End Sub

        ''' <summary>
        ''' Writes the text into the current row when it differs from the row's value; when that
        ''' fails the row's value comes back and the exception is passed on.
        ''' </summary>
        Friend Sub myGridCommit()
            If Not Me.Enabled Then Return
            Try
                If Not BoundValue.WriteText(Me, Nothing) Then Return
            Catch
                myGridRefresh()
                Throw
            End Try
            TabControl.RefreshAll(Me)
        End Sub

        ''' <summary>
        ''' Writes the text; a refusal is shown in a message box, with ParamLeaving once the focus has moved.
        ''' </summary>
        Friend Sub myGridValidate(Optional ByVal ParamLeaving As Boolean = False)
            Try
                myGridCommit()
            Catch ex As Exception
                UserMessage.Show(Me, ex.Message, ParamLeaving)
            End Try
        End Sub

        Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As EventArgs)
            MyBase.OnSelectionChangeCommitted(e)
            ' The text follows the picked item only after this event.
            If Me.SelectedItem IsNot Nothing Then Me.Text = Me.SelectedItem.ToString()
            myGridValidate()
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            MyBase.OnValidating(e)
            myGridValidate(True)
        End Sub

        Private Sub DataBindings_CollectionChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
            If e.Action = System.ComponentModel.CollectionChangeAction.Add Then BoundValue.PrepareBinding(TryCast(e.Element, Binding), Nothing)
        End Sub

    End Class
End Namespace
