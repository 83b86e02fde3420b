Partial Class CustomerCard

    Friend WithEvents TabControl1 As myGrid.Controls.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As myGrid.Controls.Label
    Friend WithEvents Label2 As myGrid.Controls.Label
    Friend WithEvents Label3 As myGrid.Controls.Label
    Friend WithEvents Label4 As myGrid.Controls.Label
    Friend WithEvents Label5 As myGrid.Controls.Label
    Friend WithEvents Label6 As myGrid.Controls.Label
    Friend WithEvents Label7 As myGrid.Controls.Label
    Friend WithEvents Label8 As myGrid.Controls.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As myGrid.Controls.Label
    Friend WithEvents Label10 As myGrid.Controls.Label
    Friend WithEvents Label22 As myGrid.Controls.Label
    Friend WithEvents Label11 As myGrid.Controls.Label
    Friend WithEvents Label12 As myGrid.Controls.Label
    Friend WithEvents Label21 As myGrid.Controls.Label
    Friend WithEvents LastUpdateStamp As myGrid.Controls.TextBox
    Friend WithEvents Label20 As myGrid.Controls.Label
    Friend WithEvents Label19 As myGrid.Controls.Label
    Friend WithEvents Label13 As myGrid.Controls.Label
    Friend WithEvents CurrencyName As myGrid.Controls.TextBox
    Friend WithEvents Label18 As myGrid.Controls.Label
    Friend WithEvents CurrencyCode As myGrid.Controls.TextBoxButton
    Friend WithEvents Label17 As myGrid.Controls.Label
    Friend WithEvents Label16 As myGrid.Controls.Label
    Friend WithEvents Label15 As myGrid.Controls.Label
    Friend WithEvents Label14 As myGrid.Controls.Label

    Friend WithEvents Address1 As myGrid.Controls.TextBox
    Friend WithEvents CustomerCode As myGrid.Controls.TextBox
    Friend WithEvents SalesPersonCode As myGrid.Controls.TextBoxButton
    Friend WithEvents SalesPersonName As myGrid.Controls.TextBox
    Friend WithEvents Label26 As myGrid.Controls.Label
    Friend WithEvents Label25 As myGrid.Controls.Label
    Friend WithEvents Phone As myGrid.Controls.TextBox
    Friend WithEvents Label24 As myGrid.Controls.Label
    Friend WithEvents Fax As myGrid.Controls.TextBox
    Friend WithEvents Email As myGrid.Controls.TextBox
    Friend WithEvents ShipPhone As myGrid.Controls.TextBox
    Friend WithEvents ShipFax As myGrid.Controls.TextBox
    Friend WithEvents ShipName As myGrid.Controls.TextBox
    Friend WithEvents ShipAddress1 As myGrid.Controls.TextBox
    Friend WithEvents ShipAddress2 As myGrid.Controls.TextBox
    Friend WithEvents ShipCity As myGrid.Controls.TextBox
    Friend WithEvents ShipRegion As myGrid.Controls.TextBox
    Friend WithEvents ShipPostalCode As myGrid.Controls.TextBox
    Friend WithEvents ShipCountry As myGrid.Controls.TextBox
    Friend WithEvents CompanyName1 As myGrid.Controls.TextBox
    Friend WithEvents Label23 As myGrid.Controls.Label
    Friend WithEvents NoOfSalesOrder As myGrid.Controls.TextBoxButton
    Friend WithEvents Address2 As myGrid.Controls.TextBox
    Friend WithEvents City As myGrid.Controls.TextBox
    Friend WithEvents Region1 As myGrid.Controls.TextBox
    Friend WithEvents PostalCode As myGrid.Controls.TextBox
    Friend WithEvents Country As myGrid.Controls.TextBox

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
        Me.TabControl1 = New myGrid.Controls.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.LastUpdateStamp = New myGrid.Controls.TextBox
        Me.SalesPersonName = New myGrid.Controls.TextBox
        Me.SalesPersonCode = New myGrid.Controls.TextBoxButton
        Me.Country = New myGrid.Controls.TextBox
        Me.PostalCode = New myGrid.Controls.TextBox
        Me.Region1 = New myGrid.Controls.TextBox
        Me.City = New myGrid.Controls.TextBox
        Me.Address2 = New myGrid.Controls.TextBox
        Me.Address1 = New myGrid.Controls.TextBox
        Me.CompanyName1 = New myGrid.Controls.TextBox
        Me.CustomerCode = New myGrid.Controls.TextBox
        Me.Label26 = New myGrid.Controls.Label
        Me.Label25 = New myGrid.Controls.Label
        Me.Label24 = New myGrid.Controls.Label
        Me.Label23 = New myGrid.Controls.Label
        Me.Label8 = New myGrid.Controls.Label
        Me.Label7 = New myGrid.Controls.Label
        Me.Label6 = New myGrid.Controls.Label
        Me.Label5 = New myGrid.Controls.Label
        Me.Label4 = New myGrid.Controls.Label
        Me.Label3 = New myGrid.Controls.Label
        Me.Label2 = New myGrid.Controls.Label
        Me.Label1 = New myGrid.Controls.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.ShipFax = New myGrid.Controls.TextBox
        Me.ShipPhone = New myGrid.Controls.TextBox
        Me.Email = New myGrid.Controls.TextBox
        Me.Fax = New myGrid.Controls.TextBox
        Me.Phone = New myGrid.Controls.TextBox
        Me.Label19 = New myGrid.Controls.Label
        Me.Label20 = New myGrid.Controls.Label
        Me.Label11 = New myGrid.Controls.Label
        Me.Label10 = New myGrid.Controls.Label
        Me.Label9 = New myGrid.Controls.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ShipCountry = New myGrid.Controls.TextBox
        Me.ShipPostalCode = New myGrid.Controls.TextBox
        Me.ShipRegion = New myGrid.Controls.TextBox
        Me.ShipCity = New myGrid.Controls.TextBox
        Me.ShipAddress2 = New myGrid.Controls.TextBox
        Me.ShipAddress1 = New myGrid.Controls.TextBox
        Me.ShipName = New myGrid.Controls.TextBox
        Me.Label13 = New myGrid.Controls.Label
        Me.Label14 = New myGrid.Controls.Label
        Me.Label15 = New myGrid.Controls.Label
        Me.Label16 = New myGrid.Controls.Label
        Me.Label17 = New myGrid.Controls.Label
        Me.Label18 = New myGrid.Controls.Label
        Me.Label12 = New myGrid.Controls.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.CurrencyName = New myGrid.Controls.TextBox
        Me.CurrencyCode = New myGrid.Controls.TextBoxButton
        Me.Label21 = New myGrid.Controls.Label
        Me.Label22 = New myGrid.Controls.Label
        Me.NoOfSalesOrder = New myGrid.Controls.TextBoxButton
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.myGridReadOnly = False
        Me.TabControl1.myGridRootTable = Nothing
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(608, 296)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.NoOfSalesOrder)
        Me.TabPage1.Controls.Add(Me.LastUpdateStamp)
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
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(600, 270)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        '
        'LastUpdateStamp
        '
        Me.LastUpdateStamp.myGridFormat = Nothing
        Me.LastUpdateStamp.Location = New System.Drawing.Point(400, 208)
        Me.LastUpdateStamp.Name = "LastUpdateStamp"
        Me.LastUpdateStamp.Size = New System.Drawing.Size(184, 20)
        Me.LastUpdateStamp.TabIndex = 22
        Me.LastUpdateStamp.Text = "LastUpdateStamp"
        '
        'SalesPersonName
        '
        Me.SalesPersonName.myGridFormat = Nothing
        Me.SalesPersonName.Location = New System.Drawing.Point(400, 176)
        Me.SalesPersonName.Name = "SalesPersonName"
        Me.SalesPersonName.Size = New System.Drawing.Size(184, 20)
        Me.SalesPersonName.TabIndex = 20
        Me.SalesPersonName.Text = "SalesPersonName"
        '
        'SalesPersonCode
        '
        Me.SalesPersonCode.myGridFormat = Nothing
        Me.SalesPersonCode.Location = New System.Drawing.Point(400, 144)
        Me.SalesPersonCode.Name = "SalesPersonCode"
        Me.SalesPersonCode.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.SalesPersonCode.myGridReadonly = False
        Me.SalesPersonCode.Size = New System.Drawing.Size(184, 20)
        Me.SalesPersonCode.TabIndex = 21
        '
        'Country
        '
        Me.Country.myGridFormat = Nothing
        Me.Country.Location = New System.Drawing.Point(128, 240)
        Me.Country.Name = "Country"
        Me.Country.Size = New System.Drawing.Size(120, 20)
        Me.Country.TabIndex = 19
        Me.Country.Text = "Country"
        '
        'PostalCode
        '
        Me.PostalCode.myGridFormat = Nothing
        Me.PostalCode.Location = New System.Drawing.Point(128, 208)
        Me.PostalCode.Name = "PostalCode"
        Me.PostalCode.Size = New System.Drawing.Size(120, 20)
        Me.PostalCode.TabIndex = 18
        Me.PostalCode.Text = "PostalCode"
        '
        'Region1
        '
        Me.Region1.myGridFormat = Nothing
        Me.Region1.Location = New System.Drawing.Point(128, 176)
        Me.Region1.Name = "Region1"
        Me.Region1.Size = New System.Drawing.Size(120, 20)
        Me.Region1.TabIndex = 17
        Me.Region1.Text = "Region"
        '
        'City
        '
        Me.City.myGridFormat = Nothing
        Me.City.Location = New System.Drawing.Point(128, 144)
        Me.City.Name = "City"
        Me.City.Size = New System.Drawing.Size(120, 20)
        Me.City.TabIndex = 16
        Me.City.Text = "City"
        '
        'Address2
        '
        Me.Address2.myGridFormat = Nothing
        Me.Address2.Location = New System.Drawing.Point(128, 112)
        Me.Address2.Name = "Address2"
        Me.Address2.Size = New System.Drawing.Size(456, 20)
        Me.Address2.TabIndex = 15
        Me.Address2.Text = "Address2"
        '
        'Address1
        '
        Me.Address1.myGridFormat = Nothing
        Me.Address1.Location = New System.Drawing.Point(128, 80)
        Me.Address1.Name = "Address1"
        Me.Address1.Size = New System.Drawing.Size(456, 20)
        Me.Address1.TabIndex = 14
        Me.Address1.Text = "Address1"
        '
        'CompanyName1
        '
        Me.CompanyName1.myGridFormat = Nothing
        Me.CompanyName1.Location = New System.Drawing.Point(128, 48)
        Me.CompanyName1.Name = "CompanyName1"
        Me.CompanyName1.Size = New System.Drawing.Size(456, 20)
        Me.CompanyName1.TabIndex = 13
        Me.CompanyName1.Text = "CompanyName"
        '
        'CustomerCode
        '
        Me.CustomerCode.myGridFormat = Nothing
        Me.CustomerCode.Location = New System.Drawing.Point(128, 16)
        Me.CustomerCode.Name = "CustomerCode"
        Me.CustomerCode.Size = New System.Drawing.Size(120, 20)
        Me.CustomerCode.TabIndex = 12
        Me.CustomerCode.Text = "CustomerCode"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(280, 240)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "No of Sales Order:"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(280, 208)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(112, 23)
        Me.Label25.TabIndex = 10
        Me.Label25.Text = "Last Update Stamp:"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(280, 176)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(112, 23)
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "Sales Person Name:"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(280, 144)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(112, 23)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Sales Person Code:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 240)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Country"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Postal Code:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Region:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "City:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Address2:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Address1 : "
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Company Name:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Customer Code:"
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
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(600, 270)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Communication"
        '
        'ShipFax
        '
        Me.ShipFax.myGridFormat = Nothing
        Me.ShipFax.Location = New System.Drawing.Point(128, 144)
        Me.ShipFax.Name = "ShipFax"
        Me.ShipFax.Size = New System.Drawing.Size(120, 20)
        Me.ShipFax.TabIndex = 17
        Me.ShipFax.Text = "ShipFax"
        '
        'ShipPhone
        '
        Me.ShipPhone.myGridFormat = Nothing
        Me.ShipPhone.Location = New System.Drawing.Point(128, 112)
        Me.ShipPhone.Name = "ShipPhone"
        Me.ShipPhone.Size = New System.Drawing.Size(120, 20)
        Me.ShipPhone.TabIndex = 16
        Me.ShipPhone.Text = "ShipPhone"
        '
        'Email
        '
        Me.Email.myGridFormat = Nothing
        Me.Email.Location = New System.Drawing.Point(128, 80)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(120, 20)
        Me.Email.TabIndex = 15
        Me.Email.Text = "Email"
        '
        'Fax
        '
        Me.Fax.myGridFormat = Nothing
        Me.Fax.Location = New System.Drawing.Point(128, 48)
        Me.Fax.Name = "Fax"
        Me.Fax.Size = New System.Drawing.Size(120, 20)
        Me.Fax.TabIndex = 14
        Me.Fax.Text = "Fax"
        '
        'Phone
        '
        Me.Phone.myGridFormat = Nothing
        Me.Phone.Location = New System.Drawing.Point(128, 16)
        Me.Phone.Name = "Phone"
        Me.Phone.Size = New System.Drawing.Size(120, 20)
        Me.Phone.TabIndex = 13
        Me.Phone.Text = "Phone"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 144)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Ship Fax:"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 112)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Ship Phone:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Email:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Fax:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Phone:"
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
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(600, 270)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Shipment"
        '
        'ShipCountry
        '
        Me.ShipCountry.myGridFormat = Nothing
        Me.ShipCountry.Location = New System.Drawing.Point(128, 208)
        Me.ShipCountry.Name = "ShipCountry"
        Me.ShipCountry.Size = New System.Drawing.Size(120, 20)
        Me.ShipCountry.TabIndex = 20
        Me.ShipCountry.Text = "ShipCountry"
        '
        'ShipPostalCode
        '
        Me.ShipPostalCode.myGridFormat = Nothing
        Me.ShipPostalCode.Location = New System.Drawing.Point(128, 176)
        Me.ShipPostalCode.Name = "ShipPostalCode"
        Me.ShipPostalCode.Size = New System.Drawing.Size(120, 20)
        Me.ShipPostalCode.TabIndex = 19
        Me.ShipPostalCode.Text = "ShipPostalCode"
        '
        'ShipRegion
        '
        Me.ShipRegion.myGridFormat = Nothing
        Me.ShipRegion.Location = New System.Drawing.Point(128, 144)
        Me.ShipRegion.Name = "ShipRegion"
        Me.ShipRegion.Size = New System.Drawing.Size(120, 20)
        Me.ShipRegion.TabIndex = 18
        Me.ShipRegion.Text = "ShipRegion"
        '
        'ShipCity
        '
        Me.ShipCity.myGridFormat = Nothing
        Me.ShipCity.Location = New System.Drawing.Point(128, 112)
        Me.ShipCity.Name = "ShipCity"
        Me.ShipCity.Size = New System.Drawing.Size(120, 20)
        Me.ShipCity.TabIndex = 17
        Me.ShipCity.Text = "ShipCity"
        '
        'ShipAddress2
        '
        Me.ShipAddress2.myGridFormat = Nothing
        Me.ShipAddress2.Location = New System.Drawing.Point(128, 80)
        Me.ShipAddress2.Name = "ShipAddress2"
        Me.ShipAddress2.Size = New System.Drawing.Size(456, 20)
        Me.ShipAddress2.TabIndex = 16
        Me.ShipAddress2.Text = "ShipAddress2"
        '
        'ShipAddress1
        '
        Me.ShipAddress1.myGridFormat = Nothing
        Me.ShipAddress1.Location = New System.Drawing.Point(128, 48)
        Me.ShipAddress1.Name = "ShipAddress1"
        Me.ShipAddress1.Size = New System.Drawing.Size(456, 20)
        Me.ShipAddress1.TabIndex = 15
        Me.ShipAddress1.Text = "ShipAddress1"
        '
        'ShipName
        '
        Me.ShipName.myGridFormat = Nothing
        Me.ShipName.Location = New System.Drawing.Point(128, 16)
        Me.ShipName.Name = "ShipName"
        Me.ShipName.Size = New System.Drawing.Size(456, 20)
        Me.ShipName.TabIndex = 14
        Me.ShipName.Text = "ShipName"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 208)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Ship Country"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(16, 176)
        Me.Label14.Name = "Label14"
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Ship Postal Code:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(16, 144)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Ship Region:"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(16, 112)
        Me.Label16.Name = "Label16"
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Ship City:"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Ship Address2:"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(16, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Ship Address1 : "
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(16, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Ship Name:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CurrencyName)
        Me.TabPage3.Controls.Add(Me.CurrencyCode)
        Me.TabPage3.Controls.Add(Me.Label21)
        Me.TabPage3.Controls.Add(Me.Label22)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(600, 270)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Trade"
        '
        'CurrencyName
        '
        Me.CurrencyName.myGridFormat = Nothing
        Me.CurrencyName.Location = New System.Drawing.Point(128, 48)
        Me.CurrencyName.Name = "CurrencyName"
        Me.CurrencyName.Size = New System.Drawing.Size(184, 20)
        Me.CurrencyName.TabIndex = 23
        Me.CurrencyName.Text = "CurrencyName"
        '
        'CurrencyCode
        '
        Me.CurrencyCode.myGridFormat = Nothing
        Me.CurrencyCode.Location = New System.Drawing.Point(128, 16)
        Me.CurrencyCode.Name = "CurrencyCode"
        Me.CurrencyCode.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.CurrencyCode.myGridReadonly = False
        Me.CurrencyCode.Size = New System.Drawing.Size(184, 20)
        Me.CurrencyCode.TabIndex = 22
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(16, 48)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Currency Name:"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Currency Code:"
        '
        'NoOfSalesOrder
        '
        Me.NoOfSalesOrder.myGridFormat = Nothing
        Me.NoOfSalesOrder.Location = New System.Drawing.Point(400, 240)
        Me.NoOfSalesOrder.Name = "NoOfSalesOrder"
        Me.NoOfSalesOrder.myGridPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.NoOfSalesOrder.myGridReadonly = False
        Me.NoOfSalesOrder.Size = New System.Drawing.Size(72, 20)
        Me.NoOfSalesOrder.TabIndex = 23
        '
        'CustomerCard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 310)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "CustomerCard"
        Me.Text = "Customer Card - Demo Application - myGrid Solution"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
