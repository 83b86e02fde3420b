''' <summary>
''' Runs a console walkthrough of the Customer class against an ODBC data source. It reads the rows
''' matching a fixed CustomerCode filter forward and backward, changes the first row's code to
''' "Foo1" and writes it, then inserts and deletes a "Foo" row. Next it drops the filter, lists
''' every row, finds "Foo1" and writes the saved code back. The steps share one Customer instance
''' and the index I, so their order matters.
''' </summary>
Module Module1

    Sub Main()
        Try
            ' The connection is held in a shared field of GeneralModule rather than on the
            ' instance, and it is assigned before the Customer is created.
            myGrid.Tables.GeneralModule.myGrid_DataConnection = New System.Data.Odbc.OdbcConnection("DSN=(local);Database=myGrid Solution - Demo Application")
            Dim cust As New Customer
            Dim I As Integer
            Dim Value As String

            I = 0

            cust.myGridNoAccess = False
            cust.myGridNoDelete = False
            cust.myGridNoInsert = False
            cust.myGridNoUpdate = False

            cust.SetCurrentIndexColumn("PK_Customer", "ASC")

            ' The filter is stored under the key "FIX", which ResetFilter later uses to remove it;
            ' the expression built is CustomerCode >= 'Ol'.
            cust.SetFilter("FIX", "CustomerCode", ">=" & "'" & "Ol" & "'")

            Console.Write("Start - Get Records using FindFirst and FindNext method in the Customer instance. Press Enter to continue.")
            Console.ReadLine()
            If cust.FindFirst(myGrid.Tables.e_ReadTable.MasterTable) = True Then
                Console.WriteLine("Record " & I.ToString & ": " & cust.myGrid_DataTable.Rows(I).Item("CustomerCode"))
                While cust.FindNext(I) = True
                    I += 1
                    Console.WriteLine("Record " & I.ToString & ": " & cust.myGrid_DataTable.Rows(I).Item("CustomerCode"))
                End While
            End If
            Console.Write("End - Get Records using FindFirst and FindNext method in the Customer instance. Press Enter to continue.")
            Console.ReadLine()
            Console.WriteLine("")

            Console.Write("Start - Get Records using FindLast and FindPrev method in the Customer instance. Press Enter to continue.")
            Console.ReadLine()
            If cust.FindLast(myGrid.Tables.e_ReadTable.MasterTable) = True Then
                I = cust.myGrid_DataTable.Rows.Count - 1
                Console.WriteLine("Record " & I.ToString & ": " & cust.myGrid_DataTable.Rows(I).Item("CustomerCode"))
                While cust.FindPrev(I) = True
                    I -= 1
                    If I < 0 Then I = 0
                    Console.WriteLine("Record " & I.ToString & ": " & cust.myGrid_DataTable.Rows(I).Item("CustomerCode"))
                End While
            End If
            Console.Write("End - Get Records using FindLast and FindPrev method in the Customer instance. Press Enter to continue.")
            Console.ReadLine()
            Console.WriteLine("")

            Console.WriteLine("Start - Validation of value being changed. Press Enter to continue.")
            Console.WriteLine("Record 0: " & cust.myGrid_DataTable.Rows(0).Item("CustomerCode"))
            Console.ReadLine()
            ' The flag is raised for this one assignment only and lowered right after it. Value
            ' keeps the original code so the final step can restore it, and Rows(0) must exist.
            cust.myGridFlagColumnChanging = True
            Value = cust.myGrid_DataTable.Rows(0).Item("CustomerCode")
            cust.myGrid_DataTable.Rows(0).Item("CustomerCode") = "Foo1"
            cust.myGridFlagColumnChanging = False
            Console.WriteLine("End - Validation of value being changed. Press Enter to continue.")
            Console.ReadLine()
            Console.WriteLine("")

            Console.WriteLine("Start - Update a record to Database. Press Enter to continue.")
            Console.ReadLine()
            cust.UpdateDB(cust.myGrid_DataTable.Rows(0))
            Console.WriteLine("End - Update a record to Database. Press Enter to continue.")
            Console.ReadLine()
            Console.WriteLine("")

            Console.WriteLine("Start - insert a record to Database. Press Enter to continue.")
            Console.ReadLine()
            Dim r As DataRow
            ' The row is added to the table before CustomerCode is set, so it is already Added
            ' when the value changes and Column_Changing skips reading an Original version.
            r = cust.myGrid_DataTable.NewRow
            cust.myGrid_DataTable.Rows.Add(r)
            cust.myGridFlagColumnChanging = True
            r.Item("CustomerCode") = "Foo"
            cust.myGridFlagColumnChanging = False
            cust.InsertDB(r)
            Console.WriteLine("End - insert a record to Database. Press Enter to continue.")
            Console.ReadLine()
            Console.WriteLine("")

            Console.WriteLine("Start - Delete a record. Press Enter to continue.")
            Console.ReadLine()
            ' Deletes the same row r that the insert step created.
            cust.DeleteDB(r)
            Console.WriteLine("Delete - Delete a record. Press Enter to continue.")
            Console.ReadLine()

            ' Removing the "FIX" filter lets the next listing include rows whose CustomerCode fell
            ' outside it.
            cust.ResetFilter("FIX")
            Console.Write("Start - Get All Records in the Customer instance. Press Enter to continue.")
            Console.ReadLine()
            I = 0
            If cust.FindFirst(myGrid.Tables.e_ReadTable.MasterTable) = True Then
                Console.WriteLine("Record " & I.ToString & ": " & cust.myGrid_DataTable.Rows(I).Item("CustomerCode"))
                While cust.FindNext(I) = True
                    I += 1
                    Console.WriteLine("Record " & I.ToString & ": " & cust.myGrid_DataTable.Rows(I).Item("CustomerCode"))
                End While
            End If
            Console.Write("End - Get All Records in the Customer instance. Press Enter to continue.")
            Console.ReadLine()
            Console.WriteLine("")

            Console.Write("Start - Search a record in the Customer instance. Press Enter to continue.")
            Console.ReadLine()
            Dim rowSearch As DataRow
            ' Searches for the "Foo1" code written in the validation step; if no row is found, the
            ' empty Then branch skips the restore.
            rowSearch = cust.SearchFirstRow("CustomerCode", "Foo1", myGrid.Tables.e_TypeOfSearch.FromStart)
            If rowSearch Is Nothing Then
            Else
                Console.WriteLine("CustomerCode: " & rowSearch.Item("CustomerCode"))
                Dim Position As Integer
                Position = cust.SearchRowPosition(rowSearch)
                Console.WriteLine("Row Position in Customer instance: " & Position.ToString)
                Console.WriteLine("Record " & Position.ToString & ": " & cust.myGrid_DataTable.Rows(Position).Item("CustomerCode"))
                ' Puts the code saved in Value onto the found row and writes that row back through
                ' UpdateDB.
                rowSearch.Item("CustomerCode") = Value
                cust.UpdateDB(rowSearch)
            End If
            Console.Write("End - Search a record in the Customer instance. Press Enter to continue.")
            Console.ReadLine()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Module
