Option Explicit On
Option Strict On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurrencyCard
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
    Friend WithEvents TabControl1 As myGrid.Controls.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As myGrid.Controls.Label
    Friend WithEvents Label2 As myGrid.Controls.Label
    Friend WithEvents CurrencyCode As myGrid.Controls.TextBox
    Friend WithEvents CurrencyName As myGrid.Controls.TextBox
    Friend WithEvents Label3 As myGrid.Controls.Label
    Friend WithEvents LastUpdateStamp As myGrid.Controls.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New myGrid.Controls.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.CurrencyName = New myGrid.Controls.TextBox
        Me.CurrencyCode = New myGrid.Controls.TextBox
        Me.Label2 = New myGrid.Controls.Label
        Me.Label1 = New myGrid.Controls.Label
        Me.Label3 = New myGrid.Controls.Label
        Me.LastUpdateStamp = New myGrid.Controls.TextBox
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
        Me.TabControl1.Size = New System.Drawing.Size(392, 144)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LastUpdateStamp)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.CurrencyName)
        Me.TabPage1.Controls.Add(Me.CurrencyCode)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(384, 118)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'CurrencyName
        '
        Me.CurrencyName.myGridFormat = Nothing
        Me.CurrencyName.Location = New System.Drawing.Point(128, 48)
        Me.CurrencyName.Name = "CurrencyName"
        Me.CurrencyName.Size = New System.Drawing.Size(248, 20)
        Me.CurrencyName.TabIndex = 3
        Me.CurrencyName.Text = "CurrencyName"
        '
        'CurrencyCode
        '
        Me.CurrencyCode.myGridFormat = Nothing
        Me.CurrencyCode.Location = New System.Drawing.Point(128, 16)
        Me.CurrencyCode.Name = "CurrencyCode"
        Me.CurrencyCode.Size = New System.Drawing.Size(128, 20)
        Me.CurrencyCode.TabIndex = 2
        Me.CurrencyCode.Text = "CurrencyCode"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Currency Name:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Currency Code:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 32)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Last Update Stamp :"
        '
        'LastUpdateStamp
        '
        Me.LastUpdateStamp.myGridFormat = Nothing
        Me.LastUpdateStamp.Location = New System.Drawing.Point(128, 80)
        Me.LastUpdateStamp.Name = "LastUpdateStamp"
        Me.LastUpdateStamp.ReadOnly = True
        Me.LastUpdateStamp.Size = New System.Drawing.Size(128, 20)
        Me.LastUpdateStamp.TabIndex = 5
        Me.LastUpdateStamp.Text = "LastUpdateStamp"
        '
        'CurrencyCard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(408, 174)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "CurrencyCard"
        Me.Text = "Currency Card - Demo Application - myGrid Solution"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
