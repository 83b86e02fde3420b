Imports myGrid.Controls
Imports myGrid.Tables


Partial Class MDIForm
    Inherits myGrid.Controls.MDIForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'TreeView1
        '
        Me.TreeView1.CausesValidation = False
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Demo Application")})
        Me.TreeView1.Size = New System.Drawing.Size(160, 430)
        '
        'ToolBar1
        '
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.Size = New System.Drawing.Size(688, 32)
        '
        'MDIForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(688, 487)
        Me.Name = "MDIForm"

    End Sub

End Class
