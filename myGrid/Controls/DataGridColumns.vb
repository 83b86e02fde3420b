Imports System.Globalization

Namespace Controls
    ''' <summary>
    ''' A text column of a myGrid DataGrid: shown with myGridFormat, masked with myGridPasswordChar;
    ''' the text the user enters is parsed to the column's type and written through the table's
    ''' Column_Changing (empty text is "" for text columns, DBNull for others).
    ''' </summary>
    Public Class DataGridTextBoxColumn
        Inherits System.Windows.Forms.DataGridTextBoxColumn

        Private myPasswordChar As Char
        ' The row the edit box was last opened on.
        Private myEditRow As Integer = -1

        Public Sub New()
            MyBase.New()
            NullText = ""
        End Sub

        ''' <summary>
        ''' The format of the shown value, e.g. "G" or "c" (the column's Format).
        ''' </summary>
        Public Property myGridFormat() As String
            Get
                Return Format
            End Get
            Set(ByVal value As String)
                Format = value
            End Set
        End Property

        Public Property myGridReadOnly() As Boolean
            Get
                Return [ReadOnly]
            End Get
            Set(ByVal value As Boolean)
                [ReadOnly] = value
            End Set
        End Property

        ''' <summary>
        ''' Shows every character of the cell as this one, in the cell and in its edit box; Chr(0)
        ''' shows the text.
        ''' </summary>
        Public Property myGridPasswordChar() As Char
            Get
                Return myPasswordChar
            End Get
            Set(ByVal value As Char)
                myPasswordChar = value
                ' A multiline box shows no password characters.
                TextBox.Multiline = (value = ChrW(0))
                TextBox.PasswordChar = value
                Invalidate()
            End Set
        End Property

        ' The grid of this column, if it is a myGrid DataGrid.
        Friend ReadOnly Property myGridGrid() As DataGrid
            Get
                If DataGridTableStyle Is Nothing Then Return Nothing
                Return TryCast(DataGridTableStyle.DataGrid, DataGrid)
            End Get
        End Property

        ' The value as the cell shows it when not masked.
        Private Function FormatValue(ByVal ParamValue As Object) As String
            If ParamValue Is Nothing OrElse IsDBNull(ParamValue) Then Return NullText
            If Not String.IsNullOrEmpty(Format) AndAlso TypeOf ParamValue Is IFormattable Then
                Return CType(ParamValue, IFormattable).ToString(Format, FormatInfo)
            End If
            Return Convert.ToString(ParamValue, CultureInfo.CurrentCulture)
        End Function

        ' The text the user entered as a value of the column's type.
        Private Function ParseText(ByVal ParamText As String) As Object
            Dim columnType As Type = PropertyDescriptor.PropertyType
            If columnType Is GetType(String) Then Return ParamText
            If ParamText.Trim() = "" Then Return DBNull.Value
            Select Case Type.GetTypeCode(columnType)
                Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.SByte, TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64, TypeCode.Decimal, TypeCode.Double, TypeCode.Single
                    ' Any number style, so a value shown with a currency format ("c") reads back.
                    Return Convert.ChangeType(Decimal.Parse(ParamText, NumberStyles.Any, CultureInfo.CurrentCulture), columnType)
                Case TypeCode.DateTime
                    Return DateTime.Parse(ParamText, CultureInfo.CurrentCulture)
            End Select
            Return ComponentModel.TypeDescriptor.GetConverter(columnType).ConvertFromString(Nothing, CultureInfo.CurrentCulture, ParamText)
        End Function

        Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
            Dim text As String = FormatValue(GetColumnValueAtRow(source, rowNum))
            If myPasswordChar <> ChrW(0) Then text = New String(myPasswordChar, text.Length)
            PaintText(g, bounds, text, backBrush, foreBrush, alignToRight)
        End Sub

        Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
            myEditRow = rowNum
            MyBase.Edit(source, rowNum, bounds, [readOnly], displayText, cellIsVisible)
        End Sub

        ''' <summary>
        ''' Writes the text the user entered (if changed) through the grid, which runs Column_Changing
        ''' and shows what fails; a text that is no value of the column's type is shown as an error.
        ''' Only into the row the box was opened on: Mono ends the edit again once the current cell
        ''' is another row's, before the box holds that row's text.
        ''' </summary>
        Protected Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean
            Dim box As DataGridTextBox = TryCast(TextBox, DataGridTextBox)
            Dim grid As DataGrid = myGridGrid
            If grid Is Nothing OrElse box Is Nothing Then Return MyBase.Commit(dataSource, rowNum)
            If Not box.IsInEditOrNavigateMode AndAlso rowNum = myEditRow AndAlso rowNum < dataSource.Count Then
                Dim text As String = box.Text
                If text <> FormatValue(GetColumnValueAtRow(dataSource, rowNum)) Then
                    Dim value As Object = Nothing
                    Try
                        value = ParseText(text)
                    Catch ex As Exception
                        grid.myGridShowMessage("""" & text & """ is not a valid " & HeaderText)
                    End Try
                    If value IsNot Nothing Then grid.myGridWriteUserValue(rowNum, MappingName, value)
                End If
            End If
            EndEdit()
            Return True
        End Function
    End Class

    ''' <summary>
    ''' A check box column: a click on the current cell (or Space) turns it on or off; no null state.
    ''' </summary>
    Public Class DataGridBoolColumn
        Inherits System.Windows.Forms.DataGridBoolColumn

        ' Mono's column starts as if editing row 0 and paints that row's box from its edit state
        ' until the first edit; False until that is undone.
        Private myEditRowReset As Boolean

        Public Sub New()
            MyBase.New()
            AllowNull = False
        End Sub

        Protected Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)
            If Not myEditRowReset Then
                myEditRowReset = True
                Abort(0)
            End If
            MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
        End Sub

        ''' <summary>
        ''' A read-only cell (column, table style or grid) takes no click.
        ''' </summary>
        Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
            myEditRowReset = True
            MyBase.Edit(source, rowNum, bounds, [readOnly], displayText, cellIsVisible)
            If [readOnly] OrElse Me.ReadOnly OrElse (DataGridTableStyle IsNot Nothing AndAlso DataGridTableStyle.ReadOnly) Then Abort(rowNum)
        End Sub

        ''' <summary>
        ''' A changed value is written as the user's entry, through the table's Column_Changing.
        ''' </summary>
        Protected Overrides Sub SetColumnValueAtRow(ByVal lm As CurrencyManager, ByVal row As Integer, ByVal value As Object)
            If Object.Equals(GetColumnValueAtRow(lm, row), value) Then Return
            Dim grid As DataGrid = TryCast(DataGridTableStyle.DataGrid, DataGrid)
            If grid Is Nothing Then
                MyBase.SetColumnValueAtRow(lm, row, value)
            Else
                grid.myGridWriteUserValue(row, MappingName, If(value, DBNull.Value))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A text column whose cell, while edited, shows a button; the button raises the grid's
    ''' myGridDataGridTextBoxButtonClicked with myGrid_ColumnName = MappingName.
    ''' </summary>
    Public Class DataGridTextBoxButtonColumn
        Inherits DataGridTextBoxColumn

        Private WithEvents myButton As New Button
        Private WithEvents myBox As System.Windows.Forms.TextBox

        Public Sub New()
            MyBase.New()
            myBox = TextBox
            myButton.Visible = False
            myButton.TabStop = False
            ' Not the grid's white.
            myButton.BackColor = SystemColors.Control
            myButton.Padding = New Padding(0)
            myGridSetImage(False)
        End Sub

        ''' <summary>
        ''' True: the button shows a picture (a blank placeholder while there is no art); False:
        ''' three dots (drawn: the cell is too low for the text "...").
        ''' </summary>
        Public Sub myGridSetImage(ByVal ParamImage As Boolean)
            Dim picture As New Bitmap(10, 4)
            If Not ParamImage Then
                Using g As Graphics = Graphics.FromImage(picture)
                    For x As Integer = 0 To 8 Step 4
                        g.FillRectangle(Brushes.Black, x, 1, 2, 2)
                    Next
                End Using
            End If
            myButton.Image = picture
        End Sub

        Protected Overrides Sub SetDataGridInColumn(ByVal value As System.Windows.Forms.DataGrid)
            MyBase.SetDataGridInColumn(value)
            If value IsNot Nothing AndAlso myButton.Parent IsNot value Then value.Controls.Add(myButton)
        End Sub

        ''' <summary>
        ''' The edit box, and the button at the right end of the cell.
        ''' </summary>
        Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
            MyBase.Edit(source, rowNum, bounds, [readOnly], displayText, cellIsVisible)
            If Not cellIsVisible Then Return
            Dim width As Integer = Math.Min(22, bounds.Width \ 2)
            myButton.Bounds = New Rectangle(bounds.Right - width - 1, bounds.Y, width, bounds.Height - 1)
            TextBox.Width = Math.Max(TextBox.Width - width, 0)
            myButton.Visible = True
            myButton.BringToFront()
        End Sub

        ' The button goes with the edit box.
        Private Sub myBox_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles myBox.VisibleChanged
            If Not myBox.Visible Then myButton.Visible = False
        End Sub

        Private Sub myButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myButton.Click
            Dim grid As DataGrid = myGridGrid
            If grid Is Nothing Then Return
            grid.myGridRaiseTextBoxButtonClicked(MappingName)
            If myBox.Visible Then myBox.Focus()
        End Sub
    End Class

    ''' <summary>
    ''' A column edited with a combo box (myGridcombo) over the cell; the choice is written to the
    ''' cell as the user's entry when the cell is left.
    ''' </summary>
    Public Class DataGridComboBoxColumn
        Inherits DataGridTextBoxColumn

        Public WithEvents myGridcombo As New System.Windows.Forms.ComboBox
        Private WithEvents myBox As System.Windows.Forms.TextBox
        Private mySettingCombo As Boolean

        Public Sub New()
            MyBase.New()
            myBox = TextBox
            myGridcombo.Visible = False
            myGridcombo.TabStop = False
        End Sub

        Protected Overrides Sub SetDataGridInColumn(ByVal value As System.Windows.Forms.DataGrid)
            MyBase.SetDataGridInColumn(value)
            If value IsNot Nothing AndAlso myGridcombo.Parent IsNot value Then value.Controls.Add(myGridcombo)
        End Sub

        ''' <summary>
        ''' An editable cell shows the combo box over it, holding the cell's text; the edit box stays
        ''' behind it and takes the choice.
        ''' </summary>
        Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal displayText As String, ByVal cellIsVisible As Boolean)
            MyBase.Edit(source, rowNum, bounds, [readOnly], displayText, cellIsVisible)
            If Not cellIsVisible OrElse TextBox.ReadOnly Then Return
            mySettingCombo = True
            myGridcombo.Text = TextBox.Text
            mySettingCombo = False
            myGridcombo.Bounds = New Rectangle(bounds.X, bounds.Y, bounds.Width - 1, bounds.Height)
            myGridcombo.Visible = True
            myGridcombo.BringToFront()
            myGridcombo.Focus()
        End Sub

        Private Sub myGridcombo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles myGridcombo.TextChanged, myGridcombo.SelectedIndexChanged
            If Not mySettingCombo AndAlso myGridcombo.Visible Then TextBox.Text = myGridcombo.Text
        End Sub

        ' The combo box goes with the edit box.
        Private Sub myBox_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles myBox.VisibleChanged
            If Not myBox.Visible Then myGridcombo.Visible = False
        End Sub
    End Class
End Namespace
