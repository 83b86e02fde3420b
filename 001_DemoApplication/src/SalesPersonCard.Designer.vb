Partial Public Class SalesPersonCard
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As myGrid.Controls.TabControl
    Friend WithEvents General As System.Windows.Forms.TabPage
    Friend WithEvents Communication As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As myGrid.Controls.Label
    Friend WithEvents Label2 As myGrid.Controls.Label
    Friend WithEvents Label3 As myGrid.Controls.Label
    Friend WithEvents Label4 As myGrid.Controls.Label
    Friend WithEvents Label5 As myGrid.Controls.Label
    Friend WithEvents Label6 As myGrid.Controls.Label
    Friend WithEvents SalesPersonCode As myGrid.Controls.TextBox
    Friend WithEvents JobTitle As myGrid.Controls.TextBox
    Friend WithEvents SalesPersonName As myGrid.Controls.TextBox
    Friend WithEvents Email As myGrid.Controls.TextBox
    Friend WithEvents Fax As myGrid.Controls.TextBox
    Friend WithEvents Phone As myGrid.Controls.TextBox
    Friend WithEvents Label7 As myGrid.Controls.Label
    Friend WithEvents LastUpdateStamp As myGrid.Controls.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New myGrid.Controls.TabControl
        Me.General = New System.Windows.Forms.TabPage
        Me.JobTitle = New myGrid.Controls.TextBox
        Me.SalesPersonName = New myGrid.Controls.TextBox
        Me.SalesPersonCode = New myGrid.Controls.TextBox
        Me.Label3 = New myGrid.Controls.Label
        Me.Label2 = New myGrid.Controls.Label
        Me.Label1 = New myGrid.Controls.Label
        Me.Communication = New System.Windows.Forms.TabPage
        Me.Email = New myGrid.Controls.TextBox
        Me.Fax = New myGrid.Controls.TextBox
        Me.Phone = New myGrid.Controls.TextBox
        Me.Label6 = New myGrid.Controls.Label
        Me.Label5 = New myGrid.Controls.Label
        Me.Label4 = New myGrid.Controls.Label
        Me.Label7 = New myGrid.Controls.Label
        Me.LastUpdateStamp = New myGrid.Controls.TextBox
        Me.TabControl1.SuspendLayout()
        Me.General.SuspendLayout()
        Me.Communication.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.General)
        Me.TabControl1.Controls.Add(Me.Communication)
        Me.TabControl1.Location = New System.Drawing.Point(5, 7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.myGridReadOnly = False
        Me.TabControl1.myGridRootTable = Nothing
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(355, 177)
        Me.TabControl1.TabIndex = 0
        '
        'General
        '
        Me.General.Controls.Add(Me.LastUpdateStamp)
        Me.General.Controls.Add(Me.Label7)
        Me.General.Controls.Add(Me.JobTitle)
        Me.General.Controls.Add(Me.SalesPersonName)
        Me.General.Controls.Add(Me.SalesPersonCode)
        Me.General.Controls.Add(Me.Label3)
        Me.General.Controls.Add(Me.Label2)
        Me.General.Controls.Add(Me.Label1)
        Me.General.Location = New System.Drawing.Point(4, 22)
        Me.General.Name = "General"
        Me.General.Size = New System.Drawing.Size(347, 151)
        Me.General.TabIndex = 0
        Me.General.Text = "General"
        '
        'JobTitle
        '
        Me.JobTitle.myGridFormat = Nothing
        Me.JobTitle.Location = New System.Drawing.Point(136, 80)
        Me.JobTitle.Name = "JobTitle"
        Me.JobTitle.Size = New System.Drawing.Size(200, 20)
        Me.JobTitle.TabIndex = 5
        Me.JobTitle.Text = "JobTitle"
        '
        'SalesPersonName
        '
        Me.SalesPersonName.myGridFormat = Nothing
        Me.SalesPersonName.Location = New System.Drawing.Point(136, 48)
        Me.SalesPersonName.Name = "SalesPersonName"
        Me.SalesPersonName.Size = New System.Drawing.Size(200, 20)
        Me.SalesPersonName.TabIndex = 4
        Me.SalesPersonName.Text = "SalesPersonName"
        '
        'SalesPersonCode
        '
        Me.SalesPersonCode.myGridFormat = Nothing
        Me.SalesPersonCode.Location = New System.Drawing.Point(136, 16)
        Me.SalesPersonCode.Name = "SalesPersonCode"
        Me.SalesPersonCode.Size = New System.Drawing.Size(200, 20)
        Me.SalesPersonCode.TabIndex = 3
        Me.SalesPersonCode.Text = "SalesPersonCode"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Job Title:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Name:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Sales Person Code:"
        '
        'Communication
        '
        Me.Communication.Controls.Add(Me.Email)
        Me.Communication.Controls.Add(Me.Fax)
        Me.Communication.Controls.Add(Me.Phone)
        Me.Communication.Controls.Add(Me.Label6)
        Me.Communication.Controls.Add(Me.Label5)
        Me.Communication.Controls.Add(Me.Label4)
        Me.Communication.Location = New System.Drawing.Point(4, 22)
        Me.Communication.Name = "Communication"
        Me.Communication.Size = New System.Drawing.Size(347, 119)
        Me.Communication.TabIndex = 1
        Me.Communication.Text = "Communication"
        '
        'Email
        '
        Me.Email.myGridFormat = Nothing
        Me.Email.Location = New System.Drawing.Point(136, 80)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(200, 20)
        Me.Email.TabIndex = 5
        Me.Email.Text = "Email"
        '
        'Fax
        '
        Me.Fax.myGridFormat = Nothing
        Me.Fax.Location = New System.Drawing.Point(136, 48)
        Me.Fax.Name = "Fax"
        Me.Fax.Size = New System.Drawing.Size(200, 20)
        Me.Fax.TabIndex = 4
        Me.Fax.Text = "Fax"
        '
        'Phone
        '
        Me.Phone.myGridFormat = Nothing
        Me.Phone.Location = New System.Drawing.Point(136, 16)
        Me.Phone.Name = "Phone"
        Me.Phone.Size = New System.Drawing.Size(200, 20)
        Me.Phone.TabIndex = 3
        Me.Phone.Text = "Phone"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 20)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Email:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Fax:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 20)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Phone:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 32)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Last Update Stamp:"
        '
        'LastUpdateStamp
        '
        Me.LastUpdateStamp.myGridFormat = Nothing
        Me.LastUpdateStamp.Location = New System.Drawing.Point(136, 112)
        Me.LastUpdateStamp.Name = "LastUpdateStamp"
        Me.LastUpdateStamp.Size = New System.Drawing.Size(120, 20)
        Me.LastUpdateStamp.TabIndex = 7
        Me.LastUpdateStamp.Text = "LastUpdateStamp"
        '
        'SalesPersonCard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(368, 198)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "SalesPersonCard"
        Me.Text = "Sales Person Card - Demo Application - myGrid Solution"
        Me.TabControl1.ResumeLayout(False)
        Me.General.ResumeLayout(False)
        Me.Communication.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
