Partial Public Class MDIForm
    Inherits myGrid.Controls.MDIForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ConnectMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.ConnectMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.ExitMenuItem = New System.Windows.Forms.MenuItem
        '
        'ToolBar1
        '
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.Size = New System.Drawing.Size(519, 84)
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem3})
        '
        'TreeView1
        '
        Me.TreeView1.CausesValidation = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 84)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Demo Application - myGrid Solution", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Setup", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Currency"), New System.Windows.Forms.TreeNode("Product"), New System.Windows.Forms.TreeNode("Sales Person"), New System.Windows.Forms.TreeNode("AutoNumber"), New System.Windows.Forms.TreeNode("Customer")}), New System.Windows.Forms.TreeNode("Ordering", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Sales Order")}), New System.Windows.Forms.TreeNode("Administrator", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Security Role")})})})
        Me.TreeView1.Size = New System.Drawing.Size(240, 256)
        Me.TreeView1.Tag = ""
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 0
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ConnectMenuItem, Me.MenuItem5, Me.ExitMenuItem})
        Me.MenuItem3.Text = "File"
        '
        'ConnectMenuItem
        '
        Me.ConnectMenuItem.Index = 0
        Me.ConnectMenuItem.Text = "Connect"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Index = 2
        Me.ExitMenuItem.Text = "Exit"
        '
        'MDIForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(519, 361)
        Me.Name = "MDIForm"
        Me.Text = "Demo Application - myGrid Solution"

    End Sub

End Class
