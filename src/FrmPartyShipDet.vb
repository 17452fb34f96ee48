''' <summary>
''' Keeps shipping-address rows in tblsupdetUtil for the party chosen in cbParty. It lists that
''' party's rows in dgitems, copies a clicked row into the text boxes, and inserts or updates a row
''' from those boxes. On load, cbState is filled from tblstates and cbParty from tblsupdetUtil rows
''' whose buyId is null, and a party's Sno becomes the buyId of its shipping rows. Each database
''' step uses the one shared connection conn2, closing it first if open and closing it again
''' afterwards. Saves refill the grid through GetData, which binds a fresh table to bindingSource1,
''' and then blank the boxes with clearall.
''' </summary>
Public Class FrmPartyShipDet
    Dim dr As SqlClient.SqlDataReader, DataReader As SqlClient.SqlDataReader
    Dim cmd1 As SqlClient.SqlCommand, cmdsql As SqlClient.SqlCommand
    Dim cmd2 As SqlClient.SqlCommand, cmd As SqlClient.SqlCommand, cmd3 As SqlClient.SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlClient.SqlDataAdapter()
    Dim conn2 As New SqlClient.SqlConnection(connstr)
    Dim msg As String
    Dim title As String

    ''' <summary>
    ''' Clicking cell content and clicking the grid both reload the boxes from the current row, so
    ''' one click may run shodet twice; that is harmless because it clears and refills each time.
    ''' </summary>
    Private Sub dgitems_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgitems.CellContentClick
        shodet()
    End Sub

    ''' <summary>
    ''' Reads the row whose sno equals the first cell of the current grid row and copies its columns
    ''' into the boxes. Val turns the cell into a number, so an empty cell gives 0. Each field has
    ''' its own Try, so a NULL column (DBNull does not convert to String) blanks only that box and
    ''' the later boxes still fill. The outer Catch swallows errors such as having no current row,
    ''' which leaves the boxes cleared.
    ''' </summary>
    Sub shodet()
        ' Clearing first means that when no row matches, the boxes stay empty instead of showing
        ' the previous row.
        clearall()
        Try
            ' Open raises an error on a connection that is already open, so conn2 is closed before
            ' it is reopened.
            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmd2 = New SqlClient.SqlCommand("select Loc,LegalNm ,TradeNm,GStNo,Add1 , Add2 ,PinCd,StateNm,StCd ,Ph ,Email  from tblsupdetUtil  where sno=" & Val(dgitems.CurrentRow.Cells(0).Value) & "", conn2)
            conn2.Open()
            dr = cmd2.ExecuteReader
            ' Only the first row is read, because the lookup is by sno.
            If dr.Read Then
                Try
                    txtloctn.Text = dr.Item("Loc")
                Catch ex As Exception
                    txtloctn.Text = ""
                End Try
                Try
                    txtemailId.Text = dr.Item("Email")
                Catch ex As Exception
                    txtemailId.Text = ""
                End Try
                Try
                    txtphno.Text = dr.Item("Ph")
                Catch ex As Exception
                    txtphno.Text = ""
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
                    txtTradeNm.Text = dr.Item("TradeNm")
                Catch ex As Exception
                    txtTradeNm.Text = ""
                End Try
                Try
                    ' FindStringExact returns -1 for a name that is not in the list, which clears
                    ' the selection. A NULL name throws instead, and the Catch clears the selection
                    ' too, since clearall does not touch cbState.
                    cbState.SelectedIndex = cbState.FindStringExact(dr.Item("StateNm"))
                Catch ex As Exception
                    cbState.SelectedIndex = -1
                End Try
                Try
                    txtLegNm.Text = dr.Item("LegalNm")
                Catch ex As Exception
                    txtLegNm.Text = ""
                End Try
                Try
                    txtGstNo.Text = dr.Item("GStNo")
                Catch ex As Exception
                    txtGstNo.Text = ""
                End Try
            End If
        Catch ex As Exception
        End Try
        ' This runs even after the outer Catch has swallowed an error, so conn2 is left closed
        ' whichever way the Try ends; closing it also ends the open reader dr.
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub
    ''' <summary>
    ''' Blanks the text boxes but leaves cbState and cbParty alone, so the chosen state and party
    ''' carry over to the next entry.
    ''' </summary>
    Sub clearall()
        txtloctn.Text = ""
        txtemailId.Text = ""
        txtphno.Text = ""
        txtPinCd.Text = ""
        txtadd2.Text = ""
        txtAdd1.Text = ""
        txtTradeNm.Text = ""
        txtLegNm.Text = ""
        txtGstNo.Text = ""
        txtloctn.Text = ""
    End Sub

    ''' <summary>
    ''' Adds a new shipping row for the selected party. A count query on buyid and Loc refuses a
    ''' second row with the same location for that party. Then each required box is checked in turn,
    ''' and the first one that fails stops the save with a message. Email and pin code need at least
    ''' 6 characters and the GST number exactly 15; for example, a 14-character GST entry is
    ''' refused.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlClient.SqlCommand("Select count(*) from [tblsupdetUtil] where buyid=@buyid and Loc=@loc ", conn2)
        cmdsql.Parameters.AddWithValue("@buyid", cbParty.SelectedValue)
        cmdsql.Parameters.AddWithValue("@loc", Trim(txtloctn.Text))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            If DataReader(0) > 0 Then
                MsgBox("Already Added")
                If conn2.State = ConnectionState.Open Then conn2.Close()
                Exit Sub
            End If
        End If
        ' Closing here also ends DataReader, which frees conn2 for the insert below.
        If conn2.State = ConnectionState.Open Then conn2.Close()
        ' The length test counts spaces, so the Trim test matters only for six or more blanks. For
        ' example, six spaces pass the length test, but Trim gives "" and the save stops.
        If txtemailId.Text.Length < 6 Or Trim(txtemailId.Text) = "" Then
            MsgBox("Enter Email")
            Exit Sub
        End If
        ' A blank entry such as "   " has length 3, so only the Trim check rejects it.
        If (txtphno.Text.Length = 0) Or (Trim(txtphno.Text) = "") Then
            MsgBox("Enter Phone No")
            Exit Sub
        End If

        If txtPinCd.Text.Length < 6 Or Trim(txtPinCd.Text) = "" Then
            MsgBox("Enter Pin Code")
            Exit Sub
        End If

        If (txtadd2.Text.Length = 0) Or (Trim(txtadd2.Text) = "") Then
            MsgBox("Enter Address2")
            Exit Sub
        End If

        If (txtAdd1.Text.Length = 0) Or (Trim(txtAdd1.Text) = "") Then
            MsgBox("Enter Address")
            Exit Sub
        End If

        If (txtLegNm.Text.Length = 0) Or (Trim(txtLegNm.Text) = "") Then
            MsgBox("Enter  Legal Name")
            Exit Sub
        End If
        If txtGstNo.Text.Length <> 15 Or Trim(txtGstNo.Text) = "" Then
            MsgBox("Enter GST No")
            Exit Sub
        End If
        ' The insert runs inside a transaction on conn2. Success commits it and closes conn2; any
        ' error goes to the Catch, which rolls back, closes, and shows the message.
        Dim tr As SqlClient.SqlTransaction = Nothing
        If conn2.State = ConnectionState.Open Then conn2.Close()
        If conn2.State = ConnectionState.Closed Then conn2.Open()
        tr = conn2.BeginTransaction
        Try
            ' The parameter names differ from the column names (for example, @OurGStNo fills
            ' GStNo). SqlClient matches parameters by name, so the order of the Add calls does not
            ' matter.
            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("insert into tblsupdetUtil (BuyId,Loc,StateNm,GStNo,LegalNm ,TradeNm,Add1 , Add2 ,PinCd,StCd ,Ph ,Email)values(@BuyId,@Loc,@StateNm,@OurGStNo ,@OurLegalNm,@OurTradeNm ,@OurAdd1 ,@OurAdd2,@OurPinCd,@OurStCd ,@OurPh ,@OurEmail) ", conn2)
            cmd.Parameters.Add(New SqlClient.SqlParameter("@StateNm", cbState.Text))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@Loc", Trim(txtloctn.Text)))
            ' BuyId is the Sno value of cbParty, and StCd is the statecd value of cbState, both
            ' made numeric by Val. StateNm stores the text shown in the combo.
            cmd.Parameters.Add(New SqlClient.SqlParameter("@BuyId", Val(cbParty.SelectedValue)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@OurTradeNm", Trim(txtTradeNm.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@OurStCd", Val(cbState.SelectedValue)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@OurPh", Trim(txtphno.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@OurEmail", Trim(txtemailId.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@OurPinCd", Trim(txtPinCd.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@OurAdd1", Trim(txtAdd1.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@OurAdd2", Trim(txtadd2.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@OurGStNo", Trim(txtGstNo.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@OurLegalNm", Trim(txtLegNm.Text)))
            cmd.Transaction = tr
            cmd.ExecuteNonQuery()
            tr.Commit()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox("Shipping Details Saved Successfully")
            ' The grid refresh has its own Try, so an error there cannot reach the outer Catch and
            ' call Rollback on a transaction that is already committed.
            Try
                dgitems.DataSource = bindingSource1
                GetData("select Sno, LegalNm ,TradeNm,GStNo,Add1 , Add2 ,PinCd,StateNm,StCd ,Ph ,Email from tblsupdetUtil where buyId =" & Val(cbParty.SelectedValue) & "  order by LegalNm")
            Catch ex As Exception
            End Try
            clearall()
        Catch ex As Exception
            tr.Rollback()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the selected party's rows sorted by LegalNm. The party key goes into the SQL through
    ''' Val, so the spliced text is a number.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            dgitems.DataSource = bindingSource1
            GetData("select Sno, LegalNm ,TradeNm,GStNo,Add1 , Add2 ,PinCd,StateNm,StCd ,Ph ,Email from tblsupdetUtil where buyId =" & Val(cbParty.SelectedValue) & "  order by LegalNm")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new adapter on conn2 for the given select, fills a new DataTable, and binds it to
    ''' bindingSource1. The callers set bindingSource1 as dgitems' source, so the grid shows the
    ''' result. Fill opens and closes conn2 itself when it finds it closed, which the callers
    ''' arrange. Only SqlException is caught here; other errors reach the callers' empty Catch
    ''' blocks.
    ''' </summary>
    Private Sub GetData(ByVal selectCommand As String)
        Try
            dataAdapter = New SqlClient.SqlDataAdapter(selectCommand, conn2)
            Dim commandBuilder As SqlClient.SqlCommandBuilder = New SqlClient.SqlCommandBuilder(dataAdapter)
            Dim table As New DataTable
            table.Locale = System.Globalization.CultureInfo.InvariantCulture
            dataAdapter.Fill(table)
            bindingSource1.DataSource = table
            dgitems.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        Catch ex As SqlClient.SqlException
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The existence check looks for the row currently selected in the grid, by its sno. That
    ''' same row is the one that gets rewritten.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' With no current row, the check uses sno 0, so it passes only if a row with sno 0 exists.
        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlClient.SqlCommand("Select count(*) from [tblsupdetUtil] where sno=@sno ", conn2)
        cmdsql.Parameters.AddWithValue("@sno", If(dgitems.CurrentRow Is Nothing, 0, Val(dgitems.CurrentRow.Cells(0).Value)))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            If DataReader(0) = 0 Then
                MsgBox("Not Added--Record Not Found-- Use Add New Option")
                If conn2.State = ConnectionState.Open Then conn2.Close()
                Exit Sub
            End If
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
        ' Unlike the add path, an update also requires a location.
        If (txtloctn.Text.Length = 0) Or (Trim(txtloctn.Text) = "") Then
            MsgBox("Enter Location")
            Exit Sub
        End If
        If txtemailId.Text.Length < 6 Or Trim(txtemailId.Text) = "" Then
            MsgBox("Enter Email")
            Exit Sub
        End If
        If (txtphno.Text.Length = 0) Or (Trim(txtphno.Text) = "") Then
            MsgBox("Enter Phone No")
            Exit Sub
        End If

        If txtPinCd.Text.Length < 6 Or Trim(txtPinCd.Text) = "" Then
            MsgBox("Enter Pin Code")
            Exit Sub
        End If

        If (txtadd2.Text.Length = 0) Or (Trim(txtadd2.Text) = "") Then
            MsgBox("Enter Address2")
            Exit Sub
        End If

        If (txtAdd1.Text.Length = 0) Or (Trim(txtAdd1.Text) = "") Then
            MsgBox("Enter Address")
            Exit Sub
        End If

        If (txtLegNm.Text.Length = 0) Or (Trim(txtLegNm.Text) = "") Then
            MsgBox("Enter  Legal Name")
            Exit Sub
        End If
        If txtGstNo.Text.Length <> 15 Or Trim(txtGstNo.Text) = "" Then
            MsgBox("Enter GST No")
            Exit Sub
        End If
        Dim tr As SqlClient.SqlTransaction = Nothing
        If conn2.State = ConnectionState.Open Then conn2.Close()
        If conn2.State = ConnectionState.Closed Then conn2.Open()
        tr = conn2.BeginTransaction
        Try
            ' Every column is rewritten, including buyid, so saving assigns the row to whichever
            ' party is selected in cbParty at that moment.
            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("update tblsupdetUtil  set buyid=@buyid,Loc=@Loc,StateNm=@StateNm,GStNo=@GStNo,LegalNm=@LegalNm ,TradeNm=@TradeNm,Add1=@Add1 , Add2=@Add2 ,PinCd=@PinCd,StCd=@StCd ,Ph=@Ph ,Email=@Email where sno=@sno ", conn2)
            cmd.Parameters.Add(New SqlClient.SqlParameter("@StateNm", cbState.Text))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@buyid", Val(cbParty.SelectedValue)))
            ' The sno is read again from the current grid row, after validation, and it picks the
            ' single row to change.
            cmd.Parameters.AddWithValue("@sno", Val(dgitems.CurrentRow.Cells(0).Value))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@Loc", Trim(txtloctn.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@TradeNm", Trim(txtTradeNm.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@StCd", Val(cbState.SelectedValue)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@Ph", Trim(txtphno.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@Email", Trim(txtemailId.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@PinCd", Trim(txtPinCd.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@Add1", Trim(txtAdd1.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@Add2", Trim(txtadd2.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@GStNo", Trim(txtGstNo.Text)))
            cmd.Parameters.Add(New SqlClient.SqlParameter("@LegalNm", Trim(txtLegNm.Text)))
            cmd.Transaction = tr
            cmd.ExecuteNonQuery()
            tr.Commit()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox("Saved Successfully")
            ' As with adding, the refresh is kept apart from the committed transaction's Catch.
            Try
                dgitems.DataSource = bindingSource1
                GetData("select Sno, LegalNm ,TradeNm,GStNo,Add1 , Add2 ,PinCd,StateNm,StCd ,Ph ,Email from tblsupdetUtil where buyId =" & Val(cbParty.SelectedValue) & "  order by LegalNm")
            Catch ex As Exception
            End Try
            ' The boxes are cleared only after a successful update; on failure they keep the
            ' entered values so the user can retry.
            clearall()
        Catch ex As Exception
            tr.Rollback()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads all states ordered by name into cbState, shown by name. SelectedValue supplies the
    ''' code that the saves store as StCd. If tblstates is empty, cbState is left unbound.
    ''' </summary>
    Sub bindComboloctn()
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter
        Dim dt As New DataTable("Publishers3")
        Dim sql As String = "SELECT [statenm],statecd FROM [tblstates] ORDER BY statenm"
        cmd = New SqlClient.SqlCommand(sql, conn2)
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)
        Dim count As Integer = dt.Rows.Count
        If count > 0 Then
            cbState.DataSource = dt
            cbState.DisplayMember = "StateNm"
            cbState.ValueMember = "StateCd"
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub

    ''' <summary>
    ''' States are loaded first, outside any Try. Errors while loading the party list are swallowed,
    ''' which leaves cbParty empty.
    ''' </summary>
    Private Sub FrmPartyShipDet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bindComboloctn()
        Try
            bindpartynm()
        Catch ex As Exception

        End Try
        
    End Sub

    ''' <summary>
    ''' Parties are the tblsupdetUtil rows with no buyId, so the same table holds parties and their
    ''' shipping rows. A party's Sno is the value the saves write as buyId.
    ''' </summary>
    Sub bindpartynm()
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter
        Dim dt As New DataTable("Publishers3")
        Dim sql As String = "SELECT LegalNm,Sno FROM [tblsupdetUtil] where buyId is null ORDER BY LegalNm"
        cmd = New SqlClient.SqlCommand(sql, conn2)
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)
        Dim count As Integer = dt.Rows.Count
        ' With no party rows, cbParty keeps no data source, and its SelectedValue then gives BuyId
        ' 0 through Val.
        If count > 0 Then
            cbParty.DataSource = dt
            cbParty.DisplayMember = "LegalNm"
            cbParty.ValueMember = "Sno"
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub

    Private Sub dgitems_Click(sender As Object, e As EventArgs) Handles dgitems.Click
        shodet()
    End Sub

    Private Sub FrmPartyShipDet_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub
End Class
