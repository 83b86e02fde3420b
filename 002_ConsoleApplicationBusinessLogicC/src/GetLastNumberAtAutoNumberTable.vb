' Reserves the next number for an auto-number code. It filters the AutoNumber table on _In_Code
' and reads the first row. It then raises LastNo by one, writes it back, and retries after a
' concurrency conflict. _In_Code must be set before the logic runs. Results land in _Out_LastNo
' and _Out_LastAutoNumber.
Imports myGrid.Tables
Public Class GetLastNumberAtAutoNumberTable
    Inherits BusinessLogic

    ' Assign in-variabels here
    Public _In_Code As String


    Public _Out_LastNo As Integer
    Public _Out_LastAutoNumber As String

    Protected Overrides Sub myGridBusinessLogic()
        Try
            Dim objAuto As New AutoNumber

            objAuto.SetFilter("FIX", "AutoNumberCode", _In_Code)
            objAuto.FindFirst(1)

            ' An unknown code yields no rows and ends in the exception below.
            If objAuto.myGrid_DataTable.Rows.Count > 0 Then
                Dim objDataRow As DataRow
                objDataRow = objAuto.myGrid_DataTable.Rows(0)
                Dim intLastNum As Integer
                intLastNum = CInt(objDataRow.Item("LastNo"))

                Dim logUpdate As Boolean
                logUpdate = False
                ' The loop repeats only on DBConcurrencyException, after reading the row again; any
                ' other error is rethrown and ends it.
                While logUpdate = False
                    Try
                        logUpdate = True
                        ' Each attempt writes one more than the LastNo last read, e.g. 41 becomes 42.
                        objDataRow.Item("LastNo") = intLastNum + 1
                        objAuto.UpdateDB(objDataRow)
                    Catch ex As System.Data.DBConcurrencyException
                        logUpdate = False
                        ' Reread the row so the next attempt builds on the value another writer
                        ' stored.
                        objAuto.FindFirst(1)
                        objDataRow = objAuto.myGrid_DataTable.Rows(0)
                        intLastNum = CInt(objDataRow.Item("LastNo"))
                    Catch ex As Exception
                        Throw ex
                    End Try
                End While

                ' Taken from the row, so it equals the value that was successfully written.
                _Out_LastNo = objDataRow.Item("LastNo")
                ' Joins prefix, number and suffix: StartText "ORD-", LastNo 42 and EndText "/A"
                ' give "ORD-42/A".
                _Out_LastAutoNumber = objDataRow.Item("StartText") + objDataRow.Item("LastNo").ToString + objDataRow.Item("EndText")
            Else
                Throw New Exception("Invalid AutoNumberCode")
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
