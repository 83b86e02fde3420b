Partial Class SalesOrderCard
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TabControl1 As myGrid.Controls.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As myGrid.Controls.Label
    Friend WithEvents Label2 As myGrid.Controls.Label
    Friend WithEvents Label3 As myGrid.Controls.Label
    Friend WithEvents Label8 As myGrid.Controls.Label
    Friend WithEvents Label7 As myGrid.Controls.Label
    Friend WithEvents Label6 As myGrid.Controls.Label
    Friend WithEvents Label5 As myGrid.Controls.Label
    Friend WithEvents Label4 As myGrid.Controls.Label
    Friend WithEvents Label9 As myGrid.Controls.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As myGrid.Controls.Label
    Friend WithEvents Label20 As myGrid.Controls.Label
    Friend WithEvents Label11 As myGrid.Controls.Label
    Friend WithEvents Label10 As myGrid.Controls.Label
    Friend WithEvents Label12 As myGrid.Controls.Label
    Friend WithEvents Label13 As myGrid.Controls.Label
    Friend WithEvents Label14 As myGrid.Controls.Label
    Friend WithEvents Label15 As myGrid.Controls.Label
    Friend WithEvents Label16 As myGrid.Controls.Label
    Friend WithEvents Label17 As myGrid.Controls.Label
    Friend WithEvents Label18 As myGrid.Controls.Label
    Friend WithEvents Label21 As myGrid.Controls.Label
    Friend WithEvents Label22 As myGrid.Controls.Label
    Friend WithEvents Label23 As myGrid.Controls.Label
    Friend WithEvents Label25 As myGrid.Controls.Label
    Friend WithEvents Label24 As myGrid.Controls.Label
    Friend WithEvents Label26 As myGrid.Controls.Label
    Friend WithEvents Label27 As myGrid.Controls.Label
    Friend WithEvents Label28 As myGrid.Controls.Label
    Friend WithEvents Label29 As myGrid.Controls.Label
    Friend WithEvents OrderCode As myGrid.Controls.TextBox
    Friend WithEvents CustomerCode As myGrid.Controls.TextBoxButton
    Friend WithEvents CompanyName1 As myGrid.Controls.TextBox
    Friend WithEvents Country As myGrid.Controls.TextBox
    Friend WithEvents PostalCode As myGrid.Controls.TextBox
    Friend WithEvents Region1 As myGrid.Controls.TextBox
    Friend WithEvents City As myGrid.Controls.TextBox
    Friend WithEvents Address2 As myGrid.Controls.TextBox
    Friend WithEvents Address1 As myGrid.Controls.TextBox
    Friend WithEvents LastUpdateStamp As myGrid.Controls.TextBox
    Friend WithEvents SalesPersonName As myGrid.Controls.TextBox
    Friend WithEvents SalesPersonCode As myGrid.Controls.TextBoxButton
    Friend WithEvents ShipFax As myGrid.Controls.TextBox
    Friend WithEvents ShipPhone As myGrid.Controls.TextBox
    Friend WithEvents Email As myGrid.Controls.TextBox
    Friend WithEvents Fax As myGrid.Controls.TextBox
    Friend WithEvents Phone As myGrid.Controls.TextBox
    Friend WithEvents ShipCountry As myGrid.Controls.TextBox
    Friend WithEvents ShipPostalCode As myGrid.Controls.TextBox
    Friend WithEvents ShipRegion As myGrid.Controls.TextBox
    Friend WithEvents ShipCity As myGrid.Controls.TextBox
    Friend WithEvents ShipAddress2 As myGrid.Controls.TextBox
    Friend WithEvents ShipAddress1 As myGrid.Controls.TextBox
    Friend WithEvents ShipName As myGrid.Controls.TextBox
    Friend WithEvents CurrencyName As myGrid.Controls.TextBox
    Friend WithEvents CurrencyCode As myGrid.Controls.TextBoxButton
    Friend WithEvents ShipmentDate As myGrid.Controls.TextBox
    Friend WithEvents ShipmentTime As myGrid.Controls.TextBox
    Friend WithEvents ShipVia As myGrid.Controls.ComboBox
    Friend WithEvents Label30 As myGrid.Controls.Label
    Friend WithEvents DataGrid1 As myGrid.Controls.DataGrid
    Friend WithEvents ClosedCheckBox As myGrid.Controls.CheckBox
    Friend WithEvents Label31 As myGrid.Controls.Label
    Friend WithEvents TotalInvoicedAmount As myGrid.Controls.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New myGrid.Controls.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LastUpdateStamp = New myGrid.Controls.TextBox()
        Me.TotalInvoicedAmount = New myGrid.Controls.TextBox()
        Me.Label31 = New myGrid.Controls.Label()
        Me.Label30 = New myGrid.Controls.Label()
        Me.ClosedCheckBox = New myGrid.Controls.CheckBox()
        Me.ShipVia = New myGrid.Controls.ComboBox()
        Me.ShipmentTime = New myGrid.Controls.TextBox()
        Me.ShipmentDate = New myGrid.Controls.TextBox()
        Me.SalesPersonName = New myGrid.Controls.TextBox()
        Me.SalesPersonCode = New myGrid.Controls.TextBoxButton()
        Me.Country = New myGrid.Controls.TextBox()
        Me.PostalCode = New myGrid.Controls.TextBox()
        Me.Region1 = New myGrid.Controls.TextBox()
        Me.City = New myGrid.Controls.TextBox()
        Me.Address2 = New myGrid.Controls.TextBox()
        Me.Address1 = New myGrid.Controls.TextBox()
        Me.CompanyName1 = New myGrid.Controls.TextBox()
        Me.CustomerCode = New myGrid.Controls.TextBoxButton()
        Me.OrderCode = New myGrid.Controls.TextBox()
        Me.Label29 = New myGrid.Controls.Label()
        Me.Label28 = New myGrid.Controls.Label()
        Me.Label27 = New myGrid.Controls.Label()
        Me.Label25 = New myGrid.Controls.Label()
        Me.Label24 = New myGrid.Controls.Label()
        Me.Label26 = New myGrid.Controls.Label()
        Me.Label8 = New myGrid.Controls.Label()
        Me.Label7 = New myGrid.Controls.Label()
        Me.Label6 = New myGrid.Controls.Label()
        Me.Label5 = New myGrid.Controls.Label()
        Me.Label4 = New myGrid.Controls.Label()
        Me.Label9 = New myGrid.Controls.Label()
        Me.Label3 = New myGrid.Controls.Label()
        Me.Label2 = New myGrid.Controls.Label()
        Me.Label1 = New myGrid.Controls.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.ShipFax = New myGrid.Controls.TextBox()
        Me.ShipPhone = New myGrid.Controls.TextBox()
        Me.Email = New myGrid.Controls.TextBox()
        Me.Fax = New myGrid.Controls.TextBox()
        Me.Phone = New myGrid.Controls.TextBox()
        Me.Label19 = New myGrid.Controls.Label()
        Me.Label20 = New myGrid.Controls.Label()
        Me.Label11 = New myGrid.Controls.Label()
        Me.Label10 = New myGrid.Controls.Label()
        Me.Label12 = New myGrid.Controls.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ShipCountry = New myGrid.Controls.TextBox()
        Me.ShipPostalCode = New myGrid.Controls.TextBox()
        Me.ShipRegion = New myGrid.Controls.TextBox()
        Me.ShipCity = New myGrid.Controls.TextBox()
        Me.ShipAddress2 = New myGrid.Controls.TextBox()
        Me.ShipAddress1 = New myGrid.Controls.TextBox()
        Me.ShipName = New myGrid.Controls.TextBox()
        Me.Label13 = New myGrid.Controls.Label()
        Me.Label14 = New myGrid.Controls.Label()
        Me.Label15 = New myGrid.Controls.Label()
        Me.Label16 = New myGrid.Controls.Label()
        Me.Label17 = New myGrid.Controls.Label()
        Me.Label18 = New myGrid.Controls.Label()
        Me.Label21 = New myGrid.Controls.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CurrencyName = New myGrid.Controls.TextBox()
        Me.CurrencyCode = New myGrid.Controls.TextBoxButton()
        Me.Label22 = New myGrid.Controls.Label()
        Me.Label23 = New myGrid.Controls.Label()
        Me.DataGrid1 = New myGrid.Controls.DataGrid()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.myGridReadOnly = False
        Me.TabControl1.myGridRootTable = Nothing
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(776, 328)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LastUpdateStamp)
        Me.TabPage1.Controls.Add(Me.TotalInvoicedAmount)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.ClosedCheckBox)
        Me.TabPage1.Controls.Add(Me.ShipVia)
        Me.TabPage1.Controls.Add(Me.ShipmentTime)
        Me.TabPage1.Controls.Add(Me.ShipmentDate)
        Me.TabPage1.Controls.Add(Me.SalesPersonName)
        Me.TabPage1.Controls.Add(Me.SalesPersonCode)
        Me.TabPage1.Controls.Add(Me.Country)
        Me.TabPage1.Controls.Add(Me.PostalCode)
        Me.TabPage1.Controls.Add(Me.Region1)
        Me.TabPage1.Controls.Add(Me.City)
        Me.TabPage1.Controls.Add(Me.Address2)
        Me.TabPage1.Controls.Add(Me.Address1)
        Me.TabPage1.Controls.Add(Me.CompanyName1)
        Me.TabPage1.Controls.Add(Me.CustomerCode)
        Me.TabPage1.Controls.Add(Me.OrderCode)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(768, 302)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'LastUpdateStamp
        '
        Me.LastUpdateStamp.Location = New System.Drawing.Point(520, 240)
        Me.LastUpdateStamp.myGridFormat = Nothing
        Me.LastUpdateStamp.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.LastUpdateStamp.myGridReadOnly = False
        Me.LastUpdateStamp.Name = "LastUpdateStamp"
        Me.LastUpdateStamp.Size = New System.Drawing.Size(184, 20)
        Me.LastUpdateStamp.TabIndex = 31
        Me.LastUpdateStamp.Text = "LastUpdateStamp"
        '
        'TotalInvoicedAmount
        '
        Me.TotalInvoicedAmount.Location = New System.Drawing.Point(520, 208)
        Me.TotalInvoicedAmount.myGridFormat = Nothing
        Me.TotalInvoicedAmount.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TotalInvoicedAmount.myGridReadOnly = False
        Me.TotalInvoicedAmount.Name = "TotalInvoicedAmount"
        Me.TotalInvoicedAmount.Size = New System.Drawing.Size(120, 20)
        Me.TotalInvoicedAmount.TabIndex = 38
        Me.TotalInvoicedAmount.Text = "TotalInvoicedAmount"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(400, 208)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(100, 32)
        Me.Label31.TabIndex = 37
        Me.Label31.Text = "Total Invoiced Amount:"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(400, 176)
        Me.Label30.Name = "Label30"
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Status:"
        '
        'ClosedCheckBox
        '
        Me.ClosedCheckBox.Location = New System.Drawing.Point(520, 176)
        Me.ClosedCheckBox.myGridReadOnly = False
        Me.ClosedCheckBox.Name = "ClosedCheckBox"
        Me.ClosedCheckBox.TabIndex = 35
        Me.ClosedCheckBox.Text = "Closed"
        '
        'ShipVia
        '
        Me.ShipVia.Items.AddRange(New Object() {"", "DHL", "Fedex", "Internal Courier"})
        Me.ShipVia.Location = New System.Drawing.Point(520, 144)
        Me.ShipVia.myGridReadOnly = False
        Me.ShipVia.Name = "ShipVia"
        Me.ShipVia.Size = New System.Drawing.Size(121, 21)
        Me.ShipVia.TabIndex = 34
        Me.ShipVia.Text = "ShipVia"
        '
        'ShipmentTime
        '
        Me.ShipmentTime.Location = New System.Drawing.Point(520, 112)
        Me.ShipmentTime.myGridFormat = Nothing
        Me.ShipmentTime.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipmentTime.myGridReadOnly = False
        Me.ShipmentTime.Name = "ShipmentTime"
        Me.ShipmentTime.Size = New System.Drawing.Size(120, 20)
        Me.ShipmentTime.TabIndex = 33
        Me.ShipmentTime.Text = "ShipmentTime"
        '
        'ShipmentDate
        '
        Me.ShipmentDate.Location = New System.Drawing.Point(520, 80)
        Me.ShipmentDate.myGridFormat = Nothing
        Me.ShipmentDate.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipmentDate.myGridReadOnly = False
        Me.ShipmentDate.Name = "ShipmentDate"
        Me.ShipmentDate.Size = New System.Drawing.Size(120, 20)
        Me.ShipmentDate.TabIndex = 32
        Me.ShipmentDate.Text = "ShipmentDate"
        '
        'SalesPersonName
        '
        Me.SalesPersonName.Location = New System.Drawing.Point(520, 48)
        Me.SalesPersonName.myGridFormat = Nothing
        Me.SalesPersonName.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.SalesPersonName.myGridReadOnly = False
        Me.SalesPersonName.Name = "SalesPersonName"
        Me.SalesPersonName.Size = New System.Drawing.Size(184, 20)
        Me.SalesPersonName.TabIndex = 29
        Me.SalesPersonName.Text = "SalesPersonName"
        '
        'SalesPersonCode
        '
        Me.SalesPersonCode.Location = New System.Drawing.Point(520, 16)
        Me.SalesPersonCode.myGridFormat = Nothing
        Me.SalesPersonCode.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.SalesPersonCode.myGridReadonly = False
        Me.SalesPersonCode.Name = "SalesPersonCode"
        Me.SalesPersonCode.Size = New System.Drawing.Size(184, 20)
        Me.SalesPersonCode.TabIndex = 30
        '
        'Country
        '
        Me.Country.Location = New System.Drawing.Point(128, 272)
        Me.Country.myGridFormat = Nothing
        Me.Country.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Country.myGridReadOnly = False
        Me.Country.Name = "Country"
        Me.Country.Size = New System.Drawing.Size(160, 20)
        Me.Country.TabIndex = 28
        Me.Country.Text = "Country"
        '
        'PostalCode
        '
        Me.PostalCode.Location = New System.Drawing.Point(128, 240)
        Me.PostalCode.myGridFormat = Nothing
        Me.PostalCode.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.PostalCode.myGridReadOnly = False
        Me.PostalCode.Name = "PostalCode"
        Me.PostalCode.Size = New System.Drawing.Size(160, 20)
        Me.PostalCode.TabIndex = 27
        Me.PostalCode.Text = "PostalCode"
        '
        'Region1
        '
        Me.Region1.Location = New System.Drawing.Point(128, 208)
        Me.Region1.myGridFormat = Nothing
        Me.Region1.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Region1.myGridReadOnly = False
        Me.Region1.Name = "Region1"
        Me.Region1.Size = New System.Drawing.Size(160, 20)
        Me.Region1.TabIndex = 26
        Me.Region1.Text = "Region"
        '
        'City
        '
        Me.City.Location = New System.Drawing.Point(128, 176)
        Me.City.myGridFormat = Nothing
        Me.City.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.City.myGridReadOnly = False
        Me.City.Name = "City"
        Me.City.Size = New System.Drawing.Size(160, 20)
        Me.City.TabIndex = 25
        Me.City.Text = "City"
        '
        'Address2
        '
        Me.Address2.Location = New System.Drawing.Point(128, 144)
        Me.Address2.myGridFormat = Nothing
        Me.Address2.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Address2.myGridReadOnly = False
        Me.Address2.Name = "Address2"
        Me.Address2.Size = New System.Drawing.Size(248, 20)
        Me.Address2.TabIndex = 24
        Me.Address2.Text = "Address2"
        '
        'Address1
        '
        Me.Address1.Location = New System.Drawing.Point(128, 112)
        Me.Address1.myGridFormat = Nothing
        Me.Address1.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Address1.myGridReadOnly = False
        Me.Address1.Name = "Address1"
        Me.Address1.Size = New System.Drawing.Size(248, 20)
        Me.Address1.TabIndex = 23
        Me.Address1.Text = "Address1"
        '
        'CompanyName1
        '
        Me.CompanyName1.Location = New System.Drawing.Point(128, 80)
        Me.CompanyName1.myGridFormat = Nothing
        Me.CompanyName1.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.CompanyName1.myGridReadOnly = False
        Me.CompanyName1.Name = "CompanyName1"
        Me.CompanyName1.Size = New System.Drawing.Size(120, 20)
        Me.CompanyName1.TabIndex = 22
        Me.CompanyName1.Text = "CompanyName"
        '
        'CustomerCode
        '
        Me.CustomerCode.Location = New System.Drawing.Point(128, 48)
        Me.CustomerCode.myGridFormat = Nothing
        Me.CustomerCode.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.CustomerCode.myGridReadonly = False
        Me.CustomerCode.Name = "CustomerCode"
        Me.CustomerCode.Size = New System.Drawing.Size(120, 20)
        Me.CustomerCode.TabIndex = 21
        '
        'OrderCode
        '
        Me.OrderCode.Location = New System.Drawing.Point(128, 16)
        Me.OrderCode.myGridFormat = Nothing
        Me.OrderCode.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.OrderCode.myGridReadOnly = False
        Me.OrderCode.Name = "OrderCode"
        Me.OrderCode.Size = New System.Drawing.Size(120, 20)
        Me.OrderCode.TabIndex = 20
        Me.OrderCode.Text = "OrderCode"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(400, 144)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(112, 23)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "Ship Via:"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(400, 112)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(112, 23)
        Me.Label28.TabIndex = 18
        Me.Label28.Text = "Shipment Time:"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(400, 80)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(112, 23)
        Me.Label27.TabIndex = 17
        Me.Label27.Text = "Shipment Date:"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(400, 240)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(112, 23)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Last Update Stamp:"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(400, 48)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(112, 23)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "Sales Person Name:"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(400, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(112, 23)
        Me.Label26.TabIndex = 14
        Me.Label26.Text = "Sales Person Code:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 272)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Country"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 240)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Postal Code:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Region:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "City:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Address2:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Address1 : "
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Customer Name:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Customer Code:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Order Code:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ShipFax)
        Me.TabPage4.Controls.Add(Me.ShipPhone)
        Me.TabPage4.Controls.Add(Me.Email)
        Me.TabPage4.Controls.Add(Me.Fax)
        Me.TabPage4.Controls.Add(Me.Phone)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.Label20)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(768, 302)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Communication"
        '
        'ShipFax
        '
        Me.ShipFax.Location = New System.Drawing.Point(128, 136)
        Me.ShipFax.myGridFormat = Nothing
        Me.ShipFax.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipFax.myGridReadOnly = False
        Me.ShipFax.Name = "ShipFax"
        Me.ShipFax.Size = New System.Drawing.Size(120, 20)
        Me.ShipFax.TabIndex = 22
        Me.ShipFax.Text = "ShipFax"
        '
        'ShipPhone
        '
        Me.ShipPhone.Location = New System.Drawing.Point(128, 104)
        Me.ShipPhone.myGridFormat = Nothing
        Me.ShipPhone.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipPhone.myGridReadOnly = False
        Me.ShipPhone.Name = "ShipPhone"
        Me.ShipPhone.Size = New System.Drawing.Size(120, 20)
        Me.ShipPhone.TabIndex = 21
        Me.ShipPhone.Text = "ShipPhone"
        '
        'Email
        '
        Me.Email.Location = New System.Drawing.Point(128, 72)
        Me.Email.myGridFormat = Nothing
        Me.Email.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Email.myGridReadOnly = False
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(120, 20)
        Me.Email.TabIndex = 20
        Me.Email.Text = "Email"
        '
        'Fax
        '
        Me.Fax.Location = New System.Drawing.Point(128, 40)
        Me.Fax.myGridFormat = Nothing
        Me.Fax.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Fax.myGridReadOnly = False
        Me.Fax.Name = "Fax"
        Me.Fax.Size = New System.Drawing.Size(120, 20)
        Me.Fax.TabIndex = 19
        Me.Fax.Text = "Fax"
        '
        'Phone
        '
        Me.Phone.Location = New System.Drawing.Point(128, 8)
        Me.Phone.myGridFormat = Nothing
        Me.Phone.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.Phone.myGridReadOnly = False
        Me.Phone.Name = "Phone"
        Me.Phone.Size = New System.Drawing.Size(120, 20)
        Me.Phone.TabIndex = 18
        Me.Phone.Text = "Phone"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 144)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Ship Fax:"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 112)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "Ship Phone:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Email:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Fax:"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Phone:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ShipCountry)
        Me.TabPage2.Controls.Add(Me.ShipPostalCode)
        Me.TabPage2.Controls.Add(Me.ShipRegion)
        Me.TabPage2.Controls.Add(Me.ShipCity)
        Me.TabPage2.Controls.Add(Me.ShipAddress2)
        Me.TabPage2.Controls.Add(Me.ShipAddress1)
        Me.TabPage2.Controls.Add(Me.ShipName)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(768, 302)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Shipping"
        '
        'ShipCountry
        '
        Me.ShipCountry.Location = New System.Drawing.Point(128, 208)
        Me.ShipCountry.myGridFormat = Nothing
        Me.ShipCountry.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipCountry.myGridReadOnly = False
        Me.ShipCountry.Name = "ShipCountry"
        Me.ShipCountry.Size = New System.Drawing.Size(120, 20)
        Me.ShipCountry.TabIndex = 27
        Me.ShipCountry.Text = "ShipCountry"
        '
        'ShipPostalCode
        '
        Me.ShipPostalCode.Location = New System.Drawing.Point(128, 176)
        Me.ShipPostalCode.myGridFormat = Nothing
        Me.ShipPostalCode.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipPostalCode.myGridReadOnly = False
        Me.ShipPostalCode.Name = "ShipPostalCode"
        Me.ShipPostalCode.Size = New System.Drawing.Size(120, 20)
        Me.ShipPostalCode.TabIndex = 26
        Me.ShipPostalCode.Text = "ShipPostalCode"
        '
        'ShipRegion
        '
        Me.ShipRegion.Location = New System.Drawing.Point(128, 144)
        Me.ShipRegion.myGridFormat = Nothing
        Me.ShipRegion.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipRegion.myGridReadOnly = False
        Me.ShipRegion.Name = "ShipRegion"
        Me.ShipRegion.Size = New System.Drawing.Size(120, 20)
        Me.ShipRegion.TabIndex = 25
        Me.ShipRegion.Text = "ShipRegion"
        '
        'ShipCity
        '
        Me.ShipCity.Location = New System.Drawing.Point(128, 112)
        Me.ShipCity.myGridFormat = Nothing
        Me.ShipCity.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipCity.myGridReadOnly = False
        Me.ShipCity.Name = "ShipCity"
        Me.ShipCity.Size = New System.Drawing.Size(120, 20)
        Me.ShipCity.TabIndex = 24
        Me.ShipCity.Text = "ShipCity"
        '
        'ShipAddress2
        '
        Me.ShipAddress2.Location = New System.Drawing.Point(128, 80)
        Me.ShipAddress2.myGridFormat = Nothing
        Me.ShipAddress2.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipAddress2.myGridReadOnly = False
        Me.ShipAddress2.Name = "ShipAddress2"
        Me.ShipAddress2.Size = New System.Drawing.Size(456, 20)
        Me.ShipAddress2.TabIndex = 23
        Me.ShipAddress2.Text = "ShipAddress2"
        '
        'ShipAddress1
        '
        Me.ShipAddress1.Location = New System.Drawing.Point(128, 48)
        Me.ShipAddress1.myGridFormat = Nothing
        Me.ShipAddress1.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipAddress1.myGridReadOnly = False
        Me.ShipAddress1.Name = "ShipAddress1"
        Me.ShipAddress1.Size = New System.Drawing.Size(456, 20)
        Me.ShipAddress1.TabIndex = 22
        Me.ShipAddress1.Text = "ShipAddress1"
        '
        'ShipName
        '
        Me.ShipName.Location = New System.Drawing.Point(128, 16)
        Me.ShipName.myGridFormat = Nothing
        Me.ShipName.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ShipName.myGridReadOnly = False
        Me.ShipName.Name = "ShipName"
        Me.ShipName.Size = New System.Drawing.Size(456, 20)
        Me.ShipName.TabIndex = 21
        Me.ShipName.Text = "ShipName"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 208)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 20
        Me.Label13.Text = "Ship Country"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 176)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "Ship Postal Code:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 144)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Ship Region:"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 112)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "Ship City:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "Ship Address2:"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(16, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Ship Address1 : "
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(16, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Ship Name:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CurrencyName)
        Me.TabPage3.Controls.Add(Me.CurrencyCode)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(768, 302)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Trade"
        '
        'CurrencyName
        '
        Me.CurrencyName.Location = New System.Drawing.Point(128, 48)
        Me.CurrencyName.myGridFormat = Nothing
        Me.CurrencyName.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.CurrencyName.myGridReadOnly = False
        Me.CurrencyName.Name = "CurrencyName"
        Me.CurrencyName.Size = New System.Drawing.Size(184, 20)
        Me.CurrencyName.TabIndex = 25
        Me.CurrencyName.Text = "CurrencyName"
        '
        'CurrencyCode
        '
        Me.CurrencyCode.Location = New System.Drawing.Point(128, 16)
        Me.CurrencyCode.myGridFormat = Nothing
        Me.CurrencyCode.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.CurrencyCode.myGridReadonly = False
        Me.CurrencyCode.Name = "CurrencyCode"
        Me.CurrencyCode.Size = New System.Drawing.Size(184, 20)
        Me.CurrencyCode.TabIndex = 24
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Currency Name:"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "Currency Code:"
        '
        'DataGrid1
        '
        Me.DataGrid1.AllowSorting = False
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(8, 344)
        Me.DataGrid1.myGridReadOnly = False
        Me.DataGrid1.myGridRootTable = Nothing
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(776, 208)
        Me.DataGrid1.TabIndex = 1
        '
        'SalesOrderCard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "SalesOrderCard"
        Me.Text = "Sales Order Card - Demo Application - myGrid Solution"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
