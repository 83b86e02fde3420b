Option Explicit On
Option Strict On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoNumberList
    Inherits myGrid.Controls.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents AutoNumberDataGrid As myGrid.Controls.DataGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AutoNumberDataGrid = New myGrid.Controls.DataGrid()
        CType(Me.AutoNumberDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AutoNumberDataGrid
        '
        Me.AutoNumberDataGrid.AllowSorting = False
        Me.AutoNumberDataGrid.DataMember = ""
        Me.AutoNumberDataGrid.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.AutoNumberDataGrid.Location = New System.Drawing.Point(8, 8)
        Me.AutoNumberDataGrid.Name = "AutoNumberDataGrid"
        Me.AutoNumberDataGrid.myGridRootTable = Nothing
        Me.AutoNumberDataGrid.Size = New System.Drawing.Size(792, 200)
        Me.AutoNumberDataGrid.TabIndex = 0
        '
        'AutoNumberList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(808, 238)
        Me.Controls.Add(Me.AutoNumberDataGrid)
        Me.Name = "AutoNumberList"
        Me.Text = "AutoNumbe List - Demo Application - myGrid Solution"
        CType(Me.AutoNumberDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
