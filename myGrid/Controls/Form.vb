Imports System.Collections.Generic

Namespace Controls
    ''' <summary>
    ''' Base of every myGrid screen: an MDI child that checks its access right, runs myGridInit,
    ''' and hands the MDI form's record commands to its record controls.
    ''' </summary>
    Public Class Form
        Inherits System.Windows.Forms.Form

        Public myGridNoAccess As Boolean
        Public myGridReadOnly As Boolean

        ''' <summary>
        ''' Binds the screen's controls to its tables; the subclass fills it in.
        ''' </summary>
        Public Overridable Sub myGridInit()
        End Sub

        ''' <summary>
        ''' Refuses with an exception when myGridNoAccess, else becomes an MDI child of ParamParent,
        ''' runs myGridInit and shows itself; with myGridReadOnly its record controls are read-only.
        ''' If myGridInit throws, the form is disposed and the exception passed on.
        ''' </summary>
        Public Sub myGridShow(ByVal ParamParent As System.Windows.Forms.Form)
            If myGridNoAccess Then
                Dim screenName As String = Me.Text
                If screenName = "" Then screenName = Me.Name
                If screenName = "" Then screenName = Me.GetType().Name
                Throw New Exception("You have no access to " & screenName)
            End If
            Me.MdiParent = ParamParent
            Try
                myGridInit()
                If myGridReadOnly Then
                    For Each recordControl As IRecordControl In AllRecordControls(Me)
                        recordControl.myGridReadOnly = True
                    Next
                End If
            Catch
                Me.Dispose()
                Throw
            End Try
            Me.Show()
        End Sub

        ''' <summary>
        ''' Hands a toolbar command to the record control that has the focus (the innermost one),
        ''' else to the first one in Controls order, depth-first; does nothing when there is none.
        ''' </summary>
        Public Sub myGridRecordCommand(ByVal ParamCommand As String)
            Dim target As IRecordControl = FocusedRecordControl(Me)
            If target Is Nothing Then target = FirstRecordControl(Me)
            If target IsNot Nothing Then target.myGridRecordCommand(ParamCommand)
        End Sub

        Private Shared Function FocusedRecordControl(ByVal ParamParent As Control) As IRecordControl
            For Each child As Control In ParamParent.Controls
                If child.ContainsFocus Then
                    Dim inner As IRecordControl = FocusedRecordControl(child)
                    If inner Is Nothing Then inner = TryCast(child, IRecordControl)
                    Return inner
                End If
            Next
            Return Nothing
        End Function

        Private Shared Function FirstRecordControl(ByVal ParamParent As Control) As IRecordControl
            For Each child As Control In ParamParent.Controls
                If TypeOf child Is IRecordControl Then Return DirectCast(child, IRecordControl)
                Dim inner As IRecordControl = FirstRecordControl(child)
                If inner IsNot Nothing Then Return inner
            Next
            Return Nothing
        End Function

        Private Shared Function AllRecordControls(ByVal ParamParent As Control) As List(Of IRecordControl)
            Dim found As New List(Of IRecordControl)
            For Each child As Control In ParamParent.Controls
                If TypeOf child Is IRecordControl Then found.Add(DirectCast(child, IRecordControl))
                found.AddRange(AllRecordControls(child))
            Next
            Return found
        End Function

    End Class
End Namespace
