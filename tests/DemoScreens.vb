Imports System.Reflection

''' <summary>
''' 001's main window, opening its screens as a tree node does.
''' </summary>
Public Class DemoShell
    Inherits DemoApplication.MDIForm

    Public Sub New()
        MyBase.New()
        Me.Show()
    End Sub

    ''' <summary>
    ''' What activating the node with this text opens, or Nothing.
    ''' </summary>
    Public Function Open(ByVal ParamNodeText As String) As myGrid.Controls.Form
        Dim before As Integer = Me.MdiChildren.Length
        TreeView1_Action(New TreeNode(ParamNodeText))
        Application.DoEvents()
        If Me.MdiChildren.Length = before Then Return Nothing
        Return CType(Me.MdiChildren(Me.MdiChildren.Length - 1), myGrid.Controls.Form)
    End Function

    Public ReadOnly Property Tree() As TreeView
        Get
            Return TreeView1
        End Get
    End Property
End Class

''' <summary>
''' Answers every message box and modal form shown while it lives, keeping their texts; a test's
''' own Answer can pick a row of a lookup or answer a Yes/No box.
''' </summary>
Public Class ModalWatcher
    Implements IDisposable

    Public Messages As New List(Of String)
    Public Lookups As New List(Of String)
    Public MessageAnswer As DialogResult = DialogResult.OK
    Public LookupRow As Integer = -1
    Private WithEvents myTimer As New Timer

    Public Sub New()
        myTimer.Interval = 20
        myTimer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles myTimer.Tick
        For Each form As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            If form.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(form.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)))
                form.DialogResult = MessageAnswer
            ElseIf TypeOf form Is myGrid.Controls.LookUpForm AndAlso form.Visible Then
                Dim list As ListView = form.Controls.OfType(Of ListView)().First()
                Lookups.Add(String.Join("|", list.Items.Cast(Of ListViewItem).Select(Function(item) item.Text)))
                If LookupRow >= 0 Then CType(form, myGrid.Controls.LookUpForm).myGridChoose(LookupRow) Else form.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        myTimer.Dispose()
    End Sub
End Class
