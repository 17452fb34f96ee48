' Maintains a material list, sale locations with their sale type, and a per-buyer view of material
' rates, all held in SQL Server tables. Load fills the material grid, location grid, material
' combo and buyer combo; choosing a buyer then fills the rate grid. The save and modify handlers
' insert or update one row in tblmat2 or tblmatloctn inside a transaction and re-bind the affected
' grid afterwards. Every query goes through the shared conn field, and each routine closes it
' first if it is open so that later Fill calls and explicit Open calls start from a closed
' connection. Clicking a material row copies that record into the edit boxes, and the modify
' handler keys its update on the same current row's sno.
Imports System.Data.SqlClient
Imports System.IO

Public Class MaterialMaster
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
    Private bindingSource1 As New BindingSource
    Private dataAdapter As New SqlDataAdapter
    Dim vatrate As Double
    Dim fy As String
    Dim nowyr As Object
    Dim nowyr1 As Object
    Dim conn2 As New SqlConnection(connstr)
    ''' <summary>
    ''' Shared by every query and transaction in the form, so only one routine may use it at a time;
    ''' the routines close it before and after use.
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
    Dim dttime As Date
    Dim value2 As Object
    Dim valdt As Double = 0
    Dim unikvchno As Double = 0
    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer
    Dim SQL As String

    ''' <summary>
    ''' Fills the rate grid for the buyer in cmbBuyer. When the query fails the grid is cleared and the
    ''' error message is shown.
    ''' </summary>
    Public Sub bindgridrates()
        ' Fill opens a closed connection itself and closes it again when done, so starting closed
        ' leaves conn closed afterwards.
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        Try

            Dim querystring As String
            querystring = "SELECT supfrm as Buyer,MatNm,MatRt  FROM vw_MatRtDet where BuyId=@BuyId  ORDER BY MatNm "

            Using cmd3 As New SqlCommand(querystring, conn)
                cmd3.CommandType = CommandType.Text
                ' Val turns the combo's value into a number, so the query is always sent a numeric
                ' buyer id.
                cmd3.Parameters.AddWithValue("@BuyId", Val(cmbBuyer.SelectedValue))

                Using da As New SqlDataAdapter(cmd3)
                    Using dt As New DataTable
                        da.Fill(dt)
                        dgmatrt.DataSource = dt
                    End Using
                End Using
            End Using
            ' Guarded because indexing Columns(0) throws when the grid has no columns; that error
            ' is swallowed.
            Try
                dgmatrt.Columns(0).ReadOnly = True
            Catch ex As Exception

            End Try

        Catch ex As SqlException
            ' Only database errors clear the grid and are reported; any other exception is ignored
            ' and the grid keeps whatever it showed before.
            dgmatrt.DataSource = Nothing
            MsgBox(ex.Message)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Lists every location with its sale type, which the location handlers store as Outer or
    ''' Within. There is no Try around the query, so a database error reaches the caller: Load
    ''' swallows it, while the two location handlers show it through their own Catch blocks.
    ''' </summary>
    Public Sub bindgridLoctn()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        Dim querystr As String
        querystr = "SELECT locnnm as Location,stateTyp as Sale FROM tblmatloctn  ORDER BY locnnm Asc"

        Using cmd As New SqlCommand(querystr, conn)
            cmd.CommandType = CommandType.Text

            Using da As New SqlDataAdapter(cmd)
                Using dt As New DataTable
                    da.Fill(dt)
                    dgloctn.DataSource = dt
                End Using
            End Using
        End Using
        Try
            dgloctn.Columns(0).ReadOnly = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Column 0 is sno, which shodet and cmdmod_Click read back as the row key, so the column order
    ''' of this SELECT must stay as it is. Sorting by sno descending puts the newest material at the
    ''' top. Every error is swallowed, so a failed query leaves the grid unchanged.
    ''' </summary>
    Public Sub bindgrid()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        Try

            Dim querystring As String
            ' isnull shows a stored null rate as 0 in the grid, even though shodet reads the raw
            ' column.
            querystring = "SELECT sno,MinId,matnm as Material,isnull(rt,0) as Rate,HSNCd FROM tblmat2  ORDER BY sno desc"

            Using cmd1 As New SqlCommand(querystring, conn)
                cmd1.CommandType = CommandType.Text

                Using da As New SqlDataAdapter(cmd1)
                    Using dt As New DataTable
                        da.Fill(dt)
                        DataGridView1.DataSource = dt
                    End Using
                End Using
            End Using
        Catch ex As Exception

        End Try
        Try
            DataGridView1.Columns(0).ReadOnly = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If

        If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
            MsgBox("Material Name is Must")
            Exit Sub
        End If
        ' Val reads only leading digits, so "12A" is stored as MinId 12 and "A12" is stored as 0.
        If Trim(txtminid.Text) = "" Or Trim(txtminid.Text).Length = 0 Then
            MsgBox("Material ID is Must")
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        If txtName.Text = "" Then
            MsgBox("Please enter Material Name")
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        ' A single INSERT runs inside the transaction, so a failure leaves tblmat2 unchanged.
        Dim trn As SqlTransaction = Nothing
        conn.Open()
        trn = conn.BeginTransaction

        Try
            Dim Sql As String = ""

            Sql = "insert into tblmat2 (matnm,rt,HSNCd,MinId) values (@matnm,@rt,@HSNCd,@MinId)"
            Dim cmd3 As New SqlCommand(Sql, conn)


            cmd3.Parameters.AddWithValue("@HSNCd", Trim(txtgstcd.Text))
            cmd3.Parameters.AddWithValue("@matnm", Trim(txtName.Text))
            ' A rate such as "12.5kg" is stored as 12.5 and an empty box as 0.
            cmd3.Parameters.AddWithValue("@rt", Val(tbrt.Text))
            cmd3.Parameters.AddWithValue("@MinId", Val(txtminid.Text))
            cmd3.Transaction = trn
            cmd3.ExecuteNonQuery()
            trn.Commit()
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            MsgBox("Created Successfully")
            ' Re-binding shows the new row at the top because the grid is sorted by sno
            ' descending.
            bindgrid()
        Catch ex As Exception
            trn.Rollback()
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' Reached only on success, because the Catch exits first; it refreshes the material
        ' drop-down with the new name.
        bindComboMtrl()

    End Sub

    ''' <summary>
    ''' Re-enables the main form's menu entry for this screen once the form closes.
    ''' </summary>
    Private Sub MaterialMaster_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmMain.MaterialMasterToolStripMenuItem.Enabled = True
    End Sub

    Private Sub MaterialMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Not wrapped, because bindgrid handles its own errors; each later loader is wrapped so
        ' that one failure does not stop the next.
        Call bindgrid()
        Try
            Call bindgridLoctn()
        Catch ex As Exception

        End Try

        Try
            Call bindComboMtrl()
        Catch ex As Exception

        End Try
        Try
            ' Runs last; it leaves the buyer combo with no selection, and that change raises
            ' SelectedIndexChanged, which triggers a rate-grid reload.
            Call bindComboBuyer()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub bindComboMtrl()

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        Dim sql As String = "SELECT [matnm],sno FROM [tblmat2] ORDER BY matnm"
        Dim cmd As New SqlCommand(sql, conn)
        Dim da3 As New SqlDataAdapter(cmd)
        Dim dt3 As New DataTable("Publishers3")
        da3.Fill(dt3)
        Dim count3 As Integer = dt3.Rows.Count
        ' When the query returns no rows, the combo keeps any data source it already had.
        If count3 > 0 Then
            cmbMatrl.DataSource = dt3
            cmbMatrl.DisplayMember = "matnm"
            cmbMatrl.ValueMember = "sno"
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

    End Sub
    Public Sub bindComboBuyer()

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        Dim sql As String = "SELECT [supfrm],sno FROM [tblsupdet2] ORDER BY supfrm"
        Dim cmd As New SqlCommand(sql, conn)
        Dim da3 As New SqlDataAdapter(cmd)
        Dim dt3 As New DataTable("Publishers3")
        da3.Fill(dt3)
        Dim count3 As Integer = dt3.Rows.Count
        If count3 > 0 Then
            cmbBuyer.DataSource = dt3
            cmbBuyer.DisplayMember = "supfrm"
            cmbBuyer.ValueMember = "sno"
        End If
        ' Clears the buyer selection so that no buyer is preselected; the change fires
        ' cmbBuyer_SelectedIndexChanged.
        cmbBuyer.SelectedIndex = -1

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        shodet()
    End Sub
    ''' <summary>
    ''' This loads the name, rate, HSN code and material id of the clicked material into the edit boxes, keyed by sno from
    ''' the first grid column.
    ''' </summary>
    Public Sub shodet()
        If DataGridView1.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Dim cmdsql As New SqlCommand("select * from  tblmat2 where (([sno]=@sno)  )")
        cmdsql.Connection = conn
        conn.Open()
        ' The key is the sno in the first grid column, as laid out by bindgrid.
        cmdsql.Parameters.AddWithValue("@sno", Val(DataGridView1.CurrentRow.Cells(0).Value))
        Dim dr As SqlDataReader = cmdsql.ExecuteReader()
        If dr.Read Then
            txtName.Text = dr.Item("matnm")
            ' A null rt cannot be assigned to Text; that throws, so the box falls back to 0.
            Try
                tbrt.Text = dr.Item("rt")
            Catch ex As Exception
                tbrt.Text = 0
            End Try
            ' A null HSN code or material id shows as an empty box.
            txtgstcd.Text = If(IsDBNull(dr.Item("HSNCd")), "", dr.Item("HSNCd").ToString())
            txtminid.Text = If(IsDBNull(dr.Item("MinId")), "", dr.Item("MinId").ToString())

        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        ' Runs on any click on the grid, so clicking cell content runs shodet twice, once here and
        ' once through CellContentClick.
        shodet()
    End Sub

    ''' <summary>
    ''' Overwrites the material in the grid's current row with the edit boxes. Keyboard navigation
    ''' changes the current row without calling shodet, so the boxes may hold another row's values.
    ''' Unlike save, an empty material id is accepted here and stored as 0.
    ''' </summary>
    Private Sub cmdmod_Click(sender As Object, e As EventArgs) Handles cmdmod.Click
        If isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
            MsgBox("Material Name is Must")
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        If txtName.Text = "" Then
            MsgBox("Please enter Material Name")
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        Dim trn As SqlTransaction = Nothing
        conn.Open()
        trn = conn.BeginTransaction

        Try
            Dim Sql As String = ""

            Sql = "update tblmat2 set matnm=@matnm,rt=@rt,HSNCd=@HSNCd,MinId=@MinId where sno=@sno"
            Dim cmd3 As New SqlCommand(Sql, conn)



            cmd3.Parameters.AddWithValue("@matnm", Trim(txtName.Text))
            cmd3.Parameters.AddWithValue("@rt", Val(tbrt.Text))
            ' If there is no current row this line throws, and the Catch rolls back and shows the
            ' message.
            cmd3.Parameters.AddWithValue("@sno", Val(DataGridView1.CurrentRow.Cells(0).Value))
            cmd3.Parameters.AddWithValue("@HSNCd", Trim(txtgstcd.Text))
            cmd3.Parameters.AddWithValue("@MinId", Val(txtminid.Text))
            cmd3.Transaction = trn
            cmd3.ExecuteNonQuery()
            trn.Commit()
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            MsgBox("Modified Successfully")
            bindgrid()
        Catch ex As Exception
            trn.Rollback()
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub cmdloctn_Click(sender As Object, e As EventArgs) Handles cmdloctn.Click
        If isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If Trim(txtloctn.Text) = "" Or Trim(txtloctn.Text) = " " Then
            MsgBox("Location Name is Must")
            Exit Sub
        End If

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        If txtloctn.Text = "" Then
            MsgBox("Please enter Location Name")
            Exit Sub
        End If

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        Dim trn As SqlTransaction = Nothing
        conn.Open()
        trn = conn.BeginTransaction

        Try
            Dim Sql As String = ""

            Sql = "insert into tblmatloctn (locnnm,stateTyp) values (@matnm,@stateTyp)"
            Dim cmd3 As New SqlCommand(Sql, conn)


            cmd3.Parameters.AddWithValue("@matnm", Trim(txtloctn.Text))
            ' If neither radio button is checked, @stateTyp is never added, the INSERT fails on
            ' the missing parameter, and the Catch reports the error.
            If rbInter.Checked = True Then
                cmd3.Parameters.AddWithValue("@stateTyp", "Outer")
            ElseIf rbIntra.Checked = True Then
                cmd3.Parameters.AddWithValue("@stateTyp", "Within")
            End If
            cmd3.Transaction = trn
            cmd3.ExecuteNonQuery()
            trn.Commit()
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            MsgBox("Created Successfully")
            ' Clears the name box only after a successful commit, so a failed insert leaves the
            ' text in place for another attempt.
            txtloctn.Text = ""
            bindgridLoctn()

        Catch ex As Exception
            ' After Commit, the transaction's Connection is Nothing. This guard therefore skips
            ' Rollback when the failure comes after the commit, for example from bindgridLoctn.
            If trn.Connection IsNot Nothing Then trn.Rollback()
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub


    Private Sub txtgstcd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtgstcd.KeyPress

    End Sub

    ''' <summary>
    ''' Changes the sale type of the location selected in dgloctn to the type chosen by the radio
    ''' buttons, keeping its name.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        Dim trn As SqlTransaction = Nothing
        conn.Open()
        trn = conn.BeginTransaction

        Try
            Dim Sql As String = ""

            ' Matches by name, so every location row with that name gets the new sale type.
            Sql = "update tblmatloctn set stateTyp=@stateTyp where locnnm=@matnm"
            Dim cmd3 As New SqlCommand(Sql, conn)


            ' The name comes from the current location row; with no current row this throws, and
            ' the Catch handles it like any other failure.
            cmd3.Parameters.AddWithValue("@matnm", Trim(dgloctn.CurrentRow.Cells(0).Value))
            If rbInter.Checked = True Then
                cmd3.Parameters.AddWithValue("@stateTyp", "Outer")
            ElseIf rbIntra.Checked = True Then
                cmd3.Parameters.AddWithValue("@stateTyp", "Within")
            End If
            cmd3.Transaction = trn
            cmd3.ExecuteNonQuery()
            trn.Commit()
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            MsgBox("Modified Successfully")
            bindgridLoctn()

        Catch ex As Exception
            If trn.Connection IsNot Nothing Then trn.Rollback()
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

    End Sub

    Private Sub cmbBuyer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBuyer.SelectedIndexChanged
        ' Re-queries the rates on every selection change, including the reset to no selection done
        ' by bindComboBuyer.
        bindgridrates()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

    End Sub
End Class
