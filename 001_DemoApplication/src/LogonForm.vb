Imports System.Data.Odbc
Imports myGrid.Tables.GeneralModule

Partial Public Class LogonForm

    'Declare MDI form for reference
    Private MDIForm As MDIForm

    'Create a new form
    Public Sub New(ByVal ParamMdiForm As MDIForm)
        Me.New()

        'Assign reference
        MDIForm = ParamMdiForm

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub LogonForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These clear the placeholder texts the designer puts in the boxes.
        ServerName.Text = ""
        UserName.Text = ""
        ' Checking RadioButton1 raises its CheckedChanged handler, which disables the user name
        ' and password boxes, so the form opens in Windows sign-in mode.
        RadioButton1.Checked = True
        Password.Text = ""
        Database.Text = ""

    End Sub


    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

        UserName.Enabled = False
        Password.Enabled = False

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

        UserName.Enabled = True
        Password.Enabled = True

    End Sub

    ''' <summary>
    ''' Replaces the shared connection with a new one built from the form. It opens once to prove
    ''' the sign-in works and leaves it closed. On failure the new connection is still assigned when
    ''' the error is rethrown.
    ''' </summary>
    Private Sub Connect(ByVal ParamInitialCatalog As String)

        Dim LocalConnectionString As String
        Dim LocalException As Exception


        Try
            'Initialization
            LocalConnectionString = ""

            'Release database connection
            If myGrid_DataConnection IsNot Nothing Then
                ' The old connection is disposed first so that only one shared connection exists.
                myGrid_DataConnection.Dispose()
                myGrid_DataConnection = Nothing
            End If

            'Setup database connection - Window Integrated Security
            If RadioButton1.Checked = True Then
                ' Without an Initial Catalog the server's default database is used. This lets the
                ' drop-down list databases before one is chosen.
                If ParamInitialCatalog = "" Then
                    'Logon without initial catalog
                    LocalConnectionString = "DSN=" & ServerName.Text
                Else
                    'Logon with initial catalog
                    LocalConnectionString = "DSN=" & ServerName.Text & _
                    ";Database=" & ParamInitialCatalog
                End If
            End If

            ' Both radio buttons are on the same form, so at most one of these blocks builds the
            ' string.
            If RadioButton2.Checked = True Then

                If ParamInitialCatalog = "" Then
                    'Logon without initial catalog
                    LocalConnectionString = "DSN=" & ServerName.Text & _
                    ";Uid=" & UserName.Text & _
                    ";Pwd=" & Password.Text

                Else
                    'Logon with initial catalog
                    LocalConnectionString = "DSN=" & ServerName.Text & _
                    ";Database=" & ParamInitialCatalog & _
                    ";Uid=" & UserName.Text & _
                    ";Pwd=" & Password.Text

                End If
            End If

            'Setup database connection
            myGrid_DataConnection = New OdbcConnection(LocalConnectionString)

            'Connect the database
            myGrid_DataConnection.Open()

            'Disconnect the database
            myGrid_DataConnection.Close()

        Catch LocalException

            ' Callers show the message and discard the connection.
            Throw LocalException

        End Try

    End Sub

    Private Sub TestConnection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TestConnection.Click

        Try
            Connect(Database.Text)
        Catch LocalException As Exception
            'Display error message
            MessageBox.Show(LocalException.Message)

            'Remove database connection
            If myGrid_DataConnection IsNot Nothing Then myGrid_DataConnection.Dispose()
            myGrid_DataConnection = Nothing

            Exit Sub
        End Try
        MessageBox.Show("Success")
    End Sub

    Private Sub Ok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ok.Click

        Try
            Connect(Database.Text)
        Catch LocalException As Exception
            'Display error message
            MessageBox.Show(LocalException.Message)

            'Remove database connection
            If myGrid_DataConnection IsNot Nothing Then myGrid_DataConnection.Dispose()
            myGrid_DataConnection = Nothing

            Exit Sub
        End Try
        ' The form closes only on success, leaving the shared connection assigned but closed.
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel.Click

        Me.Close()

    End Sub

    Private Sub Database_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Database.DropDown

        Dim LocalSQLText As String
        Dim LocalCommand As OdbcCommand
        Dim LocalDataReader As OdbcDataReader

        ' The list is rebuilt on every drop-down, so it follows the current server and sign-in.
        Try
            'Clear items
            Database.Items.Clear()

            'Connect to server without initial catalog
            Connect("")
        Catch LocalException As Exception
            'Display error message
            MessageBox.Show(LocalException.Message)

            'Remove database connection
            If myGrid_DataConnection IsNot Nothing Then myGrid_DataConnection.Dispose()
            myGrid_DataConnection = Nothing

            Exit Sub

        End Try

        'Create command for all databases on the server
        LocalSQLText = "Select name from sysdatabases"

        ' Connect leaves the connection closed, so it is reopened below before the reader runs.
        LocalCommand = New OdbcCommand(LocalSQLText, myGrid_DataConnection)
        LocalCommand.Transaction = myGrid_DataTransaction

        'Connect the database
        myGrid_DataConnection.Open()

        'Retrieve all databases
        LocalDataReader = LocalCommand.ExecuteReader()

        'Loop for each database
        While LocalDataReader.Read()
            'Add database to the drop down list
            Database.Items.Add(LocalDataReader.GetString(0))
        End While

        'Close the reader
        LocalDataReader.Close()

        'Disconnect from the database
        myGrid_DataConnection.Close()

    End Sub
End Class
