Module PublicModule
    ''' <summary>
    ''' Returns the ParamFindWhat column of the first SecurityRole row for the control. With no row
    ''' it returns "" for PasswordChar and False for anything else. When the query fails it shows the
    ''' error and returns True for anything but PasswordChar, so the restriction holds.
    ''' </summary>
    Public Function GetSecurityRole(ByVal ParamControlName As String, ByVal ParamFindWhat As String) As Object
        Try

            Dim myGridSecurityRole As New SecurityRole()

            myGridSecurityRole.SetFilter("FIX", "ControlName", ParamControlName)
            myGridSecurityRole.FindFirst(1) 'RowCount must be ONE
            If ParamFindWhat.ToUpper = "PASSWORDCHAR" Then
                If myGridSecurityRole.myGrid_DataTable.Rows.Count > 0 Then
                    Return myGridSecurityRole.myGrid_DataTable.Rows(0).Item(ParamFindWhat)
                Else
                    Return ""
                End If
            Else
                If myGridSecurityRole.myGrid_DataTable.Rows.Count > 0 Then
                    Return myGridSecurityRole.myGrid_DataTable.Rows(0).Item(ParamFindWhat)
                Else
                    Return False
                End If
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message)
            If ParamFindWhat.ToUpper <> "PASSWORDCHAR" Then Return True

        End Try

    End Function

End Module
