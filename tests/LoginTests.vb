''' <summary>
''' The start: LoginForm and General.checklogin against the SQL Server stand-in and its seeded
''' admin user, then the main window's menus by role.
''' </summary>
Public Class LoginTests
    ''' <summary>
    ''' Each test starts with no logged-in user, because General's fields are shared by every test
    ''' and a previous one may have filled them. The connection string is loaded before any form
    ''' reads the database.
    ''' </summary>
    Public Sub New()
        UseProgramDatabase()
        General.username = "" : General.userrole = "" : General.isactiveuser = ""
    End Sub

    <Fact>
    Public Sub RightPasswordLogsInWithTheUsersRole()
        Using f As New LoginForm
            f.Show()
            f.txtuname.Text = "admin"
            f.txtpwd.Text = "admin123"
            ' No message box may appear here. Any box on this click would be a refusal.
            Assert.Empty(Answer(Sub() f.Button1.PerformClick()))
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Assert.Equal("admin", General.username)
        Assert.Equal("admin", General.userrole)
        Assert.Equal("yes", General.isactiveuser)
    End Sub

    <Fact>
    Public Sub WrongPasswordSaysSoAndAsksAgain()
        Using f As New LoginForm
            f.Show()
            f.txtuname.Text = "admin"
            f.txtpwd.Text = "wrong"
            ' A refused login raises exactly this one box.
            Assert.Equal({"Wrong User Name or Password"}, Answer(Sub() f.Button1.PerformClick()))
            ' The form stays open and its password field is cleared so the user can type it again.
            Assert.True(f.Visible)
            Assert.Equal("", f.txtpwd.Text)
        End Using
        ' After the failed check, General.username is still the empty value the constructor set.
        Assert.Equal("", General.username)
    End Sub

    <Theory>
    <InlineData("admin", True)>
    <InlineData("user", False)>
    Public Sub MainWindowEnablesTheAdminMenusForTheAdminOnly(role As String, enabled As Boolean)
        ' Only the role differs between the two cases. frmMain reads it when it loads, which is
        ' why it is set before New.
        General.userrole = role
        Using f As New frmMain
            f.Show()
            Assert.Equal(enabled, f.CreateUserToolStripMenuItem.Enabled)
            Assert.Equal(enabled, f.EnterBuyerMasterToolStripMenuItem.Enabled)
            Assert.Equal(enabled, f.DebitCreditNoteToolStripMenuItem.Enabled)
        End Using
    End Sub
End Class
