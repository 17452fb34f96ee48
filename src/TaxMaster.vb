' Maintains tax names and rates in the tblTaxMast table through a Windows Forms screen. On load,
' bindgrid fills DataGridView1 with every row, highest sno first, and clicking a row calls shodet
' to copy that row's name and rate into txtRtNm and tbrt. Save inserts a new row, and modify
' updates the row whose sno sits in the first cell of the grid's current row. Each runs in its own
' transaction on the shared conn field and then rebinds the grid, and both refuse to run unless
' isactiveuser is "yes". Closing the form re-enables a menu item on frmMain.
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Ports

Public Class TaxMaster

    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of Stream)
    Dim dr As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    Dim cmd6 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmdsql2 As SqlCommand
    Dim cmdsqlveh As SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlDataAdapter()
    Dim vatrate As Double
    Dim fy As String
    Dim nowyr As Object
    Dim nowyr1 As Object
    Dim conn2 As New SqlConnection(connstr)
    ''' <summary>
    ''' bindgrid, shodet and both save handlers share this connection, so each one makes sure it is
    ''' closed before opening it or handing it to an adapter.
    ''' </summary>
    Dim conn As New SqlConnection(connstr)
    Dim errint As Double = 0
    Dim vchtyp As String = ""
    Dim msg As String
    Dim title As String
    Dim timelt As Object
    Dim wtlimit As Object
    Dim style As Microsoft.VisualBasic.MsgBoxStyle
    Dim response As Microsoft.VisualBasic.MsgBoxResult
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
    Public Sub bindgrid()
        ' Fill opens a closed connection itself and closes it again afterwards, so the connection
        ' only needs to be closed beforehand.
        If conn.State = ConnectionState.Open Then conn.Close()
        ' isnull turns a missing rate into 0, so the Rate column never shows an empty cell.
        Dim sql As String = "SELECT sno,TaxNm,isnull(TaxRt,0) as Rate FROM tblTaxMast  ORDER BY sno desc"
        Using da As SqlCommand = New SqlCommand(sql, conn)

            da.CommandType = CommandType.Text

            Using adapter As SqlDataAdapter = New SqlDataAdapter(da)
                Using table As DataTable = New DataTable()
                    adapter.Fill(table)
                    DataGridView1.DataSource = table
                End Using
            End Using
        End Using
        Try

            ' Column 0 holds sno, the key that shodet and cmdmod read from the current row, so it
            ' must not be edited in place; the Try covers a grid with no columns.
            DataGridView1.Columns(0).ReadOnly = True ' to disable edit in only column1
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The check is an exact string match, so a value such as "Yes" is treated as inactive.
        If isactiveuser = "yes" Then
            'All good you can enter 
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        ' Trim makes a name made only of spaces count as blank.
        If Trim(txtRtNm.Text) = "" Or Trim(txtRtNm.Text) = " " Then

            MsgBox("Tax Name is Must")
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
        If txtRtNm.Text = "" Then
            MsgBox("Please enter Tax Name")
            Exit Sub
        End If
        If (conn.State = ConnectionState.Open) Then
            conn.Close()
        End If
        Dim transaction As SqlTransaction = Nothing
        conn.Open()
        transaction = conn.BeginTransaction()

        Try
            Dim qur As String = ""

            qur = "insert into tblTaxMast (TaxNm,Taxrt) values (@matnm,@rt)"

            Dim cmm As New SqlCommand(qur, conn)
            cmm.Parameters.AddWithValue("@matnm", Trim(txtRtNm.Text))
            ' Val reads the leading number and ignores the rest, so "12.5%" stores 12.5 and text
            ' with no leading digits stores 0.
            cmm.Parameters.AddWithValue("@rt", Val(tbrt.Text))
            cmm.Transaction = transaction
            cmm.ExecuteNonQuery()
            ' The commit happens before the connection closes, so the bindgrid call that follows
            ' reloads the grid with the new row included.
            transaction.Commit()
            If (conn.State = ConnectionState.Open) Then
                conn.Close()
            End If
            MsgBox("Created Successfully")
            bindgrid()
        Catch ex As Exception
            ' A transaction whose Connection is Nothing has already been committed or rolled back,
            ' so Rollback is called only while it is still pending.
            If transaction.Connection IsNot Nothing Then transaction.Rollback()
            If (conn.State = ConnectionState.Open) Then
                conn.Close()
            End If
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        shodet()
    End Sub
    Public Sub shodet()
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim cmd As New SqlCommand("select * from  tblTaxMast where (([sno]=@sno)  )")
        cmd.Connection = conn
        conn.Open()
        ' The key comes from the grid's current row, so clicking a row with sno 7 loads the record
        ' where sno = 7.
        cmd.Parameters.AddWithValue("@sno", Val(DataGridView1.CurrentRow.Cells(0).Value))

        Dim dr As SqlDataReader
        dr = cmd.ExecuteReader()
        If dr.Read() Then

            txtRtNm.Text = dr.Item("TaxNm")
            Try
                ' A null TaxRt comes back as DBNull, which cannot be converted to text, so the
                ' Catch shows 0 instead, matching the 0 that bindgrid displays.
                tbrt.Text = dr.Item("TaxRt")
            Catch ex As Exception
                tbrt.Text = 0
            End Try

        End If
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub
    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        shodet()
    End Sub

    Private Sub cmdmod_Click(sender As Object, e As EventArgs) Handles cmdmod.Click
        If isactiveuser = "yes" Then
            'All good you can enter 
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If Trim(txtRtNm.Text) = "" Or Trim(txtRtNm.Text) = " " Then

            MsgBox("Tax Name is Must")
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
        If txtRtNm.Text = "" Then
            MsgBox("Please enter Tax Name")
            Exit Sub
        End If
        If (conn.State = ConnectionState.Open) Then
            conn.Close()
        End If
        Dim transaction As SqlTransaction = Nothing
        conn.Open()
        transaction = conn.BeginTransaction()

        Try
            Dim qur As String = ""

            qur = "update tblTaxMast set TaxNm=@matnm,TaxRt=@rt where sno=@sno"

            Dim cmm As New SqlCommand(qur, conn)
            cmm.Parameters.AddWithValue("@matnm", Trim(txtRtNm.Text))
            cmm.Parameters.AddWithValue("@rt", Val(tbrt.Text))
            ' The update targets whatever row is current in the grid; if no row is current, the
            ' resulting exception is caught below, the transaction is rolled back and the error
            ' message is shown.
            cmm.Parameters.AddWithValue("@sno", Val(DataGridView1.CurrentRow.Cells(0).Value))
            cmm.Transaction = transaction
            cmm.ExecuteNonQuery()
            transaction.Commit()
            If (conn.State = ConnectionState.Open) Then
                conn.Close()
            End If
            MsgBox("Modified Successfully")
            bindgrid()
        Catch ex As Exception
            If transaction.Connection IsNot Nothing Then transaction.Rollback()
            If (conn.State = ConnectionState.Open) Then
                conn.Close()
            End If
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TaxMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call bindgrid()
    End Sub

    Private Sub TaxMaster_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmMain.EnterTaxToolStripMenuItem.Enabled = True
    End Sub
End Class
