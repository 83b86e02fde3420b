Namespace Controls
    ''' <summary>
    ''' How the myGrid controls show a refusal or failure to the user.
    ''' </summary>
    Friend Module UserMessage

        ''' <summary>
        ''' Shows the text in a message box; with ParamLeaving (the focus is leaving ParamControl),
        ''' once that is done: a message box in the midst of it leaves Mono's window unable to take
        ''' the focus again, and the click or typing that moved the focus goes astray.
        ''' </summary>
        Friend Sub Show(ByVal ParamControl As Control, ByVal ParamText As String, ByVal ParamLeaving As Boolean)
            If ParamLeaving AndAlso ParamControl.IsHandleCreated Then
                ParamControl.BeginInvoke(New MethodInvoker(Sub() ShowKeepingFocus(ParamControl.TopLevelControl, ParamText)))
            Else
                MessageBox.Show(ParamText)
            End If
        End Sub

        ' Shows the text; the control that has the focus then has it again afterwards (Mono gives
        ' it to none), so the user's typing goes where he clicked.
        Private Sub ShowKeepingFocus(ByVal ParamWindow As Control, ByVal ParamText As String)
            Dim focused As Control = FocusedControl(ParamWindow)
            MessageBox.Show(ParamText)
            If focused IsNot Nothing AndAlso Not focused.IsDisposed Then focused.Focus()
        End Sub

        Private Function FocusedControl(ByVal ParamParent As Control) As Control
            If ParamParent Is Nothing Then Return Nothing
            For Each child As Control In ParamParent.Controls
                If child.Focused Then Return child
                Dim inner As Control = FocusedControl(child)
                If inner IsNot Nothing Then Return inner
            Next
            Return Nothing
        End Function

    End Module
End Namespace
