''' <summary>
''' Asks for the user name and password at the start. Closes with OK once General.checklogin
''' accepts them; a wrong password is reported and asked again.
''' </summary>
Public Class LoginForm

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Trim(txtuname.Text) = "" Then
            MsgBox("Enter User Name")
            txtuname.Focus()
            Exit Sub
        End If
        Try
            If checklogin(Trim(txtuname.Text), txtpwd.Text) Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        MsgBox("Wrong User Name or Password")
        txtpwd.Text = ""
        txtpwd.Focus()
    End Sub
End Class
