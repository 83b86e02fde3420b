Namespace Tables
    ''' <summary>
    ''' A unit of work: myGridRun runs the subclass's myGridBusinessLogic in one transaction, or
    ''' inside the transaction that is already open.
    ''' </summary>
    Public MustInherit Class BusinessLogic

        Protected MustOverride Sub myGridBusinessLogic()

        Public Sub myGridRun()
            If myGrid_DataTransaction IsNot Nothing Then
                myGridBusinessLogic()
                Return
            End If

            Dim opened As Boolean = False
            If myGrid_DataConnection.State <> ConnectionState.Open Then
                myGrid_DataConnection.Open()
                opened = True
            End If
            myGrid_DataTransaction = myGrid_DataConnection.BeginTransaction()
            Try
                myGridBusinessLogic()
                myGrid_DataTransaction.Commit()
            Catch
                myGrid_DataTransaction.Rollback()
                Throw
            Finally
                myGrid_DataTransaction = Nothing
                If opened Then myGrid_DataConnection.Close()
            End Try
        End Sub

    End Class
End Namespace
