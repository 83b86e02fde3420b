Namespace Controls
    ''' <summary>
    ''' The program's main window, an MDI container: a toolbar of record commands on top, a menu,
    ''' and a tree of screens on the left. Activating a node (double-click or Enter) calls
    ''' TreeView1_Action; a toolbar button hands its command to the active myGrid.Controls.Form.
    ''' </summary>
    Public Class MDIForm
        Inherits System.Windows.Forms.Form

        Protected Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
        Protected Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
        Protected Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

        ' The node waiting for TreeView1_Action; one mouse or key message activates it once.
        Private myPendingNode As TreeNode

        Public Sub New()
            MyBase.New()
            ToolBar1 = New RecordToolBar
            MainMenu1 = New System.Windows.Forms.MainMenu
            TreeView1 = New System.Windows.Forms.TreeView
            Me.SuspendLayout()
            Me.IsMdiContainer = True
            ' Text buttons with no art; each button's Tag is the command it sends.
            For Each command As String In New String() {"First", "Previous", "Next", "Last", "New", "Save", "Delete"}
                Dim button As New ToolBarButton(command)
                button.Tag = command
                ToolBar1.Buttons.Add(button)
            Next
            ToolBar1.Dock = DockStyle.Top
            TreeView1.Dock = DockStyle.Left
            TreeView1.HideSelection = False
            ' Added last, the toolbar is docked first and spans the whole width above the tree.
            Me.Controls.Add(TreeView1)
            Me.Controls.Add(ToolBar1)
            Me.Menu = MainMenu1
            Me.ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' Called once for each activation of a node of TreeView1; the subclass opens its screen.
        ''' </summary>
        Protected Overridable Sub TreeView1_Action(ByVal ParamSelectedNode As System.Windows.Forms.TreeNode)
        End Sub

#Region " Node activation "
        ' WinForms and Mono differ in which of NodeMouseDoubleClick and DoubleClick a double-click
        ' raises, and in which order. Both only queue the node; the action runs once, after the
        ' message is done, so the new window keeps the focus rather than the tree.
        Private Sub QueueAction(ByVal ParamNode As TreeNode)
            If ParamNode Is Nothing OrElse myPendingNode IsNot Nothing Then Return
            myPendingNode = ParamNode
            Me.BeginInvoke(New MethodInvoker(AddressOf RunPendingAction))
        End Sub

        Private Sub RunPendingAction()
            Dim node As TreeNode = myPendingNode
            myPendingNode = Nothing
            If node IsNot Nothing AndAlso node.TreeView Is TreeView1 Then TreeView1_Action(node)
        End Sub

        Private Sub TreeView1_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
            If e.Button = MouseButtons.Left Then QueueAction(e.Node)
        End Sub

        Private Sub TreeView1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles TreeView1.DoubleClick
            QueueAction(TreeView1.GetNodeAt(TreeView1.PointToClient(Control.MousePosition)))
        End Sub

        Private Sub TreeView1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TreeView1.KeyDown
            If e.KeyCode = Keys.Enter AndAlso TreeView1.SelectedNode IsNot Nothing Then
                e.Handled = True
                e.SuppressKeyPress = True
                QueueAction(TreeView1.SelectedNode)
            End If
        End Sub
#End Region

        Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
            Dim child As Form = TryCast(Me.ActiveMdiChild, Form)
            If child Is Nothing OrElse e.Button.Tag Is Nothing Then Return
            ' A refused or failed command shows its message rather than ending the program.
            Try
                child.myGridRecordCommand(CStr(e.Button.Tag))
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' A toolbar that never takes the focus (Mono's would), so a click leaves it with the
        ''' child's control the command is meant for.
        ''' </summary>
        Private Class RecordToolBar
            Inherits System.Windows.Forms.ToolBar

            Public Sub New()
                MyBase.New()
                Me.SetStyle(ControlStyles.Selectable, False)
            End Sub
        End Class

    End Class
End Namespace
