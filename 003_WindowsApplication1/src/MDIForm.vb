Imports myGrid.Controls
Imports myGrid.Tables


Public Class MDIForm
    Inherits myGrid.Controls.MDIForm


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " Grid demonstration "
    Protected Overrides Sub TreeView1_Action(ByVal ParamSelectedNode As System.Windows.Forms.TreeNode)
        ' Must match the designer's node text exactly; other nodes do nothing here.
        If ParamSelectedNode.Text = "Demo Application" Then
            ' Errors while opening the grid form show a message rather than ending the shell.
            Try
                Dim myForm As New Form1
                myForm.myGridNoAccess = False
                myForm.myGridReadOnly = False
                myForm.myGridShow(Me)
            Catch e As Exception
                MessageBox.Show(e.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Main method to show the demo
    ''' </summary>
    ''' <remarks></remarks>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New MDIForm)
    End Sub
#End Region

End Class
