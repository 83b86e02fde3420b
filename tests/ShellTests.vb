''' <summary>
''' The MDI shell: 003's window opening Form1 from its tree, the NoAccess refusal, and node
''' activation reaching TreeView1_Action.
''' </summary>
Public Class ShellTests

    ''' <summary>
    ''' 003's MDIForm, with its tree reachable and activations recorded.
    ''' </summary>
    Private Class Shell003
        Inherits WindowsApplication1.MDIForm

        ''' <summary>
        ''' Node texts in the order TreeView1_Action received them, so a test can tell an Enter
        ''' activation apart from a plain selection change.
        ''' </summary>
        Public Activated As New List(Of String)

        Public ReadOnly Property Tree() As TreeView
            Get
                Return TreeView1
            End Get
        End Property

        Public ReadOnly Property Tools() As ToolBar
            Get
                Return ToolBar1
            End Get
        End Property

        ''' <summary>
        ''' Records the node before calling the base handler, so the shell still opens forms and the
        ''' tests can check both the record and its effect.
        ''' </summary>
        Protected Overrides Sub TreeView1_Action(ByVal ParamSelectedNode As TreeNode)
            Activated.Add(ParamSelectedNode.Text)
            MyBase.TreeView1_Action(ParamSelectedNode)
        End Sub
    End Class

    ' Presses Enter on the tree as the keyboard would, then lets the queued action run.
    Private Shared Sub PressEnter(ByVal ParamTree As TreeView)
        ' OnKeyDown is protected on Control, so reflection calls it on the tree with an Enter key,
        ' as a real key press would.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ParamTree, New Object() {New KeyEventArgs(Keys.Enter)})
        ' Pumps the message queue so any action queued by the key handler runs before the caller
        ' asserts.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub DemoApplicationNodeOpensForm1AsMdiChild()
        Using shell As New Shell003
            shell.Show()
            Assert.Equal(7, shell.Tools.Buttons.Count)
            shell.Tree.SelectedNode = shell.Tree.Nodes(0)
            PressEnter(shell.Tree)
            Assert.Single(shell.MdiChildren)
            Assert.IsType(Of WindowsApplication1.Form1)(shell.MdiChildren(0))
            ' A second Enter on the same node opens another Form1 rather than reusing the first,
            ' giving two children.
            PressEnter(shell.Tree)
            Assert.Equal(2, shell.MdiChildren.Length)
        End Using
    End Sub

    <Fact>
    Public Sub NoAccessFormIsRefused()
        Using shell As New Shell003
            shell.Show()
            Dim form As New WindowsApplication1.Form1
            form.myGridNoAccess = True
            ' myGridShow must throw for a form marked NoAccess, and the next lines check the
            ' message and that the shell gained no child.
            Dim ex As Exception = Assert.Throws(Of Exception)(Sub() form.myGridShow(shell))
            Assert.Contains("no access", ex.Message)
            Assert.Empty(shell.MdiChildren)
        End Using
    End Sub

    <Fact>
    Public Sub OnlyTheActivatedNodeReachesTreeView1Action()
        Using shell As New Shell003
            shell.Tree.Nodes.Add("Other")
            shell.Show()
            shell.Tree.SelectedNode = shell.Tree.Nodes(1)
            ' Lets the selection events run, so the assertion shows that selecting alone never
            ' reaches TreeView1_Action.
            Application.DoEvents()
            Assert.Empty(shell.Activated)
            PressEnter(shell.Tree)
            Assert.Equal(New String() {"Other"}, shell.Activated.ToArray())
            Assert.Empty(shell.MdiChildren)
        End Using
    End Sub

End Class
