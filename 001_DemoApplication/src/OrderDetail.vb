' Order detail table class that ties each line to its parent row through myGrid_DataRelation.
' Column changes are refused while the parent's Closed flag is True, and a changed ProductCode is
' looked up to copy ProductName. After any insert, update or delete, the parent row's
' LastUpdateStamp is set to now and the parent is saved through the relation's parent table, so
' the parent records detail activity. The Pre_ hooks add nothing beyond rethrowing.
Imports System
Imports System.Data
Imports System.Data.SqlClient


Public Class OrderDetail
    Inherits myGrid.Tables.RootTable


    Public Overrides Sub Column_Changing(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Try


            With myGrid_DataRelation
                ' Both the closed check and the product lookup sit inside this test, so with no
                ' relation set no column change is validated at all.
                If Not myGrid_DataRelation Is Nothing Then
                    
                    If Not myGrid_ParentDataRow Is Nothing Then
                        ' A closed parent blocks every column, not just ProductCode.
                        If myGrid_ParentDataRow("Closed") = True Then
                            Throw New System.Exception("Status must be Open")
                        End If
                    End If


                    
                    If e.Column.ColumnName.ToUpper = "PRODUCTCODE" Then
                        ' An empty code clears ProductName instead of being looked up.
                        If e.ProposedValue = "" Then
                            e.Row("ProductName") = ""

                        Else
                            Dim myProduct As New Product

                            myProduct.SetFilter("FIX", "ProductCode", CType(e.ProposedValue, String))
                            myProduct.FindFirst(1)

                            ' A missing product throws before ProductName is written, so the code
                            ' is rejected.
                            If myProduct.myGrid_DataTable.Rows.Count = 0 Then
                                Throw New System.Exception("Invalid ProductCode")

                            Else
                                e.Row("ProductName") = myProduct.myGrid_DataTable.Rows(0).Item("ProductName")

                            End If

                        End If
                    End If

                End If
            End With


        Catch ex As System.Exception

            Throw ex

        End Try
    End Sub


    Public Overrides Sub Pre_OnDelete(ByVal ParamDataRow As System.Data.DataRow)

        Try


        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub


    Public Overrides Sub Pre_OnInsert(ByVal ParamDataRow As System.Data.DataRow)

        Try


        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub


    Public Overrides Sub Pre_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)

        Try


        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub


    Public Overrides Sub Post_OnUpdate(ByVal ParamDataRow As System.Data.DataRow)

        Try

            With myGrid_DataRelation
                If Not myGrid_DataRelation Is Nothing Then
                    
                    ' With no parent row the hook does nothing; otherwise the parent is stamped
                    ' and saved through the relation's parent table.
                    If Not myGrid_ParentDataRow Is Nothing Then
                        myGrid_ParentDataRow.Item("LastUpdateStamp") = Date.Now
                        .myGrid_ParentTable.UpdateDB(myGrid_ParentDataRow)
                    End If

                End If
            End With

        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

    Public Overrides Sub Post_OnInsert(ByVal ParamDataRow As System.Data.DataRow)

        Try

            With myGrid_DataRelation
                If Not myGrid_DataRelation Is Nothing Then
                    
                    ' The same restamp runs after an insert, so adding a line also changes the
                    ' parent's LastUpdateStamp.
                    If Not myGrid_ParentDataRow Is Nothing Then
                        myGrid_ParentDataRow.Item("LastUpdateStamp") = Date.Now
                        .myGrid_ParentTable.UpdateDB(myGrid_ParentDataRow)
                    End If

                End If
            End With

        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

    Public Overrides Sub Post_OnDelete()
        Try

            With myGrid_DataRelation
                If Not myGrid_DataRelation Is Nothing Then
                    
                    ' Post_OnDelete receives no row, so it relies only on the current parent row
                    ' held through the relation.
                    If Not myGrid_ParentDataRow Is Nothing Then
                        myGrid_ParentDataRow.Item("LastUpdateStamp") = Date.Now
                        .myGrid_ParentTable.UpdateDB(myGrid_ParentDataRow)
                    End If

                End If
            End With

        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

End Class
