Imports System
Imports System.Data.Odbc
Module Module1

    Sub Main()
        ' The connection is set on the shared module before any table object is created;
        ' with no user name, the account running the program signs in.
        myGrid.Tables.GeneralModule.myGrid_DataConnection = New OdbcConnection("DSN=(local);Database=myGrid Solution - Demo Application")
        Dim objGetLastNumberAtAutoNumberTable As New GetLastNumberAtAutoNumberTable
        ' The code must match an AutoNumberCode row, or the run throws "Invalid AutoNumberCode".
        objGetLastNumberAtAutoNumberTable._In_Code = "OrderHead"
        objGetLastNumberAtAutoNumberTable.myGridRun()
        Console.WriteLine("LastAutoNumber: " & objGetLastNumberAtAutoNumberTable._Out_LastAutoNumber)
        Console.WriteLine("Press any key to continue")
        Console.ReadLine()
    End Sub

End Module
