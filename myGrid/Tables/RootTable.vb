Imports System.Collections.Generic

Namespace Tables
    ''' <summary>
    ''' Base of every table class: the database table is named like the subclass. Reads, filters,
    ''' orders and saves its rows in myGrid_DataTable, and calls the hooks around each change.
    ''' </summary>
    Public Class RootTable

        ''' <summary>
        ''' Set from the subclass's type name in New and used unquoted in every statement built
        ''' here, both as the table name and as the qualifier of columns, so the subclass must be
        ''' named exactly like its database table.
        ''' </summary>
        Public myGrid_TableName As String
        ''' <summary>
        ''' A clone of the cached schema table, so it starts with the database's columns and their
        ''' defaults but no rows; myGridAggregateFields adds the computed columns to it.
        ''' </summary>
        Public myGrid_DataTable As DataTable

        ''' <summary>
        ''' Checked by CheckAccess before every read; the three flags below are checked at the start
        ''' of InsertDB, UpdateDB and DeleteDB, before their Pre_ hook runs.
        ''' </summary>
        Public myGridNoAccess As Boolean
        Public myGridNoInsert As Boolean
        Public myGridNoUpdate As Boolean
        Public myGridNoDelete As Boolean

        ' Column_Changing runs only while this is True, that is around a value the user enters.
        Public myGridFlagColumnChanging As Boolean

        ' The relation in which this table is the child, else Nothing.
        Public myGrid_DataRelation As DataRelation

        ' The current row is the one the bound controls show: they bind through this context.
        Public ReadOnly myGrid_BindingContext As New BindingContext

        ''' <summary>
        ''' Nothing until myGridAggregateFields is set; SelectList, CompleteRow and IsStored each
        ''' treat Nothing as a table with no computed columns.
        ''' </summary>
        Private myAggregateFields As AggregateFields
        ''' <summary>
        ''' The column that information_schema reports as PRI; RefreshRow, OrderColumns, ReadBeyond
        ''' and the LAST_INSERT_ID copy all use it as the one column that identifies a record.
        ''' </summary>
        Private myKeyColumn As String
        ''' <summary>
        ''' These columns are never written by INSERT or UPDATE (IsStored), but OriginalCondition
        ''' still matches on one when it is the key.
        ''' </summary>
        Private myAutoIncrementColumns As New List(Of String)
        ''' <summary>
        ''' Keyed by filter name, so setting a name again replaces its condition. The value is
        ''' {column, value}, or {column, value, "VALUE"} from SetRelationFilter, whose third element
        ''' makes FilterConditions pass the value as a parameter even when it starts like an
        ''' operator.
        ''' </summary>
        Private myFilters As New Dictionary(Of String, String())
        ''' <summary>
        ''' Nothing means the reading order is the key alone.
        ''' </summary>
        Private myIndexColumn As String
        Private myIndexOrder As String = "ASC"
        ''' <summary>
        ''' True while this class fills rows itself, so DataTable_ColumnChanging keeps
        ''' Column_Changing out of values that come from the database.
        ''' </summary>
        Private myLoading As Boolean

        ' Schema read once per connection string and table.
        Private Shared mySchemaCache As New Dictionary(Of String, Object())

        ''' <summary>
        ''' The name must be set first because ReadSchema builds its queries from it; the handler is
        ''' added afterwards because myGrid_DataTable exists only once ReadSchema has cloned it.
        ''' </summary>
        Public Sub New()
            myGrid_TableName = Me.GetType().Name
            ReadSchema()
            AddHandler myGrid_DataTable.ColumnChanging, AddressOf DataTable_ColumnChanging
        End Sub

        Public ReadOnly Property myGrid_CurrencyManager() As CurrencyManager
            Get
                ' The BindingContext returns the same manager for the same table on every call, so
                ' the handlers DataRelation attaches stay on the manager the bound controls move.
                Return CType(myGrid_BindingContext(myGrid_DataTable), CurrencyManager)
            End Get
        End Property

        ''' <summary>
        ''' The row at the current position, or Nothing.
        ''' </summary>
        Public ReadOnly Property myGrid_CurrentRow() As DataRow
            Get
                Dim manager As CurrencyManager = myGrid_CurrencyManager
                ' Position is -1 on an empty table, so this also covers the case with no rows.
                If manager.Position < 0 OrElse manager.Position >= manager.Count Then Return Nothing
                Return CType(manager.Current, DataRowView).Row
            End Get
        End Property

        ''' <summary>
        ''' The current row of the parent table in myGrid_DataRelation, else Nothing.
        ''' </summary>
        Public ReadOnly Property myGrid_ParentDataRow() As DataRow
            Get
                ' A table that is no relation's child has no parent row.
                If myGrid_DataRelation Is Nothing Then Return Nothing
                Return myGrid_DataRelation.myGrid_ParentTable.myGrid_CurrentRow
            End Get
        End Property

        ''' <summary>
        ''' Setting it adds one column per aggregate field, filled on every read.
        ''' </summary>
        Public Property myGridAggregateFields() As AggregateFields
            Get
                Return myAggregateFields
            End Get
            Set(ByVal value As AggregateFields)
                myAggregateFields = value
                ' Columns already present are kept, so setting the same fields again adds nothing;
                ' TypeName must be a name Type.GetType resolves, such as "System.Int32".
                For Each field As AggregateFields.AggregateField In value.Fields
                    If Not myGrid_DataTable.Columns.Contains(field.FieldName) Then
                        myGrid_DataTable.Columns.Add(field.FieldName, Type.GetType(field.TypeName))
                    End If
                Next
            End Set
        End Property

#Region " Hooks "
        ''' <summary>
        ''' Called only through DataTable_ColumnChanging, that is while myGridFlagColumnChanging is
        ''' set and no load runs; an exception thrown here comes out of the assignment to the row
        ''' and so refuses the value.
        ''' </summary>
        Public Overridable Sub Column_Changing(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        End Sub

        ''' <summary>
        ''' Runs before the stored values are collected, so any value it puts into the row is
        ''' inserted too.
        ''' </summary>
        Public Overridable Sub Pre_OnInsert(ByVal ParamDataRow As DataRow)
        End Sub

        ''' <summary>
        ''' Runs after the row has been read back from the database, and only when the INSERT
        ''' succeeded.
        ''' </summary>
        Public Overridable Sub Post_OnInsert(ByVal ParamDataRow As DataRow)
        End Sub

        Public Overridable Sub Pre_OnUpdate(ByVal ParamDataRow As DataRow)
        End Sub

        Public Overridable Sub Post_OnUpdate(ByVal ParamDataRow As DataRow)
        End Sub

        Public Overridable Sub Pre_OnDelete(ByVal ParamDataRow As DataRow)
        End Sub

        ''' <summary>
        ''' Takes no row: by the time it runs, DeleteDB has deleted or detached it.
        ''' </summary>
        Public Overridable Sub Post_OnDelete()
        End Sub
#End Region

        ''' <summary>
        ''' The DataTable raises ColumnChanging for every assignment, code's included; this narrows
        ''' the hook to values a user enters.
        ''' </summary>
        Private Sub DataTable_ColumnChanging(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If myGridFlagColumnChanging AndAlso Not myLoading Then
                Column_Changing(sender, e)
            End If
        End Sub

#Region " Schema "
        Private Sub ReadSchema()
            ' The connection string is part of the key, so tables of the same name in two
            ' databases keep separate schemas.
            Dim cacheKey As String = myGrid_DataConnection.ConnectionString & "|" & myGrid_TableName
            If Not mySchemaCache.ContainsKey(cacheKey) Then
                Dim table As New DataTable(myGrid_TableName)
                Dim keyColumn As String = Nothing
                Dim autoColumns As New List(Of String)
                Dim opened As Boolean = OpenConnection()
                Try
                    ' WHERE 1 = 0 returns no rows, but the reader still gives each column's name
                    ' and .NET type.
                    Using reader As OdbcDataReader = NewCommand("SELECT * FROM " & myGrid_TableName & " WHERE 1 = 0").ExecuteReader()
                        For i As Integer = 0 To reader.FieldCount - 1
                            table.Columns.Add(reader.GetName(i), reader.GetFieldType(i))
                        Next
                    End Using
                    ' DATABASE() restricts the rows to the connection's current schema; ODBC binds
                    ' ? marks by position, so the parameter's name plays no part.
                    Dim command As OdbcCommand = NewCommand("SELECT COLUMN_NAME, COLUMN_DEFAULT, COLUMN_KEY, EXTRA FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = ?")
                    command.Parameters.AddWithValue("@p0", myGrid_TableName)
                    Using reader As OdbcDataReader = command.ExecuteReader()
                        While reader.Read()
                            Dim column As DataColumn = table.Columns(reader.GetString(0))
                            ' A default on the DataColumn is what NewRow puts into a new row, so
                            ' new rows start with the database's defaults.
                            If Not reader.IsDBNull(1) Then column.DefaultValue = ParseDefault(reader.GetString(1), column.DataType)
                            If Not reader.IsDBNull(2) AndAlso reader.GetString(2) = "PRI" Then keyColumn = column.ColumnName
                            If Not reader.IsDBNull(3) AndAlso reader.GetString(3).ToLower.Contains("auto_increment") Then autoColumns.Add(column.ColumnName)
                        End While
                    End Using
                Finally
                    CloseConnection(opened)
                End Try
                ' Cached as {schema table, key column, auto-increment names}; every later instance
                ' for this key skips both queries.
                mySchemaCache(cacheKey) = New Object() {table, keyColumn, autoColumns}
            End If
            Dim cached As Object() = mySchemaCache(cacheKey)
            ' Clone copies structure, not rows, and the list is copied as well, so no instance
            ' shares rows or the list with the cache.
            myGrid_DataTable = CType(cached(0), DataTable).Clone()
            myKeyColumn = CStr(cached(1))
            myAutoIncrementColumns = New List(Of String)(CType(cached(2), List(Of String)))
        End Sub

        ' MariaDB gives a default as an SQL expression: 'text', a number, b'0', NULL or a function.
        Private Shared Function ParseDefault(ByVal text As String, ByVal type As Type) As Object
            ' NULL gives DBNull, so the column has no default value.
            If text = "NULL" Then Return DBNull.Value
            If text.StartsWith("'") AndAlso text.EndsWith("'") Then
                ' A quoted text loses its quotes and doubled quotes are undone: 'O''Neil' becomes
                ' O'Neil.
                text = text.Substring(1, text.Length - 2).Replace("''", "'")
            ElseIf text.StartsWith("b'") Then
                ' A bit literal keeps only its digits: b'101' becomes "101", read in base 2 as 5
                ' and converted to the column's type; for a Boolean column only b'1' gives True.
                text = text.Substring(2, text.Length - 3)
                If type Is GetType(Boolean) Then Return text = "1"
                Return Convert.ChangeType(Convert.ToInt64(text, 2), type)
            ElseIf text.Contains("(") Then
                ' A function default such as current_timestamp() can't be computed here, so the
                ' column gets no default.
                Return DBNull.Value
            End If
            ' For a Boolean column any text but "0" is True.
            If type Is GetType(Boolean) Then Return text <> "0"
            Try
                ' A text the type can't parse, such as "1.5" for an Int32 column, ends in the
                ' FormatException below and gives no default.
                Return Convert.ChangeType(text, type, Globalization.CultureInfo.InvariantCulture)
            Catch ex As FormatException
                Return DBNull.Value
            End Try
        End Function
#End Region

#Region " Connection "
        Private Function OpenConnection() As Boolean
            ' Returns whether this call opened the connection, so only the caller that opened it
            ' closes it again.
            If myGrid_DataConnection.State = ConnectionState.Open Then Return False
            myGrid_DataConnection.Open()
            Return True
        End Function

        Private Sub CloseConnection(ByVal opened As Boolean)
            ' Inside a transaction the connection stays open; BusinessLogic.myGridRun closes the
            ' one it opened.
            If opened AndAlso myGrid_DataTransaction Is Nothing Then myGrid_DataConnection.Close()
        End Sub

        Private Function NewCommand(ByVal sql As String, ByVal ParamArray values() As Object) As OdbcCommand
            ' Each command joins the open transaction when there is one.
            Dim command As New OdbcCommand(sql, myGrid_DataConnection)
            command.Transaction = myGrid_DataTransaction
            For Each value As Object In values
                ' Nothing becomes DBNull; the names are @p0, @p1 and so on, but ODBC binds by
                ' position, so values must come in the order of the ? marks.
                command.Parameters.AddWithValue("@p" & command.Parameters.Count, If(value, DBNull.Value))
            Next
            Return command
        End Function
#End Region

#Region " Filter and order "
        ''' <summary>
        ''' Adds the named condition to every read. A value beginning with a comparison operator or
        ''' LIKE is SQL that follows the column; any other value means column = value.
        ''' </summary>
        Public Sub SetFilter(ByVal ParamName As String, ByVal ParamColumnName As String, ByVal ParamValue As String)
            ' Takes effect at the next read. Example: ("f", "Price", ">= 10") adds "T.Price >= 10"
            ' as written; ("f", "Name", "Smith") adds "T.Name = ?" with Smith as a parameter.
            myFilters(ParamName) = New String() {ParamColumnName, ParamValue}
        End Sub

        ' The relation's condition: always column = value.
        Friend Sub SetRelationFilter(ByVal ParamColumnName As String, ByVal ParamValue As String)
            ' One name per child column, so following a new parent row replaces the old condition
            ' instead of adding one.
            myFilters("myGrid_DataRelation." & ParamColumnName) = New String() {ParamColumnName, ParamValue, "VALUE"}
        End Sub

        Public Sub ResetFilter(ByVal ParamName As String)
            ' A name that isn't set is ignored.
            myFilters.Remove(ParamName)
        End Sub

        Public Sub SetCurrentIndexColumn(ByVal ParamColumnName As String, ByVal ParamOrder As String)
            myIndexColumn = ParamColumnName
            ' Any order other than "DESC", in any case, gives ASC.
            myIndexOrder = If(ParamOrder.ToUpper = "DESC", "DESC", "ASC")
        End Sub

        Private Shared Function IsCondition(ByVal value As String) As Boolean
            ' Examples: "  <> 5" and "LIKE 'a%'" are conditions; "LIKEWISE" is not, since LIKE
            ' must be followed by a space.
            Dim text As String = value.TrimStart()
            For Each op As String In New String() {"<>", "<=", ">=", "=", "<", ">"}
                If text.StartsWith(op) Then Return True
            Next
            Return text.ToUpper.StartsWith("LIKE ")
        End Function

        ' The WHERE conditions of the filters, their values added to parameters.
        Private Function FilterConditions(ByVal parameters As List(Of Object)) As List(Of String)
            Dim conditions As New List(Of String)
            For Each filter As String() In myFilters.Values
                ' Relation filters have three elements, so they always go through a parameter.
                If filter.Length = 2 AndAlso IsCondition(filter(1)) Then
                    conditions.Add(myGrid_TableName & "." & filter(0) & " " & filter(1))
                Else
                    conditions.Add(myGrid_TableName & "." & filter(0) & " = ?")
                    parameters.Add(filter(1))
                End If
            Next
            Return conditions
        End Function

        ' The reading order: the index column, then the key, both ascending or both descending.
        Private Function OrderColumns() As String()
            ' The key is appended as a tiebreak so the order is total even when index values
            ' repeat, which ReadBeyond needs; names are compared ignoring case, so the key is
            ' never listed twice.
            If myIndexColumn Is Nothing OrElse myIndexColumn.ToUpper = myKeyColumn.ToUpper Then Return New String() {myKeyColumn}
            Return New String() {myIndexColumn, myKeyColumn}
        End Function

        Private Function OrderBy(ByVal reverse As Boolean) As String
            Dim direction As String = myIndexOrder
            ' Reverse flips the direction of both columns together.
            If reverse Then direction = If(direction = "ASC", "DESC", "ASC")
            Dim parts As New List(Of String)
            For Each column As String In OrderColumns()
                parts.Add(myGrid_TableName & "." & column & " " & direction)
            Next
            Return " ORDER BY " & String.Join(", ", parts.ToArray())
        End Function
#End Region

#Region " Reading "
        Private Sub CheckAccess()
            If myGridNoAccess Then Throw New Exception("No access to " & myGrid_TableName)
        End Sub

        ' The columns of a read: the table's own, and each function aggregate as a subquery.
        Private Function SelectList() As String
            ' Each function aggregate becomes a correlated subquery; example: SUM(Qty) over Line
            ' with relation (Id, OrderId) gives ", (SELECT SUM(Qty) FROM Line myGridAggregate
            ' WHERE myGridAggregate.OrderId = T.Id) AS Total". Procedure fields are filled by
            ' CompleteRow instead.
            Dim list As String = myGrid_TableName & ".*"
            If myAggregateFields Is Nothing Then Return list
            For Each field As AggregateFields.AggregateField In myAggregateFields.Fields
                If field.Procedure Is Nothing Then
                    Dim conditions As New List(Of String)
                    For Each pair As String() In field.Relations
                        conditions.Add("myGridAggregate." & pair(1) & " = " & myGrid_TableName & "." & pair(0))
                    Next
                    list &= ", (SELECT " & field.FunctionName & "(" & field.Expression & ") FROM " & field.TableName & " myGridAggregate"
                    If conditions.Count > 0 Then list &= " WHERE " & String.Join(" AND ", conditions.ToArray())
                    list &= ") AS " & field.FieldName
                End If
            Next
            Return list
        End Function

        ' Fills the procedure aggregates of a row read, with the connection open.
        Private Sub CompleteRow(ByVal row As DataRow)
            If myAggregateFields Is Nothing Then Return
            For Each field As AggregateFields.AggregateField In myAggregateFields.Fields
                If field.Procedure IsNot Nothing Then
                    Dim marks As New List(Of String)
                    Dim values As New List(Of Object)
                    For Each column As String In field.Parameters
                        marks.Add("?")
                        values.Add(row(column))
                    Next
                    ' One CALL per procedure field and row, in ODBC escape syntax, with the row's
                    ' parameter columns in the order they were added; a call that returns no row
                    ' gives Nothing, stored as DBNull.
                    Dim value As Object = NewCommand("{CALL " & field.Procedure & "(" & String.Join(", ", marks.ToArray()) & ")}", values.ToArray()).ExecuteScalar()
                    row(field.FieldName) = If(value, DBNull.Value)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reads the rows that match the filters (unless withFilters is False) plus extra, in the reading order or its reverse;
        ''' rowCount 0 reads them all.
        ''' </summary>
        Private Function ReadRows(ByVal extraCondition As String, ByVal extraValues As List(Of Object), ByVal reverse As Boolean, ByVal rowCount As Integer, Optional ByVal withFilters As Boolean = True) As List(Of DataRow)
            CheckAccess()
            Dim parameters As New List(Of Object)
            Dim sql As String = "SELECT " & SelectList() & " FROM " & myGrid_TableName
            Dim conditions As New List(Of String)
            ' Off only for RefreshRow, so a record is found by its key even when it no longer
            ' matches the filters.
            If withFilters Then conditions = FilterConditions(parameters)
            If extraCondition IsNot Nothing Then
                conditions.Add(extraCondition)
                parameters.AddRange(extraValues)
            End If
            If conditions.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", conditions.ToArray())
            sql &= OrderBy(reverse)
            ' Example: rowCount 1 with reverse gives "... ORDER BY T.Id DESC LIMIT 1", the last
            ' record; rowCount 0 adds no LIMIT and reads everything.
            If rowCount > 0 Then sql &= " LIMIT " & rowCount.ToString()

            Dim rows As New List(Of DataRow)
            Dim opened As Boolean = OpenConnection()
            myLoading = True
            Try
                Using reader As OdbcDataReader = NewCommand(sql, parameters.ToArray()).ExecuteReader()
                    While reader.Read()
                        ' Rows from NewRow stay detached until AddRows, and hold the column
                        ' defaults wherever the result has no value.
                        Dim row As DataRow = myGrid_DataTable.NewRow()
                        CopyFields(reader, row)
                        rows.Add(row)
                    End While
                End Using
                ' The procedure calls run only after the reader is disposed, so they never share
                ' the connection with an open reader.
                For Each row As DataRow In rows
                    CompleteRow(row)
                Next
            Finally
                myLoading = False
                CloseConnection(opened)
            End Try
            Return rows
        End Function

        Private Sub CopyFields(ByVal reader As OdbcDataReader, ByVal row As DataRow)
            For i As Integer = 0 To reader.FieldCount - 1
                Dim column As DataColumn = myGrid_DataTable.Columns(reader.GetName(i))
                ' Result columns with no DataColumn of that name are skipped.
                If column IsNot Nothing Then row(column) = reader.GetValue(i)
            Next
        End Sub

        Private Sub AddRows(ByVal rows As List(Of DataRow), ByVal position As Integer)
            myLoading = True
            Try
                For Each row As DataRow In rows
                    If position < 0 Then
                        myGrid_DataTable.Rows.Add(row)
                    Else
                        ' Each row goes in at the same position, so rows read in reverse come out
                        ' in reading order: 10, 9, 8 inserted at 0 one by one give 8, 9, 10.
                        myGrid_DataTable.Rows.InsertAt(row, position)
                    End If
                    ' Rows read are Unchanged, so UpdateDB later finds the user's changes by
                    ' comparing with the Original version.
                    row.AcceptChanges()
                Next
            Finally
                myLoading = False
            End Try
        End Sub

        ''' <summary>
        ''' Replaces the rows with the first rowCount records in the reading order.
        ''' </summary>
        Public Function FindFirst(ByVal ParamRowCount As Integer) As Boolean
            ' True when at least one row was read; e_ReadTable.MasterTable (0) reads all records.
            Return ReplaceRows(False, ParamRowCount)
        End Function

        ''' <summary>
        ''' Replaces the rows with the last rowCount records, kept in the reading order.
        ''' </summary>
        Public Function FindLast(ByVal ParamRowCount As Integer) As Boolean
            Return ReplaceRows(True, ParamRowCount)
        End Function

        ' Replaces the rows with the first (or, reverse, the last) rowCount records.
        Private Function ReplaceRows(ByVal reverse As Boolean, ByVal rowCount As Integer) As Boolean
            CheckAccess()
            ' Clear frees the records of detached rows too, so it comes before the read.
            myGrid_DataTable.Clear()
            Dim rows As List(Of DataRow) = ReadRows(Nothing, Nothing, reverse, rowCount)
            ' Reverse reads come in backwards and are inserted at 0, which restores the reading
            ' order.
            AddRows(rows, If(reverse, 0, -1))
            Return rows.Count > 0
        End Function

        ''' <summary>
        ''' True when the row after row index is loaded; from the last row it reads the next record
        ''' and appends it.
        ''' </summary>
        Public Function FindNext(ByVal ParamIndex As Integer) As Boolean
            ' Example: with 5 rows, index 3 returns True without reading; index 4 reads the record
            ' after the last row.
            If ParamIndex < myGrid_DataTable.Rows.Count - 1 Then Return True
            If myGrid_DataTable.Rows.Count = 0 Then Return FindFirst(1)
            Dim rows As List(Of DataRow) = ReadBeyond(myGrid_DataTable.Rows(myGrid_DataTable.Rows.Count - 1), False)
            AddRows(rows, -1)
            Return rows.Count > 0
        End Function

        ''' <summary>
        ''' True when the row before row index is loaded; from the first row it reads the previous
        ''' record and inserts it at index 0.
        ''' </summary>
        Public Function FindPrev(ByVal ParamIndex As Integer) As Boolean
            ' Index 0 reads the record before the first row, and so does an index past the last
            ' row.
            If ParamIndex > 0 AndAlso ParamIndex < myGrid_DataTable.Rows.Count Then Return True
            If myGrid_DataTable.Rows.Count = 0 Then Return FindLast(1)
            Dim rows As List(Of DataRow) = ReadBeyond(myGrid_DataTable.Rows(0), True)
            AddRows(rows, 0)
            Return rows.Count > 0
        End Function

        ' The one record after (or before) the row in the reading order.
        Private Function ReadBeyond(ByVal row As DataRow, ByVal backward As Boolean) As List(Of DataRow)
            ' Forward in ascending order, or backward in descending order, means greater; the
            ' other two cases mean smaller.
            Dim ascending As Boolean = (myIndexOrder = "ASC") Xor backward
            Dim op As String = If(ascending, " > ", " < ")
            Dim columns As String() = OrderColumns()
            Dim values As New List(Of Object)
            Dim condition As String
            If columns.Length = 1 Then
                condition = myGrid_TableName & "." & columns(0) & op & "?"
                values.Add(row(columns(0)))
            Else
                ' Example: index Name, key Id, after ("B", 7) ascending gives Name > 'B' OR (Name
                ' = 'B' AND Id > 7); the three values follow the order of the ? marks.
                condition = "(" & myGrid_TableName & "." & columns(0) & op & "? OR (" & myGrid_TableName & "." & columns(0) & " = ? AND " & myGrid_TableName & "." & columns(1) & op & "?))"
                values.Add(row(columns(0)))
                values.Add(row(columns(0)))
                values.Add(row(columns(1)))
            End If
            ' Backward reads in reverse order, so LIMIT 1 takes the nearest record and not the
            ' farthest.
            Return ReadRows(condition, values, backward, 1)
        End Function

        ''' <summary>
        ''' The first loaded row holding the value in the column, or Nothing.
        ''' </summary>
        Public Function SearchFirstRow(ByVal ParamColumnName As String, ByVal ParamValue As Object, ByVal ParamTypeOfSearch As e_TypeOfSearch) As DataRow
            For Each row As DataRow In myGrid_DataTable.Rows
                ' Deleted rows are skipped since reading their current value throws; Equals also
                ' compares types, so an Int32 5 doesn't match an Int64 5.
                If row.RowState <> DataRowState.Deleted AndAlso row(ParamColumnName).Equals(ParamValue) Then Return row
            Next
            Return Nothing
        End Function

        Public Function SearchRowPosition(ByVal ParamDataRow As DataRow) As Integer
            ' -1 when the row isn't in the table.
            Return myGrid_DataTable.Rows.IndexOf(ParamDataRow)
        End Function
#End Region

#Region " Saving "
        ' The columns written to the database: not auto-increment, not computed.
        Private Function IsStored(ByVal column As DataColumn) As Boolean
            ' Auto-increment values are left for the database to assign; aggregate columns have no
            ' database column to write.
            If myAutoIncrementColumns.Contains(column.ColumnName) Then Return False
            If myAggregateFields Is Nothing Then Return True
            For Each field As AggregateFields.AggregateField In myAggregateFields.Fields
                If field.FieldName = column.ColumnName Then Return False
            Next
            Return True
        End Function

        ' Copies the record with the row's key from the database into the row, without changes.
        Private Sub RefreshRow(ByVal row As DataRow)
            Dim values As New List(Of Object)
            values.Add(row(myKeyColumn))
            ' Filters off and one row: the record is found by its key alone.
            Dim rows As List(Of DataRow) = ReadRows(myGrid_TableName & "." & myKeyColumn & " = ?", values, False, 1, False)
            myLoading = True
            Try
                ' When the record is found every column is copied, aggregates included; either way
                ' AcceptChanges leaves the row Unchanged.
                If rows.Count > 0 Then row.ItemArray = rows(0).ItemArray
                row.AcceptChanges()
            Finally
                myLoading = False
            End Try
        End Sub

        ' Matches the record by its key and original values.
        Private Function OriginalCondition(ByVal row As DataRow, ByVal values As List(Of Object)) As String
            Dim conditions As New List(Of String)
            For Each column As DataColumn In myGrid_DataTable.Columns
                If IsStored(column) OrElse column.ColumnName = myKeyColumn Then
                    ' <=> is the NULL-safe equality of MySQL and MariaDB, so a NULL original
                    ' matches a NULL field; matching every stored column makes any change by
                    ' someone else leave no record to match.
                    conditions.Add(column.ColumnName & " <=> ?")
                    ' These values follow any SET values already in the list, in the order of the
                    ' ? marks.
                    values.Add(row(column, DataRowVersion.Original))
                End If
            Next
            Return String.Join(" AND ", conditions.ToArray())
        End Function

        Public Sub InsertDB(ByVal ParamDataRow As DataRow)
            If myGridNoInsert Then Throw New Exception("Insert into " & myGrid_TableName & " is not allowed")
            Pre_OnInsert(ParamDataRow)
            Dim names As New List(Of String)
            Dim marks As New List(Of String)
            Dim values As New List(Of Object)
            For Each column As DataColumn In myGrid_DataTable.Columns
                If IsStored(column) Then
                    names.Add(column.ColumnName)
                    marks.Add("?")
                    values.Add(ParamDataRow(column))
                End If
            Next
            Dim opened As Boolean = OpenConnection()
            Try
                NewCommand("INSERT INTO " & myGrid_TableName & " (" & String.Join(", ", names.ToArray()) & ") VALUES (" & String.Join(", ", marks.ToArray()) & ")", values.ToArray()).ExecuteNonQuery()
                ' LAST_INSERT_ID is the connection's last auto-increment value; it reaches the row
                ' only when the key is auto-increment, and under myLoading, so Column_Changing
                ' doesn't see it.
                Dim key As Object = NewCommand("SELECT LAST_INSERT_ID()").ExecuteScalar()
                myLoading = True
                Try
                    If myAutoIncrementColumns.Contains(myKeyColumn) Then ParamDataRow(myKeyColumn) = key
                Finally
                    myLoading = False
                End Try
                ' Reads back the defaults, the assigned key and the aggregates, and turns the
                ' Added row into an Unchanged one.
                RefreshRow(ParamDataRow)
            Finally
                CloseConnection(opened)
            End Try
            Post_OnInsert(ParamDataRow)
        End Sub

        Public Sub UpdateDB(ByVal ParamDataRow As DataRow)
            If myGridNoUpdate Then Throw New Exception("Update of " & myGrid_TableName & " is not allowed")
            Pre_OnUpdate(ParamDataRow)
            Dim sets As New List(Of String)
            Dim values As New List(Of Object)
            For Each column As DataColumn In myGrid_DataTable.Columns
                ' Only columns whose current value differs from the one read are written, so
                ' values changed elsewhere in other columns aren't overwritten.
                If IsStored(column) AndAlso Not ParamDataRow(column, DataRowVersion.Current).Equals(ParamDataRow(column, DataRowVersion.Original)) Then
                    sets.Add(column.ColumnName & " = ?")
                    values.Add(ParamDataRow(column))
                End If
            Next
            ' With nothing changed, this no-op keeps the SET clause valid SQL.
            If sets.Count = 0 Then sets.Add(myKeyColumn & " = " & myKeyColumn)
            Dim sql As String = "UPDATE " & myGrid_TableName & " SET " & String.Join(", ", sets.ToArray()) & " WHERE " & OriginalCondition(ParamDataRow, values)
            Dim opened As Boolean = OpenConnection()
            Try
                ' No affected record means no record still has this key and these original values.
                If NewCommand(sql, values.ToArray()).ExecuteNonQuery() = 0 Then
                    Throw New DBConcurrencyException("The " & myGrid_TableName & " record was changed or deleted by another user")
                End If
                RefreshRow(ParamDataRow)
            Finally
                CloseConnection(opened)
            End Try
            Post_OnUpdate(ParamDataRow)
        End Sub

        Public Sub DeleteDB(ByVal ParamDataRow As DataRow)
            If myGridNoDelete Then Throw New Exception("Delete from " & myGrid_TableName & " is not allowed")
            Pre_OnDelete(ParamDataRow)
            ' An Added or Detached row has no database record, so it is only removed locally.
            If ParamDataRow.RowState <> DataRowState.Added AndAlso ParamDataRow.RowState <> DataRowState.Detached Then
                Dim values As New List(Of Object)
                Dim sql As String = "DELETE FROM " & myGrid_TableName & " WHERE " & OriginalCondition(ParamDataRow, values)
                Dim opened As Boolean = OpenConnection()
                Try
                    If NewCommand(sql, values.ToArray()).ExecuteNonQuery() = 0 Then
                        Throw New DBConcurrencyException("The " & myGrid_TableName & " record was changed or deleted by another user")
                    End If
                Finally
                    CloseConnection(opened)
                End Try
            End If
            If ParamDataRow.RowState <> DataRowState.Detached Then
                ' Delete detaches an Added row at once; it marks any other row Deleted, and
                ' AcceptChanges then removes it from the table.
                ParamDataRow.Delete()
                If ParamDataRow.RowState <> DataRowState.Detached Then ParamDataRow.AcceptChanges()
            End If
            Post_OnDelete()
        End Sub
#End Region

    End Class
End Namespace
