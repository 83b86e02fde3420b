' Business-logic step that hands out the next number from the auto-number counter named by
' _In_Code. It loads that AutoNumber row, raises LastNo by one and saves it, retrying on
' concurrency conflicts. It then reports the new number and its text form through the _Out_
' fields. Callers set _In_Code before running the logic and read the outputs afterwards.
Imports System
Imports System.Data
Imports System.Data.SqlClient


Public Class GetLastNumberAtAutoNumberTable
    Inherits myGrid.Tables.BusinessLogic


    ''' <summary>
    ''' Input: the AutoNumberCode of the counter to advance; a code with no matching row throws
    ''' "Invalid AutoNumberCode".
    ''' </summary>
    Public _In_Code As String

    
    Public _Out_LastNo As Integer
    Public _Out_LastAutoNumber As String


    Protected Overrides Sub myGridBusinessLogic()

        Try


            Dim myAutoNumber As New AutoNumber

            myAutoNumber.SetFilter("FIX", "AutoNumberCode", _In_Code)
            myAutoNumber.FindFirst(1)

            If myAutoNumber.myGrid_DataTable.Rows.Count > 0 Then


                Dim myDataRowFound As DataRow = myAutoNumber.myGrid_DataTable.Rows(0)


                ' The counter is incremented and saved. A DBConcurrencyException reads the counter
                ' again and repeats the save, and any other error stops the loop.
                Dim myLastNo As Integer = CType(myDataRowFound("LastNo"), Integer)
                Dim myUpdated As Boolean = False
                Do

                    Try
                        myUpdated = True
                        myDataRowFound.Item("LastNo") = myLastNo + 1
                        myAutoNumber.UpdateDB(myDataRowFound)

                    Catch ex As DBConcurrencyException
                        myUpdated = False
                        myAutoNumber.FindFirst(1)
                        myDataRowFound = myAutoNumber.myGrid_DataTable.Rows(0)
                        myLastNo = CType(myDataRowFound("LastNo"), Integer)

                    Catch ex As System.Exception
                        Throw ex

                    End Try

                Loop While myUpdated = False


                
                ' Read back from the saved row, so after any retries the output is the value that
                ' was actually stored.
                _Out_LastNo = CType(myDataRowFound.Item("LastNo"), Integer)


                
                ' The text form is StartText, then the number, then EndText; for example StartText
                ' "SO-", EndText "" and a stored LastNo of 41 give 42 and "SO-42".
                _Out_LastAutoNumber = myDataRowFound.Item("StartText") + myDataRowFound.Item("LastNo").ToString + myDataRowFound.Item("EndText")


            Else

                Throw New System.Exception("Invalid AutoNumberCode")

            End If


        Catch ex As System.Exception

            Throw ex

        End Try
    End Sub

End Class
