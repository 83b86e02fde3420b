Imports System.Collections.Generic

Namespace Tables
    ''' <summary>
    ''' Computed columns of a RootTable, filled on every read and never written: a function over the
    ''' related rows of another table, or the value a stored procedure returns for the row.
    ''' </summary>
    Public Class AggregateFields

        ''' <summary>
        ''' One computed column: TypeName such as "System.Int32"; Procedure for a procedure field, else
        ''' FunctionName(Expression) over TableName; Relations are (column of the row, column of
        ''' TableName) pairs; Parameters the row's columns passed to the procedure.
        ''' </summary>
        Friend Class AggregateField
            Public FieldName As String
            Public TypeName As String
            Public FunctionName As String
            Public TableName As String
            Public Expression As String
            Public Procedure As String
            Public Relations As New List(Of String())
            Public Parameters As New List(Of String)
        End Class

        Friend Fields As New List(Of AggregateField)

        Private Function Field(ByVal ParamFieldName As String) As AggregateField
            For Each item As AggregateField In Fields
                If item.FieldName = ParamFieldName Then Return item
            Next
            Dim added As New AggregateField
            added.FieldName = ParamFieldName
            Fields.Add(added)
            Return added
        End Function

        Public Sub myGridNonSP_SetAggregateField(ByVal ParamFieldName As String, ByVal ParamTypeName As String, ByVal ParamFunction As String, ByVal ParamTableName As String, ByVal ParamExpression As String)
            With Field(ParamFieldName)
                .TypeName = ParamTypeName
                .FunctionName = ParamFunction
                .TableName = ParamTableName
                .Expression = ParamExpression
            End With
        End Sub

        ''' <summary>
        ''' The rows of the aggregated table whose ParamRelatedColumn equals the row's ParamColumn.
        ''' </summary>
        Public Sub myGridNonSP_SetRelation(ByVal ParamFieldName As String, ByVal ParamType As String, ByVal ParamColumn As String, ByVal ParamRelatedColumn As String)
            Field(ParamFieldName).Relations.Add(New String() {ParamColumn, ParamRelatedColumn})
        End Sub

        Public Sub myGridSP_SetAggregateField(ByVal ParamFieldName As String, ByVal ParamTypeName As String, ByVal ParamProcedure As String)
            With Field(ParamFieldName)
                .TypeName = ParamTypeName
                .Procedure = ParamProcedure
            End With
        End Sub

        ''' <summary>
        ''' The next parameter of the procedure: the row's ParamColumn.
        ''' </summary>
        Public Sub myGridSP_SetParameter(ByVal ParamFieldName As String, ByVal ParamType As String, ByVal ParamColumn As String)
            Field(ParamFieldName).Parameters.Add(ParamColumn)
        End Sub

    End Class
End Namespace
