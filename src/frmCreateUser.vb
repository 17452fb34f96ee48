Option Explicit On

Imports System.Data.SqlClient
Imports System.Data
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Bitmap


Imports System.Security.Cryptography
Imports System.Windows.Forms

Public Class frmCreateUser

    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of Stream)
    Dim dr As SqlDataReader
    Dim cmd1, cmd2, cmd, cmd3, cmd6, cmdsql, cmdsql2, cmdsqlveh As SqlCommand
    Private bindingSource1 As New BindingSource()
    Private dataAdapter As New SqlClient.SqlDataAdapter

    Dim conn2 As New SqlClient.SqlConnection(connstr)
    Dim conn As New SqlClient.SqlConnection(connstr)

    Dim vatrate As Double
    Dim fy As String  ''financial year
    Dim nowyr, nowyr1 As Object
    Dim errint As Double = 0
    Dim vchtyp As String = ""
    Dim msg As String
    Dim title As String
    Dim timelt As Object
    Dim wtlimit As Object
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult

    Dim dostr As Integer = 0
    Dim DataReader As SqlDataReader
    Dim DataReader2 As SqlDataReader
    Dim DataReaderveh As SqlDataReader
    Dim dttime As DateTime
    Dim value2 As Object
    Dim valdt As Double = 0
    Dim unikvchno As Double = 0
    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer
    Dim SQL As String

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' A grid row count of exactly 1 blocks the save; counts of 0 or 2 and up go on to the
        ' field checks.
        If dgitems.Rows.Count = 1 Then
            MsgBox("Cannot Enter")
        Else
            If txtemailId.Text.Length < 6 Or Trim(txtemailId.Text) = "" Then
                MsgBox("Enter Email")
                Exit Sub
            End If
            If txtphno.Text.Length = 0 Or Trim(txtphno.Text) = "" Then
                MsgBox("Enter Phone No")
                Exit Sub
            End If
            If txtGstStCd.Text.Length = 0 Or Trim(txtGstStCd.Text) = "" Then
                MsgBox("Enter GST State Code")
                Exit Sub
            End If

            If txtloctn.Text.Length = 0 Or Trim(txtloctn.Text) = "" Then
                MsgBox("Enter Location")
                Exit Sub
            End If

            ' The PIN code needs at least 6 characters, counted before trimming.
            If txtPinCd.Text.Length < 6 Or Trim(txtPinCd.Text) = "" Then
                MsgBox("Enter Pin Code")
                Exit Sub
            End If

            If txtadd2.Text.Length = 0 Or Trim(txtadd2.Text) = "" Then
                MsgBox("Enter Address2")
                Exit Sub
            End If

            If txtAdd1.Text.Length = 0 Or Trim(txtAdd1.Text) = "" Then
                MsgBox("Enter Address")
                Exit Sub
            End If

            If txtLegNm.Text.Length = 0 Or Trim(txtLegNm.Text) = "" Then
                MsgBox("Enter Our Legal Name")
                Exit Sub
            End If


            ' The GST number must be exactly 15 characters long, untrimmed; 14 or 16 characters
            ' are refused.
            If txtGstNo.Text.Length <> 15 Or Trim(txtGstNo.Text) = "" Then
                MsgBox("Enter GST No")
                Exit Sub
            End If


            Dim trans As SqlClient.SqlTransaction = Nothing
            ' The connection is closed and reopened so the transaction always starts on a freshly
            ' opened connection.
            If conn2.State = ConnectionState.Open Then conn2.Close()
            If conn2.State = ConnectionState.Closed Then conn2.Open()

            trans = conn2.BeginTransaction
            Dim cmd As SqlCommand
            Try

                ' The state name is written into the SQL as a fixed literal and does not come from
                ' the form. All other values are trimmed text-box contents passed as parameters.
                cmd = New SqlCommand("insert into tblEInvMast (Username, OurStateNm,OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail)values(@Username,'UTTARAKHAND',@OurGStNo ,@OurLegalNm ,@OurAdd1 ,@OurAdd2 ,@OurLoc ,@OurPinCd,@OurStCd ,@OurPh ,@OurEmail) ", conn2)
                cmd.Parameters.Add(New SqlParameter("@Username", username))

                cmd.Parameters.Add(New SqlParameter("@OurStCd", Trim(txtGstStCd.Text)))
                cmd.Parameters.Add(New SqlParameter("@OurPh", Trim(txtphno.Text)))
                cmd.Parameters.Add(New SqlParameter("@OurEmail", Trim(txtemailId.Text)))
                cmd.Parameters.Add(New SqlParameter("@OurLoc", Trim(txtloctn.Text)))
                cmd.Parameters.Add(New SqlParameter("@OurPinCd", Trim(txtPinCd.Text)))
                cmd.Parameters.Add(New SqlParameter("@OurAdd1", Trim(txtAdd1.Text)))
                cmd.Parameters.Add(New SqlParameter("@OurAdd2", Trim(txtadd2.Text)))
                cmd.Parameters.Add(New SqlParameter("@OurGStNo", Trim(txtGstNo.Text)))
                cmd.Parameters.Add(New SqlParameter("@OurLegalNm", Trim(txtLegNm.Text)))


                cmd.Transaction = trans
                cmd.ExecuteNonQuery()
                ' The connection is closed right after the commit. GetData below can still read
                ' because the adapter's Fill opens and closes a closed connection by itself.
                trans.Commit()
                If conn2.State = ConnectionState.Open Then conn2.Close()
                MsgBox("Saved Successfully")
                Try
                    ' Here the grid is bound before the reload, while bindaddress binds it after
                    ' the fill. Any exception during the reload is swallowed, so the success
                    ' message has already been shown either way.
                    dgitems.DataSource = bindingSource1
                    GetData("select  OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast where username=@username ")

                Catch ex As Exception

                End Try

            Catch ex As Exception
                ' The rollback undoes the insert when building or running the command fails. The
                ' error text is then shown to the user.
                trans.Rollback()
                If conn2.State = ConnectionState.Open Then conn2.Close()
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub GetData(ByVal selectCommand As String)
        Try
            ' Create a new data adapter based on the specified query.
            dataAdapter = New SqlDataAdapter(selectCommand, conn2)
            ' Every query passed in must use the @username placeholder, because this parameter is
            ' always added.
            dataAdapter.SelectCommand.Parameters.AddWithValue("@username", username)

            ' Create a command builder to generate SQL update, insert, and
            ' delete commands based on selectCommand. These are used to
            ' update the database.
            Dim commandBuilder As New SqlCommandBuilder(dataAdapter)

            ' Populate a new data table and bind it to the BindingSource.
            Dim table As New DataTable
            ' The invariant culture keeps sorting and formatting in the table the same whatever
            ' the user's regional settings are.
            table.Locale = System.Globalization.CultureInfo.InvariantCulture
            dataAdapter.Fill(table)
            bindingSource1.DataSource = table

            ' Resize the master DataGridView columns to fit the newly loaded data.
            dgitems.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)

        Catch ex As SqlClient.SqlException
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtGstStCd_TextChanged(sender As Object, e As EventArgs) Handles txtGstStCd.TextChanged

    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Both entries are trimmed before they are compared, so "abc " and "abc" count as a match.
        ' The trimmed value is also what gets hashed below.
        If Not (Trim(txtpwd1.Text) = Trim(txtpwd2.Text)) Then
            MsgBox("Check Password")
            Exit Sub
        End If


        If conn.State = ConnectionState.Open Then conn.Close()

        msg = "Sure to Change Password?"
        style = MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question
        title = "MsgBox Demonstration"
        ' Define title.
        ' Display message.
        response = MsgBox(msg, style, title) ' Get user response.
        ' Only Yes goes ahead; No and Cancel both leave the password unchanged.
        If response = MsgBoxResult.Yes Then
            Dim trans As SqlClient.SqlTransaction = Nothing
            conn.Open()
            trans = conn.BeginTransaction

            Try
                Dim cmdstr As String = ""

                ' The row to update is chosen by the current username value, not by txtuname. That
                ' box is only cleared after a successful change.
                cmdstr = "update tblUsersac2 set pwd=@pwd where username=@username"

                Dim cmd As New SqlCommand(cmdstr, conn)
                cmd.Parameters.AddWithValue("@username", username)
                ' The stored value is whatever HashPassword returns for the trimmed first entry,
                ' not the typed text itself.
                cmd.Parameters.AddWithValue("@pwd", HashPassword(Trim(txtpwd1.Text)))

                cmd.Transaction = trans
                cmd.ExecuteNonQuery()
                trans.Commit()

                If conn.State = ConnectionState.Open Then conn.Close()
                MsgBox("Password Changed Successfully")
                txtpwd1.Text = ""
                txtpwd2.Text = ""
                txtuname.Text = ""

            Catch ex As Exception

                ' On failure the update is rolled back, so the stored password stays as it was.
                trans.Rollback()
                If conn.State = ConnectionState.Open Then conn.Close()
                MsgBox(ex.Message)
            End Try
        End If

        ' This final close also covers the No and Cancel answers, where the connection was never
        ' reopened.
        If conn.State = ConnectionState.Open Then conn.Close()

    End Sub
    Private Sub frmCreateUser_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' When this form closes, it turns the CreateUserToolStripMenuItem on frmMain back on.
        frmMain.CreateUserToolStripMenuItem.Enabled = True

    End Sub

    Private Sub frmCreateUser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' On load, the grid is filled with the address rows saved for the current username.
        bindaddress()

    End Sub
    Sub bindaddress()
        Try
            GetData("select  OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast where username=@username ")
            ' Bound after the fill: Mono's grid takes its columns only from a filled source.
            dgitems.DataSource = bindingSource1

        Catch ex As Exception

        End Try
        ' Fill has normally closed the connection already. This close covers the case where conn2
        ' was left open.
        If conn2.State = ConnectionState.Open Then conn2.Close()

    End Sub
End Class
