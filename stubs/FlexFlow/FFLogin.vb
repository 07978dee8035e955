' Stand-in for the client's sign-in service: a plain dialog that asks for a user name and
' password and checks them against the operators in the data file.
Namespace FlexFlow

    Public Class FFLogin
        Inherits Form

        Public Enum LoginResult
            LOGIN_OK
            LOGIN_CANCEL
            LOGIN_FAILED
        End Enum

        Public Property Result As LoginResult = LoginResult.LOGIN_CANCEL
        Public Property LoginEmployee As Employee
        Friend WithEvents txtUser As New TextBox With {.Name = "txtUser", .Location = New Point(100, 12)}
        Friend WithEvents txtPassword As New TextBox With {.Name = "txtPassword", .Location = New Point(100, 40), .UseSystemPasswordChar = True}
        Friend WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(100, 72), .DialogResult = DialogResult.OK}
        Friend WithEvents btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .Location = New Point(180, 72), .DialogResult = DialogResult.Cancel}

        Public Sub New()
            Text = "Login"
            ClientSize = New Size(280, 110)
            Controls.AddRange(New Control() {New Label With {.Text = "User", .Location = New Point(12, 14)}, txtUser,
                New Label With {.Text = "Password", .Location = New Point(12, 42)}, txtPassword, btnOK, btnCancel})
            AcceptButton = btnOK
            CancelButton = btnCancel
        End Sub

        Public Sub ShowLogin()
            If ShowDialog() <> DialogResult.OK Then
                Result = LoginResult.LOGIN_CANCEL
                Return
            End If
            LoginEmployee = EmployeeMgr.GetEmployee(txtUser.Text.Trim)
            If LoginEmployee IsNot Nothing AndAlso Store.Str(LoginEmployee.Row, "password") = txtPassword.Text Then
                Result = LoginResult.LOGIN_OK
            Else
                LoginEmployee = Nothing
                Result = LoginResult.LOGIN_FAILED
            End If
        End Sub
    End Class

End Namespace
