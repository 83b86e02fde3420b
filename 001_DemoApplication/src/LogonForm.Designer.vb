Partial Public Class LogonForm
    Inherits System.Windows.Forms.Form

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ServerName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.UserName = New System.Windows.Forms.TextBox
        Me.Password = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Database = New System.Windows.Forms.ComboBox
        Me.TestConnection = New System.Windows.Forms.Button
        Me.Ok = New System.Windows.Forms.Button
        Me.Cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Server Name:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(320, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Specify the followings to connect to SQL Server:"
        '
        'ServerName
        '
        Me.ServerName.Location = New System.Drawing.Point(136, 64)
        Me.ServerName.Name = "ServerName"
        Me.ServerName.Size = New System.Drawing.Size(232, 20)
        Me.ServerName.TabIndex = 2
        Me.ServerName.Text = "ServerName"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Authentication:"
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(136, 104)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(256, 24)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.Text = "Use Window NT Integrated Authentication"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(136, 128)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(232, 32)
        Me.RadioButton2.TabIndex = 5
        Me.RadioButton2.Text = "Use a specific user name and password"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(32, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 23)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "User Name:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Password:"
        '
        'UserName
        '
        Me.UserName.Location = New System.Drawing.Point(136, 176)
        Me.UserName.Name = "UserName"
        Me.UserName.Size = New System.Drawing.Size(232, 20)
        Me.UserName.TabIndex = 8
        Me.UserName.Text = "UserName"
        '
        'Password
        '
        Me.Password.Location = New System.Drawing.Point(136, 208)
        Me.Password.Name = "Password"
        Me.Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Password.Size = New System.Drawing.Size(232, 20)
        Me.Password.TabIndex = 9
        Me.Password.Text = "Password"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(32, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 23)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Select the database on the server:"
        '
        'Database
        '
        Me.Database.Location = New System.Drawing.Point(136, 280)
        Me.Database.Name = "Database"
        Me.Database.Size = New System.Drawing.Size(232, 21)
        Me.Database.TabIndex = 11
        Me.Database.Text = "Database"
        '
        'TestConnection
        '
        Me.TestConnection.Location = New System.Drawing.Point(224, 320)
        Me.TestConnection.Name = "TestConnection"
        Me.TestConnection.Size = New System.Drawing.Size(144, 24)
        Me.TestConnection.TabIndex = 12
        Me.TestConnection.Text = "Test Connection"
        '
        'Ok
        '
        Me.Ok.Location = New System.Drawing.Point(120, 368)
        Me.Ok.Name = "Ok"
        Me.Ok.TabIndex = 13
        Me.Ok.Text = "Ok"
        '
        'Cancel
        '
        Me.Cancel.Location = New System.Drawing.Point(224, 368)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.TabIndex = 14
        Me.Cancel.Text = "Cancel"
        '
        'LogonForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(400, 406)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Ok)
        Me.Controls.Add(Me.TestConnection)
        Me.Controls.Add(Me.Database)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Password)
        Me.Controls.Add(Me.UserName)
        Me.Controls.Add(Me.ServerName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(408, 440)
        Me.Name = "LogonForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connect  - Demo Application - myGrid Solution"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Database As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TestConnection As System.Windows.Forms.Button
    Friend WithEvents ServerName As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UserName As System.Windows.Forms.TextBox
    Friend WithEvents Password As System.Windows.Forms.TextBox
    Friend WithEvents Ok As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cancel As System.Windows.Forms.Button

End Class
