Namespace Controls
    ''' <summary>
    ''' A text box with a button beside it. TextBox is the box that is bound; the button raises the
    ''' TabControl's myGridTextBoxButtonClicked with the column bound to the box.
    ''' </summary>
    Public Class TextBoxButton
        Inherits System.Windows.Forms.UserControl

        Public TextBox As New TextBox
        Private myButton As New System.Windows.Forms.Button

        Public Sub New()
            MyBase.New()
            TextBox.Dock = DockStyle.Fill
            myButton.Dock = DockStyle.Right
            myButton.Width = 24
            ' A small font, so that "..." fits a button as low as the text box (Mono draws no
            ' text that doesn't fit).
            myButton.Font = New Font(myButton.Font.FontFamily, 6)
            myButton.TabStop = False
            myButton.Text = "..."
            ' Added last, the button is docked first, at the right.
            Me.Controls.Add(TextBox)
            Me.Controls.Add(myButton)
            AddHandler myButton.Click, AddressOf Button_Click
        End Sub

        Public Property myGridFormat() As String
            Get
                Return TextBox.myGridFormat
            End Get
            Set(ByVal value As String)
                TextBox.myGridFormat = value
            End Set
        End Property

        Public Property myGridReadOnly() As Boolean
            Get
                Return TextBox.myGridReadOnly
            End Get
            Set(ByVal value As Boolean)
                TextBox.myGridReadOnly = value
            End Set
        End Property

        Public Property myGridPasswordChar() As Char
            Get
                Return TextBox.myGridPasswordChar
            End Get
            Set(ByVal value As Char)
                TextBox.myGridPasswordChar = value
            End Set
        End Property

        Public Sub myGridSetFormatAndParse()
            TextBox.myGridSetFormatAndParse()
        End Sub

        ''' <summary>
        ''' True: the button shows an image (there is no art: a blank placeholder); False: "...".
        ''' </summary>
        Public Sub myGridSetImage(ByVal ParamImage As Boolean)
            If ParamImage Then
                myButton.Text = ""
                myButton.Image = New Bitmap(16, 16)
            Else
                myButton.Image = Nothing
                myButton.Text = "..."
            End If
        End Sub

        ''' <summary>
        ''' What a click on the button does: raises the TabControl's event for this control.
        ''' </summary>
        Friend Sub myGridButtonClick()
            Dim tab As TabControl = TabControl.FindTabControl(Me)
            If tab Is Nothing Then Return
            Dim args As New TextBoxButtonEventArgs
            args.myGrid_ColumnName = TextBox.myGridColumnName
            tab.RaiseTextBoxButtonClicked(Me, args)
        End Sub

        Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
            myGridButtonClick()
        End Sub

    End Class

    ''' <summary>
    ''' The column bound to the text of the TextBoxButton whose button was clicked.
    ''' </summary>
    Public Class TextBoxButtonEventArgs
        Inherits EventArgs

        Public myGrid_ColumnName As String
    End Class
End Namespace
