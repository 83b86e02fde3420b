Partial Class ProductCard

	Friend WithEvents TabControl1 As myGrid.Controls.TabControl
	Friend WithEvents TotalQuantityOrdered As myGrid.Controls.TextBoxButton
	Friend WithEvents ProductName1 As myGrid.Controls.TextBox
	Friend WithEvents ProductCode As myGrid.Controls.TextBox
	Friend WithEvents Label2 As myGrid.Controls.Label
	Friend WithEvents ProductNameLabel As myGrid.Controls.Label
	Friend WithEvents ProductCodeLabel As myGrid.Controls.Label
	Friend WithEvents Label1 As myGrid.Controls.Label
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents LastUpdateStamp As myGrid.Controls.TextBox

#Region " Windows Form Designer generated code "

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New myGrid.Controls.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LastUpdateStamp = New myGrid.Controls.TextBox()
        Me.Label2 = New myGrid.Controls.Label()
        Me.ProductName1 = New myGrid.Controls.TextBox()
        Me.ProductCode = New myGrid.Controls.TextBox()
        Me.Label1 = New myGrid.Controls.Label()
        Me.ProductNameLabel = New myGrid.Controls.Label()
        Me.ProductCodeLabel = New myGrid.Controls.Label()
        Me.TotalQuantityOrdered = New myGrid.Controls.TextBoxButton()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.myGridReadOnly = False
        Me.TabControl1.myGridRootTable = Nothing
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(384, 176)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TotalQuantityOrdered)
        Me.TabPage1.Controls.Add(Me.LastUpdateStamp)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.ProductName1)
        Me.TabPage1.Controls.Add(Me.ProductCode)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.ProductNameLabel)
        Me.TabPage1.Controls.Add(Me.ProductCodeLabel)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(376, 150)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'LastUpdateStamp
        '
        Me.LastUpdateStamp.myGridFormat = Nothing
        Me.LastUpdateStamp.Location = New System.Drawing.Point(128, 112)
        Me.LastUpdateStamp.Name = "LastUpdateStamp"
        Me.LastUpdateStamp.Size = New System.Drawing.Size(120, 20)
        Me.LastUpdateStamp.TabIndex = 6
        Me.LastUpdateStamp.Text = "LastUpdateStamp"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 32)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Last Update Stamp:"
        '
        'ProductName1
        '
        Me.ProductName1.myGridFormat = Nothing
        Me.ProductName1.Location = New System.Drawing.Point(128, 48)
        Me.ProductName1.Name = "ProductName1"
        Me.ProductName1.Size = New System.Drawing.Size(232, 20)
        Me.ProductName1.TabIndex = 4
        Me.ProductName1.Text = "ProductName"
        '
        'ProductCode
        '
        Me.ProductCode.myGridFormat = Nothing
        Me.ProductCode.Location = New System.Drawing.Point(128, 16)
        Me.ProductCode.Name = "ProductCode"
        Me.ProductCode.Size = New System.Drawing.Size(120, 20)
        Me.ProductCode.TabIndex = 3
        Me.ProductCode.Text = "ProductCode"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 32)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Total Quantity Ordered:"
        '
        'ProductNameLabel
        '
        Me.ProductNameLabel.Location = New System.Drawing.Point(16, 48)
        Me.ProductNameLabel.Name = "ProductNameLabel"
        Me.ProductNameLabel.TabIndex = 1
        Me.ProductNameLabel.Text = "Product Name:"
        '
        'ProductCodeLabel
        '
        Me.ProductCodeLabel.Location = New System.Drawing.Point(16, 16)
        Me.ProductCodeLabel.Name = "ProductCodeLabel"
        Me.ProductCodeLabel.TabIndex = 0
        Me.ProductCodeLabel.Text = "Product Code:"
        '
        'TotalQuantityOrdered
        '
        Me.TotalQuantityOrdered.myGridFormat = Nothing
        Me.TotalQuantityOrdered.Location = New System.Drawing.Point(128, 80)
        Me.TotalQuantityOrdered.Name = "TotalQuantityOrdered"
        Me.TotalQuantityOrdered.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TotalQuantityOrdered.myGridReadonly = False
        Me.TotalQuantityOrdered.Size = New System.Drawing.Size(80, 20)
        Me.TotalQuantityOrdered.TabIndex = 7
        '
        'ProductCard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(400, 206)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "ProductCard"
        Me.Text = "Product Card - Demo Application - myGrid Solution"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub

#End Region

End Class
