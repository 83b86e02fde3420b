Imports ConsoleApplication___RootTable_Class
Imports AutoNumber = ConsoleApplicationBusinessLogicClass.AutoNumber

''' <summary>
''' The 005 console's walk over RootTable, and the rules it rests on: filters, order, paging at
''' both ends, rights, concurrency, transactions and the Column_Changing flag.
''' </summary>
Public Class RootTableTests

    ''' <summary>
    ''' Collects everything the tables' hooks print to the console.
    ''' </summary>
    Private myOutput As IO.StringWriter

    Public Sub New()
        TestDatabase.Connect()
        myOutput = New IO.StringWriter()
        Console.SetOut(myOutput)
        ' Gives console reads 200 empty lines so any read returns at once instead of waiting for
        ' input.
        Console.SetIn(New IO.StringReader(New String(ControlChars.Lf, 200)))
    End Sub

    Private Shared Sub AddCustomers(ByVal ParamArray codes() As String)
        For Each code As String In codes
            ' Each code is spliced into its own INSERT, so only plain test codes belong here.
            TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO Customer (CustomerCode) VALUES ('" & code & "')")
        Next
    End Sub

    Private Shared Sub AddAutoNumbers(ByVal ParamArray codes() As String)
        For Each code As String In codes
            TestDatabase.Mariadb(TestDatabase.Name, "INSERT INTO AutoNumber (AutoNumberCode) VALUES ('" & code & "')")
        Next
    End Sub

    ''' <summary>
    ''' Joins one column of the loaded rows in table order, the form the assertions compare.
    ''' </summary>
    Private Shared Function Codes(ByVal table As myGrid.Tables.RootTable, ByVal column As String) As String
        Dim list As New List(Of String)
        For Each row As DataRow In table.myGrid_DataTable.Rows
            list.Add(CStr(row(column)))
        Next
        Return String.Join(",", list)
    End Function

    <Fact>
    Public Sub ConsoleWalkFindsChangesAndRestoresCustomers()
        AddCustomers("Alpha", "Oscar", "Mike", "Papa", "Zulu")
        Dim cust As New Customer
        cust.SetCurrentIndexColumn("PK_Customer", "ASC")
        ' Ordered by PK_Customer, i.e. insertion order; >= 'Ol' keeps Oscar, Papa and Zulu and
        ' drops Alpha and Mike.
        cust.SetFilter("FIX", "CustomerCode", ">='Ol'")
        Dim I As Integer = 0
        Assert.True(cust.FindFirst(myGrid.Tables.e_ReadTable.MasterTable))
        ' FindNext(I) stays true while a row follows row I, so the loop ends with every filtered
        ' row loaded.
        While cust.FindNext(I)
            I += 1
        End While
        Assert.Equal("Oscar,Papa,Zulu", Codes(cust, "CustomerCode"))
        Assert.True(cust.FindLast(myGrid.Tables.e_ReadTable.MasterTable))
        ' FindLast already loaded every filtered row, so nothing precedes row 0.
        Assert.False(cust.FindPrev(0))

        ' Keeps Oscar so the walk can put it back at the end.
        Dim value As String = CStr(cust.myGrid_DataTable.Rows(0)("CustomerCode"))
        ' The flag is on only for the assignment, so the Column_Changing hook prints the original
        ' value before UpdateDB saves Foo1.
        cust.myGridFlagColumnChanging = True
        cust.myGrid_DataTable.Rows(0)("CustomerCode") = "Foo1"
        cust.myGridFlagColumnChanging = False
        cust.UpdateDB(cust.myGrid_DataTable.Rows(0))
        Dim r As DataRow = cust.myGrid_DataTable.NewRow()
        cust.myGrid_DataTable.Rows.Add(r)
        cust.myGridFlagColumnChanging = True
        r("CustomerCode") = "Foo"
        cust.myGridFlagColumnChanging = False
        cust.InsertDB(r)
        ' The inserted row's PK_Customer is read back to find it in the database.
        Assert.Equal("Foo", QueryCodes("SELECT CustomerCode FROM Customer WHERE PK_Customer = " & r("PK_Customer").ToString())(0))
        cust.DeleteDB(r)

        cust.ResetFilter("FIX")
        cust.FindFirst(myGrid.Tables.e_ReadTable.MasterTable)
        ' Without the filter all five rows load in PK order, with Oscar now Foo1.
        Assert.Equal("Alpha,Foo1,Mike,Papa,Zulu", Codes(cust, "CustomerCode"))
        Dim rowSearch As DataRow = cust.SearchFirstRow("CustomerCode", "Foo1", myGrid.Tables.e_TypeOfSearch.FromStart)
        Assert.Equal(1, cust.SearchRowPosition(rowSearch))
        rowSearch("CustomerCode") = value
        ' The restore runs without the flag, so no Column_Changing output comes from it.
        cust.UpdateDB(rowSearch)

        Dim output As String = myOutput.ToString()
        Assert.Contains("Original = Oscar", output)
        Assert.Contains("CustomerCode (Original) = Oscar", output)
        Assert.Contains("Enter Pre_OnInsert.", output)
        Assert.Contains("Enter Post_OnDelete.", output)
        ' After the walk the database holds the original five codes again.
        Assert.Equal("Alpha,Oscar,Mike,Papa,Zulu", String.Join(",", QueryCodes("SELECT CustomerCode FROM Customer ORDER BY PK_Customer")))
    End Sub

    Private Shared Function QueryCodes(ByVal sql As String) As List(Of String)
        Dim list As New List(Of String)
        ' Opens its own ODBC connection and reads the first column of each row as text.
        Using connection As New OdbcConnection("DSN=(local);Database=" & TestDatabase.Name)
            connection.Open()
            Using reader As OdbcDataReader = New OdbcCommand(sql, connection).ExecuteReader()
                While reader.Read()
                    list.Add(reader.GetString(0))
                End While
            End Using
        End Using
        Return list
    End Function

    <Fact>
    Public Sub FiltersTakePlainValuesAndCallersConditions()
        AddAutoNumbers("A", "B", "C", "D")
        Dim table As New AutoNumber
        ' A bare value acts as an equality test.
        table.SetFilter("ONE", "AutoNumberCode", "C")
        table.FindFirst(myGrid.Tables.e_ReadTable.MasterTable)
        Assert.Equal("C", Codes(table, "AutoNumberCode"))

        ' Reusing the name ONE replaces that filter; TWO adds a second one, and both apply
        ' together: >= 'B' and <> 'C' leave B and D.
        table.SetFilter("ONE", "AutoNumberCode", ">='B'")
        table.SetFilter("TWO", "AutoNumberCode", "<> 'C'")
        table.FindFirst(myGrid.Tables.e_ReadTable.MasterTable)
        Assert.Equal("B,D", Codes(table, "AutoNumberCode"))

        table.ResetFilter("TWO")
        table.FindFirst(myGrid.Tables.e_ReadTable.MasterTable)
        Assert.Equal("B,C,D", Codes(table, "AutoNumberCode"))
        ' With TWO reset, ONE alone now matches A.
        table.SetFilter("ONE", "AutoNumberCode", "LIKE 'A%'")
        table.FindFirst(myGrid.Tables.e_ReadTable.MasterTable)
        Assert.Equal("A", Codes(table, "AutoNumberCode"))
    End Sub

    <Fact>
    Public Sub ReadingOrderFollowsTheIndexColumn()
        AddAutoNumbers("B", "C", "A")
        Dim table As New AutoNumber
        table.FindFirst(myGrid.Tables.e_ReadTable.MasterTable)
        ' With no index column set, rows come back in insertion order.
        Assert.Equal("B,C,A", Codes(table, "AutoNumberCode"))
        table.SetCurrentIndexColumn("AutoNumberCode", "ASC")
        ' A count of 2 loads only the first two rows in ascending order.
        table.FindFirst(2)
        Assert.Equal("A,B", Codes(table, "AutoNumberCode"))
        table.SetCurrentIndexColumn("AutoNumberCode", "DESC")
        table.FindFirst(myGrid.Tables.e_ReadTable.MasterTable)
        Assert.Equal("C,B,A", Codes(table, "AutoNumberCode"))
        ' Under DESC order C,B,A the last two rows are B and A.
        table.FindLast(2)
        Assert.Equal("B,A", Codes(table, "AutoNumberCode"))
    End Sub

    <Fact>
    Public Sub FindNextAndFindPrevReadBeyondTheLoadedRows()
        AddAutoNumbers("A", "B", "C", "D")
        Dim table As New AutoNumber
        table.SetCurrentIndexColumn("AutoNumberCode", "ASC")
        table.FindFirst(2)
        ' Row 1 is already loaded, so this is true without reading more.
        Assert.True(table.FindNext(0))
        Assert.Equal("A,B", Codes(table, "AutoNumberCode"))
        ' Past the last loaded row it reads one more row, C.
        Assert.True(table.FindNext(1))
        Assert.Equal("A,B,C", Codes(table, "AutoNumberCode"))
        Assert.True(table.FindNext(2))
        ' Nothing follows D, so it returns false and adds nothing.
        Assert.False(table.FindNext(3))
        Assert.Equal("A,B,C,D", Codes(table, "AutoNumberCode"))

        table.FindLast(2)
        ' FindLast(2) loaded C and D; row 0 already exists before row 1, so nothing is read.
        Assert.True(table.FindPrev(1))
        Assert.Equal("C,D", Codes(table, "AutoNumberCode"))
        ' Before row 0 it reads one earlier row and puts it first.
        Assert.True(table.FindPrev(0))
        Assert.Equal("B,C,D", Codes(table, "AutoNumberCode"))
        Assert.True(table.FindPrev(0))
        ' A is first in the index, so nothing precedes it.
        Assert.False(table.FindPrev(0))
        Assert.Equal("A,B,C,D", Codes(table, "AutoNumberCode"))
    End Sub

    <Fact>
    Public Sub RightsRefuseReadsAndChanges()
        AddAutoNumbers("A")
        Dim table As New AutoNumber
        table.FindFirst(1)
        Dim row As DataRow = table.myGrid_DataTable.Rows(0)
        table.myGridNoAccess = True
        ' NoAccess refuses reading, not just changes.
        Assert.Throws(Of Exception)(Function() table.FindFirst(1))
        table.myGridNoUpdate = True
        row("Description") = "changed"
        Assert.Throws(Of Exception)(Sub() table.UpdateDB(row))
        table.myGridNoDelete = True
        Assert.Throws(Of Exception)(Sub() table.DeleteDB(row))
        table.myGridNoInsert = True
        Dim added As DataRow = table.myGrid_DataTable.NewRow()
        added("AutoNumberCode") = "B"
        Assert.Throws(Of Exception)(Sub() table.InsertDB(added))
        ' The lone row keeps its empty description and no B was inserted, so each refusal left the
        ' database untouched.
        Assert.Equal(1L, CLng(TestDatabase.Scalar("SELECT COUNT(*) FROM AutoNumber WHERE Description = ''")))
    End Sub

    <Fact>
    Public Sub RowChangedUnderneathThrowsConcurrencyException()
        AddAutoNumbers("A")
        Dim table As New AutoNumber
        table.FindFirst(1)
        Dim row As DataRow = table.myGrid_DataTable.Rows(0)
        ' Changes the row behind the loaded copy, so both the update and the delete below fail
        ' with DBConcurrencyException and the other write stays.
        TestDatabase.Mariadb(TestDatabase.Name, "UPDATE AutoNumber SET LastNo = 7")
        row("Description") = "mine"
        Assert.Throws(Of DBConcurrencyException)(Sub() table.UpdateDB(row))
        Assert.Throws(Of DBConcurrencyException)(Sub() table.DeleteDB(row))
        Assert.Equal(7, CInt(TestDatabase.Scalar("SELECT LastNo FROM AutoNumber")))
    End Sub

    Private Class FailingLogic
        Inherits myGrid.Tables.BusinessLogic
        ''' <summary>
        ''' Inserts a row and then throws inside the logic, to show the insert does not survive the
        ''' failure.
        ''' </summary>
        Protected Overrides Sub myGridBusinessLogic()
            Dim table As New AutoNumber
            Dim row As DataRow = table.myGrid_DataTable.NewRow()
            row("AutoNumberCode") = "X"
            table.myGrid_DataTable.Rows.Add(row)
            table.InsertDB(row)
            Throw New InvalidOperationException("fails after the insert")
        End Sub
    End Class

    <Fact>
    Public Sub BusinessLogicRollsBackOnError()
        ' myGridRun passes the error on after undoing the insert: the table is empty and the
        ' shared transaction is back to Nothing.
        Assert.Throws(Of InvalidOperationException)(Sub() Call New FailingLogic().myGridRun())
        Assert.Equal(0L, CLng(TestDatabase.Scalar("SELECT COUNT(*) FROM AutoNumber")))
        Assert.Null(myGrid.Tables.GeneralModule.myGrid_DataTransaction)
    End Sub

    <Fact>
    Public Sub ColumnChangingRunsOnlyWhileTheFlagIsSet()
        AddCustomers("Oscar")
        Dim cust As New Customer
        cust.FindFirst(1)
        ' With the flag off the Column_Changing hook prints nothing.
        cust.myGrid_DataTable.Rows(0)("CustomerCode") = "Foo"
        Assert.DoesNotContain("Enter Column_Changing", myOutput.ToString())
        cust.myGridFlagColumnChanging = True
        cust.myGrid_DataTable.Rows(0)("CustomerCode") = "Foo1"
        ' With the flag on the hook runs and prints the proposed value.
        Assert.Contains("e.ProposedValue = Foo1", myOutput.ToString())
    End Sub

End Class
