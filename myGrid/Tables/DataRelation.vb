Imports System.Collections.Generic

Namespace Tables
    ''' <summary>
    ''' Parent and child tables: the child holds the rows that match the parent's current row on the
    ''' related columns, follows it when it changes, and gives new rows the parent's values.
    ''' </summary>
    Public Class DataRelation

        Public myGrid_ParentTable As RootTable
        Private myChildTable As RootTable

        ' (parent column, child column) pairs.
        Private myColumns As New List(Of String())
        Private myLoadedKey As String

        Public Sub New(ByVal ParamParentTable As RootTable, ByVal ParamChildTable As RootTable)
            myGrid_ParentTable = ParamParentTable
            myChildTable = ParamChildTable
            myChildTable.myGrid_DataRelation = Me
            AddHandler myGrid_ParentTable.myGrid_CurrencyManager.CurrentChanged, AddressOf Parent_CurrentChanged
            AddHandler myGrid_ParentTable.myGrid_CurrencyManager.PositionChanged, AddressOf Parent_CurrentChanged
            AddHandler myGrid_ParentTable.myGrid_DataTable.RowChanged, AddressOf Parent_RowChanged
            AddHandler myChildTable.myGrid_DataTable.TableNewRow, AddressOf Child_TableNewRow
        End Sub

        Public Sub myGridSetColumnRelation(ByVal ParamParentColumn As String, ByVal ParamChildColumn As String)
            myColumns.Add(New String() {ParamParentColumn, ParamChildColumn})
            myLoadedKey = Nothing
            Parent_CurrentChanged(Me, EventArgs.Empty)
        End Sub

        ' Reads the child rows again when the parent's current row holds other related values.
        Private Sub Parent_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim parentRow As DataRow = myGrid_ParentTable.myGrid_CurrentRow
            Dim key As String = ""
            If parentRow IsNot Nothing Then
                For Each pair As String() In myColumns
                    key &= parentRow(pair(0)).ToString() & ControlChars.NullChar
                Next
            End If
            If key = myLoadedKey Then Return
            myLoadedKey = key
            If parentRow Is Nothing Then
                myChildTable.myGrid_DataTable.Clear()
                Return
            End If
            For Each pair As String() In myColumns
                myChildTable.SetRelationFilter(pair(1), parentRow(pair(0)).ToString())
            Next
            myChildTable.FindFirst(e_ReadTable.MasterTable)
        End Sub

        ' The current row's related values set by code (OrderHeader.Pre_OnInsert numbers a new
        ' order) are followed too.
        Private Sub Parent_RowChanged(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
            If e.Row Is myGrid_ParentTable.myGrid_CurrentRow Then Parent_CurrentChanged(sender, e)
        End Sub

        Private Sub Child_TableNewRow(ByVal sender As Object, ByVal e As DataTableNewRowEventArgs)
            Dim parentRow As DataRow = myGrid_ParentTable.myGrid_CurrentRow
            If parentRow Is Nothing Then Return
            For Each pair As String() In myColumns
                e.Row(pair(1)) = parentRow(pair(0))
            Next
        End Sub

    End Class
End Namespace
