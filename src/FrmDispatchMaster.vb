' Maintains dispatch address records in the tblsupdetDisp table through one Windows Forms screen.
' On load it fills the state combo from tblstates and the grid from tblsupdetDisp. Clicking a grid
' row copies that record into the text boxes. Button4 inserts a new record and Button1 updates an
' existing one, and both treat legal name plus location as the record's key. Every query shares
' the connection conn2, and each routine closes it if it is open before reopening it. After a
' successful save the grid is refilled and the inputs are cleared.
Imports System.Data.SqlClient
Imports System.Data.DataTable
Public Class FrmDispatchMaster

    Dim dr As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    ''' <summary>
    ''' The grid is bound to this BindingSource, and GetData swaps its DataSource for a freshly
    ''' filled table, so a refresh never has to rebind the grid itself.
    ''' </summary>
    Private bindingSource1 As New BindingSource
    Private dataAdapter As New SqlDataAdapter
    ''' <summary>
    ''' Readers opened on this connection are never closed directly; they end only when conn2 is
    ''' closed, so each routine closes it before issuing another command on it.
    ''' </summary>
    Dim conn2 As New SqlClient.SqlConnection(connstr)
    Dim msg, title As String
    Private Sub dgitems_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgitems.CellContentClick
        shodet()
    End Sub
    ''' <summary>
    ''' Loads the record whose Id is in the first cell of the selected grid row. Val turns an empty
    ''' or non-numeric cell into 0, which matches no row, so the fields stay cleared. Each column is
    ''' copied in its own Try, so a NULL column, which throws on conversion to String, blanks only
    ''' that field.
    ''' </summary>
    Sub shodet()
        clearall()
        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            ' Val makes the concatenated Id numeric, so a cell value of "12" produces the filter
            ' Id=12.
            cmd2 = New SqlCommand("select Loc,LegalNm ,Add1 , Add2 ,PinCd,StateNm,StCd  from tblsupdetDisp  where Id=" & Val(dgitems.CurrentRow.Cells(0).Value) & "", conn2)
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then
                Try
                    txtLoctn.Text = dr.Item("Loc")
                Catch ex As Exception
                    txtLoctn.Text = ""
                End Try
                Try
                    txtPinCd.Text = dr.Item("PinCd")
                Catch ex As Exception
                    txtPinCd.Text = ""
                End Try

                Try
                    txtadd2.Text = dr.Item("Add2")
                Catch ex As Exception
                    txtadd2.Text = ""
                End Try
                Try
                    txtAdd1.Text = dr.Item("Add1")
                Catch ex As Exception
                    txtAdd1.Text = ""
                End Try
                Try
                    ' FindStringExact returns -1 when no state matches, and that clears the
                    ' selection. A NULL StateNm throws instead, and the Catch clears it too.
                    cbState.SelectedIndex = cbState.FindStringExact(dr.Item("StateNm"))
                Catch ex As Exception
                    cbState.SelectedIndex = -1
                End Try
                Try
                    txtLegNm.Text = dr.Item("LegalNm")
                Catch ex As Exception

                    txtLegNm.Text = ""
                End Try


            End If

        Catch ex As Exception
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub
    ''' <summary>
    ''' Fill opens a closed connection itself and closes it again afterwards, so conn2 only needs to
    ''' be closed beforehand. If tblstates is empty the combo stays unbound, and FindStringExact in
    ''' shodet then finds nothing.
    ''' </summary>
    Sub bindComboloctn()
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Dim query As String = "SELECT [statenm],statecd FROM [tblstates] ORDER BY statenm"
        Dim command As New SqlCommand(query, conn2)
        Dim adapter As New SqlClient.SqlDataAdapter(command)
        Dim table As New DataTable("Publishers3")
        adapter.Fill(table)
        Dim recount As Integer = table.Rows.Count
        If recount > 0 Then
            cbState.DataSource = table
            cbState.DisplayMember = "StateNm"
            cbState.ValueMember = "StateCd"
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub
    ''' <summary>
    ''' The state combo is not reset here, so the last selected state carries over to the next
    ''' entry.
    ''' </summary>
    Public Sub clearall()
        txtPinCd.Text = ""
        txtadd2.Text = ""
        txtAdd1.Text = ""
        txtLegNm.Text = ""
        txtLoctn.Text = ""
    End Sub
    ''' <summary>
    ''' Inserts a new record. The duplicate check runs first, then the field checks, and only then
    ''' the transaction, so a rejected entry never opens a transaction.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlCommand("Select count(*) from [tblsupdetDisp] where legalnm=@legalnm and Loc=@loc ", conn2)
        cmdsql.Parameters.AddWithValue("@legalnm", Trim(txtLegNm.Text))
        cmdsql.Parameters.AddWithValue("@loc", Trim(txtLoctn.Text))

        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            ' The count is late-bound to a number; any existing row with the same trimmed legal
            ' name and location blocks the insert.
            If DataReader(0) > 0 Then
                MsgBox("Already Added")
                If conn2.State = ConnectionState.Open Then conn2.Close()
                Exit Sub

            End If
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()

        ' Or evaluates both sides. The length test uses the untrimmed text, so "56001" (length 5)
        ' is rejected, while the Trim test catches input made only of spaces.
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
            MsgBox("Enter  Legal Name")
            Exit Sub

        End If
        Dim transaction As SqlTransaction = Nothing
        If conn2.State = ConnectionState.Open Then conn2.Close()
        ' The transaction is begun on a freshly opened conn2, and the insert command is enlisted
        ' in it below; without that enlistment, running the command would fail while a transaction
        ' is pending.
        If conn2.State = ConnectionState.Closed Then conn2.Open()
        transaction = conn2.BeginTransaction
        Try
            Dim com As New SqlCommand("insert into tblsupdetDisp (Loc,StateNm,  LegalNm ,Add1 , Add2 ,PinCd,StCd )values(@Loc,@StateNm,@OurLegalNm,@OurAdd1 ,@OurAdd2,@OurPinCd,@OurStCd ) ", conn2)
            com.Parameters.Add(New SqlParameter("@Loc", Trim(txtLoctn.Text)))
            com.Parameters.Add(New SqlParameter("@StateNm", cbState.Text))
            ' Val of the combo's SelectedValue gives 0 when no state is selected, so StCd is
            ' stored as 0 in that case.
            com.Parameters.Add(New SqlParameter("@OurStCd", Val(cbState.SelectedValue)))
            com.Parameters.Add(New SqlParameter("@OurPinCd", Trim(txtPinCd.Text)))
            com.Parameters.Add(New SqlParameter("@OurAdd1", Trim(txtAdd1.Text)))
            com.Parameters.Add(New SqlParameter("@OurAdd2", Trim(txtadd2.Text)))
            com.Parameters.Add(New SqlParameter("@OurLegalNm", Trim(txtLegNm.Text)))

            com.Transaction = transaction
            com.ExecuteNonQuery()
            transaction.Commit()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox("Dispatch Details Saved Successfully")
            ' The refresh has its own Try, so a refresh error after the commit never reaches the
            ' outer Catch, where Rollback on a committed transaction would throw.
            Try
                dgitems.DataSource = bindingSource1
                Call GetData("select Id  ,Loc ,LegalNm  ,Add1  , Add2  ,PinCd  ,StateNm  ,StCd  from tblsupdetDisp  order by LegalNm,Loc")
            Catch ex As Exception

            End Try

            clearall()

        Catch myex As Exception
            transaction.Rollback()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(myex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Updates an existing record. The existence check is the inverse of Button4's. Legal name and
    ''' location select the row, so only state, addresses and pin code can change; editing either
    ''' key field targets a different record.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlCommand("Select count(*) from [tblsupdetDisp] where legalnm=@legalnm and Loc=@loc ", conn2)
        cmdsql.Parameters.AddWithValue("@legalnm", Trim(txtLegNm.Text))
        cmdsql.Parameters.AddWithValue("@loc", Trim(txtLoctn.Text))

        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            If DataReader(0) = 0 Then
                MsgBox("Not in record Use Add New Option")
                If conn2.State = ConnectionState.Open Then conn2.Close()
                Exit Sub

            End If
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()

        ' These are the same field rules as in the insert path, applied after the existence check.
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
            MsgBox("Enter  Legal Name")
            Exit Sub

        End If
        Dim transaction As SqlTransaction = Nothing
        If conn2.State = ConnectionState.Open Then conn2.Close()
        If conn2.State = ConnectionState.Closed Then conn2.Open()
        transaction = conn2.BeginTransaction
        Try
            Dim com As New SqlCommand("update tblsupdetDisp  set  StateNm=@StateNm,  Add1=@Add1 , Add2=@Add2 ,PinCd=@PinCd,StCd=@StCd  where legalnm=@legalnm and Loc=@loc ", conn2)


            com.Parameters.AddWithValue("@legalnm", Trim(txtLegNm.Text))
            com.Parameters.AddWithValue("@loc", Trim(txtLoctn.Text))
            com.Parameters.Add(New SqlParameter("@StateNm", cbState.Text))
            com.Parameters.Add(New SqlParameter("@StCd", Val(cbState.SelectedValue)))
            com.Parameters.Add(New SqlParameter("@PinCd", Trim(txtPinCd.Text)))
            com.Parameters.Add(New SqlParameter("@Add1", Trim(txtAdd1.Text)))
            com.Parameters.Add(New SqlParameter("@Add2", Trim(txtadd2.Text)))

            com.Transaction = transaction
            com.ExecuteNonQuery()
            transaction.Commit()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox("Dispatch Details Saved Successfully")
            Try
                dgitems.DataSource = bindingSource1
                Call GetData("select Id  ,Loc ,LegalNm  ,Add1  , Add2  ,PinCd  ,StateNm  ,StCd  from tblsupdetDisp  order by LegalNm,Loc")
            Catch ex As Exception

            End Try

            clearall()

        Catch myex As Exception
            ' Rollback undoes the update if the command failed before the commit.
            transaction.Rollback()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(myex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' The state combo is filled first, so shodet's FindStringExact has items to match when a row
    ''' is clicked.
    ''' </summary>
    Private Sub FrmDispatchMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bindComboloctn()
        Try
            dgitems.DataSource = bindingSource1
            Call GetData("select Id  ,Loc ,LegalNm  ,Add1  , Add2  ,PinCd  ,StateNm  ,StCd  from tblsupdetDisp order by LegalNm,Loc")
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Replaces dataAdapter and fills a new table, whose invariant locale keeps sorting and
    ''' filtering independent of the user's culture. Fill opens and closes conn2 itself. Only
    ''' SqlException is caught here, so other errors pass to the caller's empty Catch.
    ''' </summary>
    Private Sub GetData(ByVal selectCommand As String)
        Try
            ' Specify a data adapter.
            dataAdapter = New SqlDataAdapter(selectCommand, conn2)

            Dim commandBuilder As New SqlCommandBuilder(dataAdapter)

            ' Populate a new data table and bind it to the BindingSource.
            Dim table As New DataTable
            table.Locale = System.Globalization.CultureInfo.InvariantCulture
            dataAdapter.Fill(table)
            bindingSource1.DataSource = table

            ' Resize the master DataGridView columns to fit the newly loaded data.
            dgitems.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        Catch ex As SqlException
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' A plain click on the grid also reloads the selected record, not only a click on cell
    ''' content.
    ''' </summary>
    Private Sub dgitems_Click(sender As Object, e As EventArgs) Handles dgitems.Click
        shodet()
    End Sub

    Private Sub FrmDispatchMaster_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub
End Class
