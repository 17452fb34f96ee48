' Maintains material records in tbl_MatMast through a grid and a set of edit fields. The grid
' lists the materials of the type chosen in cmbMatTyp, and clicking a row loads that record into
' the fields. Save inserts a new record after a duplicate-name check, and Modify updates the
' record of the grid's current row. All queries share the one connection conn2, which each method
' closes before opening it and closes again afterwards. Both writes run in a transaction that is
' committed on success and rolled back on any exception, and a successful write reloads the grid
' through bindgrid.
Imports System.Data.SqlClient
Imports System.ComponentModel
Public Class FrmMaterialMaster
    Dim dr As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    Private bindingSource1 As New BindingSource()
    Private dataAdapter As New SqlDataAdapter
    ''' <summary>
    ''' Shared by every query on the form; connstr is defined outside this class.
    ''' </summary>
    Dim conn2 As New SqlConnection(connstr)
    ''' <summary>
    ''' msg, title, style and response hold the confirmation prompt that both Save and Modify build
    ''' and read.
    ''' </summary>
    Dim msg, title As String, timelt, wtlimit As Object
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult
    Private Sub cmdmod_Click(sender As Object, e As EventArgs) Handles cmdmod.Click
        ' Only the exact string "yes" passes, and any other value stops before the prompt.
        If isactiveuser = "yes" Then

        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        ' Only Yes continues; No and Cancel both leave the record unchanged without a message.
        msg = "Sure to Save Details?" : style = MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question : title = "MsgBox Demonstration" : response = MsgBox(msg, style, title)
        If response = MsgBoxResult.Yes Then
            ' Trim turns a name made only of spaces into an empty string, so such a name is
            ' refused here.
            If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
                MsgBox("Material Name is Must")
                Exit Sub
            End If

            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
            If txtName.Text = "" Then
                MsgBox("Please enter Material Name")
            Else
                If conn2.State = ConnectionState.Open Then
                    conn2.Close()
                End If
                Dim SqlTrans As SqlTransaction = Nothing
                conn2.Open()
                'now start your open Transaction
                SqlTrans = conn2.BeginTransaction
                Try
                    Dim mStr As String = ""
                    ' Rewrites every editable column of the row whose MatId matches, and MatId
                    ' itself is left unchanged.
                    mStr = "update dbo.tbl_MatMast set " &
                        "wtunit=@wtunit," &
                        "grp=@MatTyp, " &
                        "mtrl=@matnm," &
                        "HSNCode=@HSNCd," &
                        "gstrt=@gstrt," &
                        "MatSp=@MatSp " &
                        "where MatId=@sno"

                    Dim cmd As SqlCommand = New SqlCommand(mStr, conn2)
                    cmd.Parameters.AddWithValue("@wtunit", Trim(cbunit.Text))
                    cmd.Parameters.AddWithValue("@MatTyp", Trim(cmbMatTyp.Text))
                    cmd.Parameters.AddWithValue("@matnm", Trim(txtName.Text))
                    ' Val reads the leading number, so "12.5%" stores 12.5 and "abc" stores 0
                    ' rather than failing.
                    cmd.Parameters.AddWithValue("@MatSp", Val(txtSp.Text))
                    cmd.Parameters.AddWithValue("@gstrt", Val(txtgstrt.Text))
                    ' The key is the first grid cell, which bindgrid fills with MatId. With no
                    ' current row this throws inside the Try, so the transaction is rolled back.
                    cmd.Parameters.AddWithValue("@sno", Val(DataGridView1.CurrentRow.Cells(0).Value))
                    cmd.Parameters.AddWithValue("@HSNCd", Trim(txtgstcd.Text))
                    cmd.Transaction = SqlTrans
                    cmd.ExecuteNonQuery()
                    SqlTrans.Commit()
                    If conn2.State = ConnectionState.Open Then
                        conn2.Close()
                    End If
                    MsgBox("Modified Successfully")
                    ' The unit and type combos keep their values, so the bindgrid call below
                    ' reloads the same type.
                    txtgstcd.Text = ""
                    txtName.Text = ""
                    txtgstrt.Text = ""
                    txtSp.Text = ""
                Catch ex As Exception
                    ' Exit skips bindgrid, so the grid keeps showing the values it had before.
                    SqlTrans.Rollback()
                    If conn2.State = ConnectionState.Open Then
                        conn2.Close()
                    End If
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
                bindgrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the clicked row into the fields. DataGridView1_Click at the end of the class does the
    ''' same.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        shodet()
    End Sub
    ''' <summary>
    ''' Loads the clicked row into the edit fields. On any error the message is shown and the
    ''' material name is cleared, so Modify cannot save the earlier values onto this row.
    ''' </summary>
    Sub shodet()
        Try
            Dim Cmd As New SqlCommand("select * from  dbo.tbl_MatMast where (([MatId]=@sno)  )")

            Cmd.Connection = conn2
            ' Open is not preceded by a state check here. If conn2 is already open it throws, and
            ' the outer Catch clears the name.
            conn2.Open()
            Cmd.Parameters.AddWithValue("@sno", Val(DataGridView1.CurrentRow.Cells(0).Value))
            Dim MyReader As SqlDataReader
            MyReader = Cmd.ExecuteReader
            ' When no row matches, every field keeps its earlier value.
            If MyReader.Read Then
                ' A NULL name cannot convert to text, so it throws to the outer Catch and none of
                ' the later fields load.
                txtName.Text = MyReader("mtrl")
                Try
                    cbunit.SelectedIndex = cbunit.FindStringExact(MyReader("wtunit"))
                Catch ex As Exception
                    cbunit.SelectedIndex = 0
                End Try
                Try
                    ' A NULL column throws on conversion, and each inner Catch puts in an empty
                    ' box instead of stopping the load.
                    txtgstcd.Text = MyReader("HSNCode")
                Catch ex As Exception
                    txtgstcd.Text = ""
                End Try
                Try
                    txtgstrt.Text = MyReader("GstRt")
                Catch ex As Exception
                    txtgstrt.Text = ""
                End Try
                Try
                    txtSp.Text = MyReader("MatSp")
                Catch ex As Exception
                    txtSp.Text = ""
                End Try
                Try
                    ' FindStringExact returns -1 when there is no match, which clears the
                    ' selection. A DBNull value throws instead and falls back to the first item.
                    ' When the index changes, SelectedIndexChanged runs bindgrid on this same
                    ' connection, so the type is set after the other fields are read.
                    cmbMatTyp.SelectedIndex = cmbMatTyp.FindStringExact(MyReader("grp"))
                Catch ex As Exception
                    cmbMatTyp.SelectedIndex = 0
                End Try
            End If
        Catch ex As Exception
            txtName.Text = ""
            MsgBox(ex.Message)
        End Try
        ' Runs on success and on failure, so the connection is always left closed.
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
    End Sub
    Private Sub FrmMaterialMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Private Sub cmbMatTyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMatTyp.SelectedIndexChanged
        ' Reloads the grid for the new type, whether the user picks it or shodet sets it.
        bindgrid()
    End Sub

    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint

    End Sub

    Private Sub txtgstcd_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If isactiveuser = "yes" Then

        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        ' Counts rows with the same trimmed name, before the prompt and before the empty-name
        ' check, so an empty name is looked up first.
        cmdsql = New SqlCommand("Select count(*) from [tbl_MatMast] where Mtrl=@Mtrl", conn2)
        cmdsql.Parameters.AddWithValue("@Mtrl", Trim(txtName.Text))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader()
        If DataReader.Read Then
            ' The count arrives as an Object and is compared late-bound; any count above zero
            ' stops the save.
            If DataReader(0) > 0 Then
                MsgBox("Already Added")
                If conn2.State = ConnectionState.Open Then
                    conn2.Close()
                End If
                Exit Sub
            Else
            End If
        End If
        ' Closing the connection also ends the open reader, so the insert below can open conn2
        ' again.
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        msg = "Sure to Save Details?" : style = MsgBoxStyle.ApplicationModal + MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question : title = "MsgBox Demonstration" : response = MsgBox(msg, style, title)
        If response = MsgBoxResult.Yes Then
            If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
                MsgBox("Material Name is Must")
                Exit Sub
            End If

            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
            If txtName.Text = "" Then
                MsgBox("Please enter Material Name")
            Else
                If conn2.State = ConnectionState.Open Then
                    conn2.Close()
                End If
                Dim SqlTrans As SqlTransaction = Nothing
                conn2.Open()
                'now start your open Transaction
                SqlTrans = conn2.BeginTransaction
                Try
                    Dim mStr As String = ""
                    ' The trimmed name fills both mtrl and mdesc, and the HSN code fills both
                    ' HSNCode and MtrlCd. MatId is not supplied here.
                    mStr = "insert into dbo.tbl_MatMast (MatSp,mtrl,grp,mdesc,wtunit,HSNCode,MtrlCd,GstRt) values (@MatSp,@mtrl,@grp,@mtrl,@wtunit,@HSNCode,@HSNCode,@GstRt)"

                    Dim cmd As SqlCommand = New SqlCommand(mStr, conn2)

                    ' Empty or non-numeric entries become 0 through Val, as in Modify.
                    cmd.Parameters.AddWithValue("@MatSp", Val(txtSp.Text))
                    cmd.Parameters.AddWithValue("@wtunit", Trim(cbunit.Text))
                    cmd.Parameters.AddWithValue("@grp", Trim(cmbMatTyp.Text))
                    cmd.Parameters.AddWithValue("@HSNCode", Trim(txtgstcd.Text))
                    cmd.Parameters.AddWithValue("@mtrl", Trim(txtName.Text))
                    cmd.Parameters.AddWithValue("@GstRt", Val(txtgstrt.Text))
                    cmd.Transaction = SqlTrans
                    cmd.ExecuteNonQuery()
                    ' The commit runs before the connection closes. A failure after
                    ' ExecuteNonQuery still reaches the rollback in the Catch.
                    SqlTrans.Commit()
                    If conn2.State = ConnectionState.Open Then
                        conn2.Close()
                    End If
                    MsgBox("Created Successfully")
                    ' txtSp and both combos keep their values after a create.
                    txtgstcd.Text = ""
                    txtName.Text = ""
                    txtgstrt.Text = ""
                Catch ex As Exception
                    SqlTrans.Rollback()
                    If conn2.State = ConnectionState.Open Then
                        conn2.Close()
                    End If
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
                ' Reloads the type that is still selected, so the new material shows at the top if
                ' its type matches.
                bindgrid()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Refills the grid with every material whose grp equals the current type text, with the
    ''' highest MatId first.
    ''' </summary>
    Sub bindgrid()
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If

        ' Column 0 is MatId under the alias Sno, and shodet and Modify read that cell as the
        ' record key.
        Dim SDQL = "SELECT MatId as Sno,Mtrl as Material,HSNCode,GSTRt,MatSp,WtUnit FROM dbo.tbl_MatMast where grp=@MatTyp ORDER BY sno desc"

        Using cmd1 As New SqlCommand(SDQL, conn2)
            cmd1.CommandType = CommandType.Text
            cmd1.Parameters.AddWithValue("@MatTyp", cmbMatTyp.Text)
            Using da As New SqlDataAdapter(cmd1)
                Using dt As New DataTable
                    ' Fill opens the closed connection itself and closes it again when it
                    ' finishes.
                    da.Fill(dt)
                    DataGridView1.DataSource = dt
                End Using
            End Using
        End Using
        ' Locks the key column so it cannot be edited in the grid. The Try covers a grid that
        ' ended up with no columns.
        Try
            DataGridView1.Columns(0).ReadOnly = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FrmMaterialMaster_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' A click anywhere in the grid reloads the fields from whichever row is current.
    ''' </summary>
    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        shodet()
    End Sub
End Class
