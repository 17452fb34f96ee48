' Lets the current user mark their own pending sale tokens as justified, and reverse that mark, by
' setting or clearing the justdt column of tbl_saleDataMastIn. Pending tokens (no justdt and no
' tared) fill cbtkn when the form loads and after each change. Button1 fills cbjustified with the
' user's justified tokens for the day chosen in dtp1. Both update handlers open the shared conn
' for a transaction and leave it open, so bindPenTokens, which each calls last, closes it before
' its own query. Each action first requires isactiveuser to equal "yes".
Imports System.Data.SqlClient
Imports System.IO
Public Class JustTkn
    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of Stream)
    Dim saleCameraPanel As CpPlusCameraPanel
    Const ApiImageMaxWidth As Integer = 320
    Const ApiImageMaxHeight As Integer = 180
    Const ApiImageJpegQuality As Long = 30L
    Const PositronImageMaxWidth As Integer = 1024
    Const PositronImageMaxHeight As Integer = 768
    Const PositronImageJpegQuality As Long = 70L
    Private currentPortWeightText As String = String.Empty
    Dim dr As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    Dim cmd6 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmdsql2 As SqlCommand
    Dim cmdsqlveh As SqlCommand
    Private bindingSource1 As New BindingSource()
    Private dataAdapter As New SqlDataAdapter()
    Dim trdtId As String
    Dim vatrate As Double
    Dim fy As String
    Dim nowyr As Object
    Dim nowyr1 As Object
    Dim conn2 As New SqlConnection(connstr)
    ''' <summary>
    ''' Shared by every handler here. Each routine closes it first if it is still open, because
    ''' calling Open on an already-open SqlConnection throws.
    ''' </summary>
    Dim conn As New SqlConnection(connstr)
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
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If

        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        Dim trn As SqlTransaction = Nothing
        conn.Open()
        trn = conn.BeginTransaction
        Try
            Dim q As String = ""
            ' The row changes only while tared is null and the username matches. A token already
            ' tared, or belonging to another user, changes no row.
            q = "update tbl_saleDataMastIn set justdt=getdate() where sno=@sno and tared is null and  username=@username"

            Dim cmd As New SqlCommand(q, conn)


            cmd.Parameters.AddWithValue("@sno", cbtkn.SelectedValue)
            cmd.Parameters.AddWithValue("@username", If(username, ""))

            cmd.Transaction = trn
            cmd.ExecuteNonQuery()

            trn.Commit()
            MsgBox("Token Removed Successfully")
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
        Catch ex As Exception
            ' The rollback is wrapped so that a failure while rolling back does not replace the
            ' original error, which is shown next.
            Try
                trn.Rollback()
            Catch
            End Try
            MsgBox(ex.Message)
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
        Finally
        End Try
        ' Runs after both success and failure. Besides refreshing cbtkn, it closes conn, which
        ' this handler opened and did not close.
        bindPenTokens()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If

        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        Dim trn As SqlTransaction = Nothing
        conn.Open()
        trn = conn.BeginTransaction
        Try
            Dim q As String = ""
            ' Clears justdt only where it is set and tared is still null, so a token tared after
            ' being justified cannot be reversed here.
            q = "update tbl_saleDataMastIn set justdt=NULL where sno=@sno and  tared is null and justdt is not null and  username=@username"

            Dim cmd As New SqlCommand(q, conn)


            ' The key comes from cbjustified, which holds whatever Button1 last loaded. Only the
            ' pending list is reloaded afterwards, so the reversed token stays listed there.
            cmd.Parameters.AddWithValue("@sno", cbjustified.SelectedValue)
            cmd.Parameters.AddWithValue("@username", If(username, ""))

            cmd.Transaction = trn
            cmd.ExecuteNonQuery()

            trn.Commit()
            MsgBox("Token Reversed Successfully")
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
        Catch ex As Exception
            Try
                trn.Rollback()
            Catch
            End Try
            MsgBox(ex.Message)
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If

        Finally
        End Try
        bindPenTokens()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        ' cast(entrydt as date) drops the time part, and dtp1.Value.Date passes midnight of the
        ' chosen day. An entry made at 14:30 on the 5th therefore matches whenever dtp1 shows the
        ' 5th.
        Dim q1 As String = "select [supfrm]+'   '+[VehNo]+'    '+DailyTokenNo as tokendet , sno as Id  from [tbl_saleDataMastIn]  where justdt is not null and  username=@username and cast(entrydt as date)=@entrydt"

        Dim cmd7 As New SqlCommand(q1, conn)
        cmd7.Parameters.AddWithValue("@username", If(username, ""))
        cmd7.Parameters.AddWithValue("@entrydt", dtp1.Value.Date)
        Dim dt4 As New DataTable("Publishers3")
        Dim da6 As New SqlDataAdapter(cmd7)
        ' Fill opens conn itself when it is closed and closes it again afterwards.
        da6.Fill(dt4)
        Dim c4 As Integer = dt4.Rows.Count
        ' When no rows come back, cbjustified keeps whatever list it held before.
        If c4 > 0 Then

            cbjustified.DataSource = dt4
            cbjustified.DisplayMember = "tokendet"
            cbjustified.ValueMember = "id"

        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    Private Sub JustTkn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bindPenTokens()
    End Sub
    Public Sub bindPenTokens()

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        ' Pending means neither justified nor tared. For supfrm "ABC", VehNo "X1" and DailyTokenNo
        ' "7", the text is "ABC   X1    7", with three spaces and then four. Under SQL Server's
        ' default settings, a NULL in any of the three columns makes the whole text NULL.
        Dim q As String = "select [supfrm]+'   '+[VehNo]+'    '+DailyTokenNo as tokendet , sno as Id  from [tbl_saleDataMastIn]  where justdt is null and tared is null and  username=@username"

        Dim cmd As New SqlCommand(q, conn)
        cmd.Parameters.AddWithValue("@username", If(username, ""))
        Dim dt1 As New DataTable("Publishers3")
        Dim da4 As New SqlDataAdapter(cmd)
        da4.Fill(dt1)
        Dim c1 As Integer = dt1.Rows.Count
        ' Bound even when the table is empty, so cbtkn is emptied when the user has no pending
        ' tokens.
        cbtkn.DataSource = dt1
        cbtkn.DisplayMember = "tokendet"
        cbtkn.ValueMember = "id"
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    Private Sub JustTkn_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Turns the main form's menu entry back on once this form has closed.
        frmMain.CancelSaleTokenToolStripMenuItem.Enabled = True


    End Sub
End Class
