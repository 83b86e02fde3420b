' Main window of the demo: an MDI parent whose tree of entries opens child forms inside it. Acting
' on a tree node runs the overridden handler. It first requires the database connection held in
' GeneralModule. It then builds the form matching the node text, sets that form's NoAccess flag
' from GetSecurityRole and shows it with this window as parent. The Connect menu item opens a
' modal logon dialog that is handed this window.
Partial Public Class MDIForm
    Inherits myGrid.Controls.MDIForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for dialogs and COM-based controls;
    ''' Application.Run blocks until this main window closes.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        System.Windows.Forms.Application.Run(New MDIForm())
    End Sub

    Private Sub MDIForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Expanding every node on load makes all entries visible without clicking.
        Me.TreeView1.ExpandAll()
    End Sub

    ''' <summary>
    ''' Nodes are matched by their exact text, so a node whose text is not listed below does
    ''' nothing.
    ''' </summary>
    Protected Overrides Sub TreeView1_Action(ByVal ParamSelectedNode As System.Windows.Forms.TreeNode)

        ' Until a connection exists, every node only shows this message and no form is created.
        If myGrid.Tables.GeneralModule.myGrid_DataConnection Is Nothing Then
            MessageBox.Show("No Connection to database found")
            Exit Sub
        End If

        Select Case ParamSelectedNode.Text
            Case "Sales Person"
                Try
                    Dim SalesPersonCard1 As New SalesPersonCard()
                    ' The flag is looked up under the form's own key and assigned before
                    ' myGridShow is called.
                    SalesPersonCard1.myGridNoAccess = GetSecurityRole("SalespersonCard", "NoAccess")
                    SalesPersonCard1.myGridShow(Me)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case "Currency"
                Try
                    Dim CurrencyCard1 As New CurrencyCard()
                    CurrencyCard1.myGridNoAccess = GetSecurityRole("CurrencyCard", "NoAccess")
                    CurrencyCard1.myGridShow(Me)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case "Product"
                Try
                    Dim ProductCard1 As New ProductCard()
                    ProductCard1.myGridNoAccess = GetSecurityRole("ProductCard", "NoAccess")
                    ProductCard1.myGridShow(Me)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case "AutoNumber"
                Try
                    Dim AutoNumberList1 As New AutoNumberList()
                    AutoNumberList1.myGridNoAccess = GetSecurityRole("AutoNumberList", "NoAccess")
                    AutoNumberList1.myGridShow(Me)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case "Customer"
                Try
                    Dim CustomerCard1 As New CustomerCard()
                    CustomerCard1.myGridNoAccess = GetSecurityRole("CustomerCard", "NoAccess")
                    CustomerCard1.myGridShow(Me)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case "Sales Order"
                Try
                    Dim SalesOrderCard1 As New SalesOrderCard()
                    SalesOrderCard1.myGridNoAccess = GetSecurityRole("SalesOrderCard", "NoAccess")
                    SalesOrderCard1.myGridShow(Me)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            Case "Security Role"
                Try
                    ' Security roles open only when no MDI child is open; otherwise the user is
                    ' asked to close them first.
                    If Me.ActiveMdiChild Is Nothing Then
                        Dim SecurityRoleList1 As New SecurityRoleList()
                        SecurityRoleList1.myGridNoAccess = GetSecurityRole("SecurityRoleList", "NoAccess")
                        SecurityRoleList1.myGridShow(Me)
                    Else
                        MessageBox.Show("Please Close all MDI windows")
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
        End Select

    End Sub


    Private Sub ConnectMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectMenuItem.Click
        Dim LogonForm1 As New LogonForm(Me)
        ' ShowDialog blocks until the logon form closes; a form shown modally is not disposed on
        ' close, hence the explicit Dispose.
        LogonForm1.ShowDialog()
        LogonForm1.Dispose()
    End Sub

    Private Sub ExitMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
        ' Closes all forms and ends the message loop started in Main.
        Application.Exit()
    End Sub


End Class
