<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests' own database, loaded from database/schema.sql, so the demo database is left alone.
''' </summary>
Public Module TestDatabase
    Public Const Name As String = "mygrid_tests"
    Private myLoaded As Boolean

    ''' <summary>
    ''' Points the framework at a fresh copy of the test database, emptied of all but the schema.
    ''' </summary>
    Public Sub Connect()
        If Not myLoaded Then
            Mariadb("", "DROP DATABASE IF EXISTS " & Name & "; CREATE DATABASE " & Name)
            Mariadb(Name, IO.File.ReadAllText(IO.Path.Combine(RepoRoot(), "database", "schema.sql")))
            myLoaded = True
        End If
        Mariadb(Name, "DELETE FROM AutoNumber; DELETE FROM Currency; DELETE FROM Customer; DELETE FROM OrderHeader; DELETE FROM OrderDetail; DELETE FROM Product; DELETE FROM SalesPerson; DELETE FROM SecurityRole")
        myGrid.Tables.GeneralModule.myGrid_DataTransaction = Nothing
        myGrid.Tables.GeneralModule.myGrid_DataConnection = New OdbcConnection("DSN=(local);Database=" & Name)
    End Sub

    ''' <summary>
    ''' Runs SQL in the test database through the mariadb client.
    ''' </summary>
    Public Sub Mariadb(ByVal database As String, ByVal sql As String)
        Dim info As New ProcessStartInfo("mariadb", If(database = "", "", database))
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardError = True
        Using process As Process = Process.Start(info)
            process.StandardInput.Write(sql)
            process.StandardInput.Close()
            Dim errors As String = process.StandardError.ReadToEnd()
            process.WaitForExit()
            If process.ExitCode <> 0 Then Throw New Exception(errors)
        End Using
    End Sub

    ''' <summary>
    ''' The first value of a query in the test database.
    ''' </summary>
    Public Function Scalar(ByVal sql As String) As Object
        Using connection As New OdbcConnection("DSN=(local);Database=" & Name)
            connection.Open()
            Return New OdbcCommand(sql, connection).ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Runs ParamAction on a thread of its own while another session changes rows by ParamSql, and
    ''' commits that change only once ParamAction waits for those rows. False when ParamAction has
    ''' not ended within ten seconds.
    ''' </summary>
    Public Function RunWhileChanged(ByVal ParamSql As String, ByVal ParamAction As Action) As Boolean
        Using other As New OdbcConnection("DSN=(local);Database=" & Name)
            other.Open()
            Dim transaction As OdbcTransaction = other.BeginTransaction()
            Call New OdbcCommand(ParamSql, other, transaction).ExecuteNonQuery()
            Dim failure As Exception = Nothing
            Dim worker As New Threading.Thread(Sub()
                                                   Try
                                                       ParamAction()
                                                   Catch ex As Exception
                                                       failure = ex
                                                   End Try
                                               End Sub)
            worker.Start()
            While worker.IsAlive AndAlso CLng(Scalar("SELECT COUNT(*) FROM information_schema.PROCESSLIST WHERE STATE = 'Updating'")) = 0
                Threading.Thread.Sleep(20)
            End While
            transaction.Commit()
            Dim ended As Boolean = worker.Join(10000)
            If Not ended Then worker.Abort()
            If failure IsNot Nothing Then Throw failure
            Return ended
        End Using
    End Function

    Private Function RepoRoot() As String
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        While Not IO.File.Exists(IO.Path.Combine(folder, "database", "schema.sql"))
            folder = IO.Path.GetDirectoryName(folder.TrimEnd(IO.Path.DirectorySeparatorChar))
        End While
        Return folder
    End Function
End Module
