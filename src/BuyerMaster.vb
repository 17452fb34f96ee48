' Manages buyer ledger records on a Windows form. Buyers are loaded into a grid filtered by the
' current user. Clicking a row fills the billing fields from tblsupdet2 and the shipping fields
' from tblshipsupdet for the chosen location. Buttons insert or update buyer rows and shipping
' rows inside single-command transactions. The GST buttons first check the tblgstDet cache, then
' query the GST search service. They decode its Base64 payload, flatten the JSON into plain text,
' pull fields out by key, and store the result back in tblgstDet. Every query goes through one
' shared connection, which each method closes before opening it again.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports RestSharp
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Public Class BuyerMaster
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
    Dim dataAdapter As New SqlClient.SqlDataAdapter()
    Dim vatrate As Double
    Dim fy As String
    Dim nowyr, nowyr1
    Dim conn2 As New SqlConnection(connstr)
    ''' <summary>
    ''' Single connection used by every query on this form. Each method closes it if it is open
    ''' before calling Open, because opening an already-open SqlConnection throws, and closes it
    ''' again when done. Only one command or reader is ever active on it at a time.
    ''' </summary>
    Dim conn As New SqlConnection(connstr)
    Dim errint As Double = 0

    Dim vchtyp As String = ""
    Dim msg As String
    Dim title As String
    Dim timelt, wtlimit As Object
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult
    Dim dostr As Integer = 0
    Dim DataReader As SqlDataReader
    Dim DataReader2 As SqlDataReader
    Dim DataReaderveh As SqlDataReader
    Dim dttime As DateTime
    Dim value2
    Dim valdt As Double = 0.0
    Dim unikvchno As Double = 0.0
    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer
    Dim SQL As String
    ''' <summary>
    ''' Turns the main form's buyer-master menu entry back on when this form closes.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.EnterBuyerMasterToolStripMenuItem.Enabled = True
    End Sub
    ''' <summary>
    ''' Fills the location list ordered by name, using the name as both display and value. The
    ''' location text is the second half of the key for shipping rows in shosipdet, Button1 and
    ''' Button2. An empty table leaves the combo's existing source untouched.
    ''' </summary>
    Sub bindComboloctn()
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim sql As String = "SELECT [locnnm] FROM [tblmatloctn] ORDER BY locnnm"
        Dim cmdd As New SqlCommand(sql, conn)
        Dim da As New SqlDataAdapter(cmdd)

        Dim dt As New DataTable("Publishers3")
        da.Fill(dt)
        Dim i As Integer = dt.Rows.Count
        If i > 0 Then
            cmbloctn.DataSource = dt
            cmbloctn.DisplayMember = "locnnm"
            cmbloctn.ValueMember = "locnnm"
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub
    ''' <summary>
    ''' Load order: shipping states, then locations, then the buyer grid, then billing states, then
    ''' defaults. Each state and default step is wrapped so a failure there still lets the form
    ''' open.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Done first so the shipping state list already exists when a location change calls
            ' shosipdet and sets cbshipstate.SelectedIndex.
            bindShipComboStates()
        Catch ex As Exception

        End Try

        bindComboloctn()
        bindgrid()
        Try
            ' Setting cmbState.DataSource selects the first state and fires
            ' cmbState_SelectedIndexChanged, which already copies a state code into txtgststcd.
            bindComboStates()
        Catch ex As Exception

        End Try
        Try
            ' Defaults the ledger type to the first entry; the Try covers a combo with no items,
            ' where index 0 throws.
            cmbType.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            ' Copies the selected state's code again explicitly, after all binding has finished.
            txtgststcd.Text = cmbState.SelectedValue
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Reloads the grid with only the current user's buyers, highest sno first.
    ''' </summary>
    Sub bindgrid()
        If conn.State = ConnectionState.Open Then conn.Close()

        ' Column order matters: sno must stay first, because shodet, shosipdet, Button1, Button2
        ' and cmdmod all read the buyer key from Cells(0).
        Dim sql As String = "SELECT sno,supfrm as Name, PrNm,MobNo, City, BState FROM tblsupdet2 where username=@username ORDER BY sno desc"
        Using cmdd As SqlCommand = New SqlCommand(sql, conn)
            cmdd.CommandType = CommandType.Text
            cmdd.Parameters.AddWithValue("@username", username)
            Using da As SqlDataAdapter = New SqlDataAdapter(cmdd)
                Using dt As DataTable = New DataTable
                    da.Fill(dt)
                    DataGridView1.DataSource = dt
                End Using
            End Using
        End Using


        ' Locks the key, name and print-name columns against editing. The Try covers a result with
        ' fewer than three columns, where the indexer throws.
        Try
            DataGridView1.Columns(0).ReadOnly = True
            DataGridView1.Columns(1).ReadOnly = True
            DataGridView1.Columns(2).ReadOnly = True
            DataGridView1.EditMode = DataGridViewEditMode.EditOnEnter
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads states for the shipping combo, with the state name shown and the state code as value.
    ''' </summary>
    Sub bindShipComboStates()
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim sql As String = "SELECT [statenm],statecd FROM [tblstates] ORDER BY [statenm]"
        Dim cmdd As New SqlCommand(sql, conn)
        Dim da As New SqlDataAdapter(cmdd)

        Dim dt As New DataTable("Publishers3")
        da.Fill(dt)
        Dim i As Integer = dt.Rows.Count
        If i > 0 Then
            cbshipstate.DataSource = dt
            cbshipstate.DisplayMember = "statenm"
            cbshipstate.ValueMember = "statecd"
            ' Leaves no shipping state selected, so Button1 and Button2 refuse to save until the
            ' user picks one or a lookup fills it.
            cbshipstate.SelectedIndex = -1
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub
    ''' <summary>
    ''' Loads states for the billing combo, with the state name shown and the state code as value.
    ''' Unlike the shipping combo, the first state stays selected.
    ''' </summary>
    Sub bindComboStates()
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim sql As String = "SELECT [statenm],statecd FROM [tblstates] ORDER BY [statenm]"
        Dim cmdd As New SqlCommand(sql, conn)
        Dim da As New SqlDataAdapter(cmdd)

        Dim dt As New DataTable("Publishers3")
        da.Fill(dt)
        Dim i As Integer = dt.Rows.Count
        If i > 0 Then
            cmbState.DataSource = dt
            cmbState.DisplayMember = "statenm"
            cmbState.ValueMember = "statecd"
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub


    ''' <summary>
    ''' Inserts a new buyer row after checking the active-user flag, the state, the Dr/Cr choice and
    ''' the name, in that order. The first failing check shows a message and stops.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If General.isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If cmbState.SelectedIndex = -1 Then
            MsgBox("Select State")
            Exit Sub
        End If

        Try
            If Val(txtopbal.Text) > 0 And cmbcrdr.SelectedIndex = -1 Then
                MsgBox("Selecte Dr/Cr Balance")
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' Trim removes all surrounding spaces, so a name made only of spaces is caught by the
        ' first comparison.
        If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
            MsgBox("Buyer Name is Must")
            Exit Sub
        End If
        If txtName.Text = "" Then
            MsgBox("Please enter Name")
            Exit Sub

        End If
        ' Closes any leftover open state, because Open on an open connection throws.
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim tran As SqlTransaction = Nothing


        conn.Open()
        tran = conn.BeginTransaction()
        Try
            Dim str As String = ""

            ' @opbal is used twice, so closingbal starts equal to the opening balance.
            str = "insert into tblsupdet2 (Username,CrLt,GSTStatus,GSTStCd,GSTCd,closingbal,opbal,supfrm,LedgTyp,prnm,AddLn1,AddLn2,city,bstate,pincd,ph1,ph2,mobno,FaxNo,emailoff,emailpers,website,tinnop,cstno,eccno,panno,tanno,bward,regnno,staxno,cinno) values (@Username,@CrLt,@GSTStatus,@GSTStCd,@GSTCd,@opbal,@opbal,@supfrm,@LedgTyp,@prnm,@AddLn1,@AddLn2,@city,@bstate,@pincd,@ph1,@ph2,@mobno,@FaxNo,@emailoff,@emailpers,@website,@tinnop,@cstno,@eccno,@panno,@tanno,@bward,@regnno,@staxno,@cinno)"

            Dim cmd10 As SqlCommand = New SqlCommand(str, conn)

            cmd10.Parameters.AddWithValue("@Username", username)
            cmd10.Parameters.AddWithValue("@CrLt", Val(txtcrlt.Text))


            ' With no GST number the status is blank. Otherwise it depends only on the state code
            ' typed in txtgststcd.
            If txtgstcd.Text.Length = 0 Then
                cmd10.Parameters.AddWithValue("@GSTStatus", "")
            Else
                ' Val returns a Double and VB compares it numerically with "5", so "05" and "5"
                ' both give "Within".
                If Val(txtgststcd.Text) = "5" Then
                    cmd10.Parameters.AddWithValue("@GSTStatus", "Within")
                ElseIf Val(txtgststcd.Text) <> "5" Then
                    cmd10.Parameters.AddWithValue("@GSTStatus", "Outer")
                End If

            End If
            ' Val turns an empty or non-numeric code into 0.
            cmd10.Parameters.AddWithValue("@GSTStCd", Val(txtgststcd.Text))
            cmd10.Parameters.AddWithValue("@GSTCd", Trim(txtgstcd.Text))

            ' The sign comes from the Dr/Cr combo. For example, 500 with index 0 stores 500, and
            ' 500 with index 1 stores -500. shodet reverses this: it shows the absolute value and
            ' picks the index from the sign.
            If Val(txtopbal.Text) = 0 Then
                cmd10.Parameters.AddWithValue("@opbal", Val(txtopbal.Text))
            Else
                If cmbcrdr.SelectedIndex = 0 Then
                    cmd10.Parameters.AddWithValue("@opbal", Val(txtopbal.Text))
                ElseIf cmbcrdr.SelectedIndex = 1 Then
                    cmd10.Parameters.AddWithValue("@opbal", -1 * Val(txtopbal.Text))
                End If
            End If
            cmd10.Parameters.AddWithValue("@supfrm", Trim(txtName.Text))
            cmd10.Parameters.AddWithValue("@AddLn1", Trim(txtADDLn1.Text))
            cmd10.Parameters.AddWithValue("@AddLn2", Trim(txtAddLn2.Text))
            ' Stores the state's display name, not its code. shodet later finds it again with
            ' FindStringExact, so the names must match the combo text exactly.
            cmd10.Parameters.AddWithValue("@bstate", Trim(cmbState.Text))
            ' City is stored upper-case.
            cmd10.Parameters.AddWithValue("@city", UCase(Trim(txtCity.Text)))
            cmd10.Parameters.AddWithValue("@pincd", Trim(txtPincd.Text))
            ' Contact and registration fields the form does not collect are stored as "0".
            cmd10.Parameters.AddWithValue("@ph1", "0")
            cmd10.Parameters.AddWithValue("@ph2", "0")
            cmd10.Parameters.AddWithValue("@mobno", Trim(txtMobile.Text))
            cmd10.Parameters.AddWithValue("@faxno", "0")
            cmd10.Parameters.AddWithValue("@emailoff", Trim(txtEmailOff.Text))
            cmd10.Parameters.AddWithValue("@emailpers", "0")
            cmd10.Parameters.AddWithValue("@website", "0")
            cmd10.Parameters.AddWithValue("@LedgTyp", UCase(Trim(cmbType.Text)))
            cmd10.Parameters.AddWithValue("@prnm", Trim(txtPrintNm.Text))
            cmd10.Parameters.AddWithValue("@cstno", "0")
            cmd10.Parameters.AddWithValue("@eccno", "0")
            cmd10.Parameters.AddWithValue("@cinno", "0")
            cmd10.Parameters.AddWithValue("@tinnop", "0")
            cmd10.Parameters.AddWithValue("@panno", "0")
            cmd10.Parameters.AddWithValue("@bward", "0")
            cmd10.Parameters.AddWithValue("@staxno", "0")
            cmd10.Parameters.AddWithValue("@tanno", "0")
            cmd10.Parameters.AddWithValue("@regnno", "0")
            ' Commit happens only after ExecuteNonQuery succeeds. Any exception jumps to the Catch
            ' before Commit.
            cmd10.Transaction = tran
            cmd10.ExecuteNonQuery()
            tran.Commit()
            If conn.State = ConnectionState.Open Then conn.Close()
            MsgBox("Created Successfully")
            ' Reloads the grid so the saved buyer is listed.
            bindgrid()

        Catch ex As Exception
            ' After Commit the transaction's Connection becomes Nothing. So a failure after
            ' committing, such as in bindgrid, skips Rollback instead of throwing again.
            If tran.Connection IsNot Nothing Then tran.Rollback()
            If conn.State = ConnectionState.Open Then conn.Close()
            MsgBox(ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' Clicking cell content loads the buyer's billing details and then the shipping details for
    ''' the selected location. Shipping errors are ignored.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        shodet()

        Try
            shosipdet()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Shows the shipping row for the current buyer and the current location. All shipping fields
    ''' are cleared first, so a buyer with no row for that location shows blanks rather than the
    ''' previous buyer's data.
    ''' </summary>
    Sub shosipdet()

        If conn.State = ConnectionState.Open Then conn.Close()
        txtshippincd.Text = ""
        txtshipgstcd.Text = ""
        txtshiptradenm.Text = ""
        txtShipadd.Text = ""
        txtshiplegalnm.Text = ""
        txtshipcity.Text = ""
        txtshipadd2.Text = ""
        cbshipstate.SelectedIndex = -1
        Try
            ' Stops after clearing when the grid has no rows.
            If DataGridView1.Rows.Count = 0 Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try

        ' Any failure in the query, including a grid with no current row, is swallowed and leaves
        ' the fields cleared.
        Try
            Dim cmdd As SqlCommand = New SqlCommand("select * from  tblshipsupdet where [buyid]=@buyid and destntn=@destntn")

            cmdd.Connection = conn
            conn.Open()
            ' A shipping row is identified by buyer sno (grid column 0) together with the location
            ' name.
            cmdd.Parameters.AddWithValue("@buyid", Val(DataGridView1.CurrentRow.Cells(0).Value))
            cmdd.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))

            Dim DataReader As SqlDataReader
            DataReader = cmdd.ExecuteReader
            ' Only the first matching row is shown.
            If DataReader.Read Then
                Try
                    ' A NULL column yields DBNull, and assigning it to Text throws. Each field
                    ' therefore falls back to blank on its own.
                    txtshippincd.Text = DataReader.Item("ShipPinCd")
                Catch ex As Exception
                    txtshippincd.Text = ""
                End Try
                Try
                    txtshiplegalnm.Text = DataReader.Item("ShipLegalNm")
                Catch ex As Exception
                    txtshiplegalnm.Text = ""
                End Try
                Try
                    txtShipadd.Text = DataReader.Item("ShippAdd1")
                Catch ex As Exception
                    txtShipadd.Text = ""
                End Try
                Try
                    txtshipadd2.Text = DataReader.Item("ShippAdd2")
                Catch ex As Exception
                    txtshipadd2.Text = ""
                End Try

                Try
                    txtshipcity.Text = DataReader.Item("ShipCity")
                Catch ex As Exception
                    txtshipcity.Text = ""
                End Try
                Try
                    txtshiptradenm.Text = DataReader.Item("ShipTradeNm")
                Catch ex As Exception
                    txtshiptradenm.Text = ""
                End Try
                Try
                    ' The stored state name is matched against the combo's display text. A name
                    ' that is not found gives -1, so no state is selected.
                    cbshipstate.SelectedIndex = cbshipstate.FindStringExact(DataReader.Item("ShipStNm"))
                Catch ex As Exception
                    cbshipstate.SelectedIndex = -1
                End Try
                Try
                    txtshipgstcd.Text = DataReader.Item("shipgstno")
                Catch ex As Exception
                    txtshipgstcd.Text = ""
                End Try


            End If
        Catch ex As Exception

        End Try
        ' Closing the connection also ends the open reader.
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub
    ''' <summary>
    ''' Fills the billing fields from the selected buyer row. The query also filters on username, so
    ''' only the current user's rows can load.
    ''' </summary>
    Sub shodet()
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub

        Dim cmdd As SqlCommand = New SqlCommand("select * from  tblsupdet2 where [sno]=@sno and username=@username")

        cmdd.Connection = conn
        conn.Open()
        ' Val turns the sno cell into a number; an empty cell gives 0, which matches no row.
        cmdd.Parameters.AddWithValue("@sno", Val(DataGridView1.CurrentRow.Cells(0).Value))
        cmdd.Parameters.AddWithValue("@username", username)
        Dim DataReader As SqlDataReader
        DataReader = cmdd.ExecuteReader
        If DataReader.Read Then

            Try
                txtgstcd.Text = DataReader.Item("GSTCd")
            Catch ex As Exception
                txtgstcd.Text = ""
            End Try

            Try
                ' A missing state code falls back to 0 rather than blank.
                txtgststcd.Text = DataReader.Item("GSTStCd")
            Catch ex As Exception
                txtgststcd.Text = 0
            End Try
            Try
                txtcrlt.Text = DataReader.Item("crlt")
            Catch ex As Exception
                txtcrlt.Text = ""
            End Try
            Try
                ' The stored balance is signed, but the box always shows it without the sign.
                txtopbal.Text = Math.Abs(DataReader.Item("opbal"))
            Catch ex As Exception
                txtopbal.Text = 0
            End Try
            ' A positive balance selects index 0; zero or negative selects index 1. For example,
            ' -250 shows 250 with index 1, the same split btnSave uses to negate.
            Try
                If Val(DataReader.Item("opbal")) > 0 Then
                    cmbcrdr.SelectedIndex = 0
                Else
                    cmbcrdr.SelectedIndex = 1
                End If
            Catch ex As Exception

            End Try
            ' Unlike the other fields, the name has no fallback, so a NULL name raises an
            ' exception out of this method.
            txtName.Text = DataReader.Item("SupFrm")

            Try
                txtPrintNm.Text = DataReader.Item("prnm")
            Catch ex As Exception
                txtPrintNm.Text = ""
            End Try
            Try
                txtADDLn1.Text = DataReader.Item("AddLn1")
            Catch ex As Exception
                txtADDLn1.Text = ""
            End Try
            Try
                txtAddLn2.Text = DataReader.Item("AddLn2")
            Catch ex As Exception
                txtAddLn2.Text = ""
            End Try
            Try
                txtCity.Text = DataReader.Item("City")

            Catch ex As Exception
                txtCity.Text = ""
            End Try
            Try
                txtPincd.Text = DataReader.Item("pincd")

            Catch ex As Exception
                txtPincd.Text = ""
            End Try


            Try
                txtMobile.Text = DataReader.Item("mobno")
            Catch ex As Exception
                txtMobile.Text = ""
            End Try
            Try
                txtEmailOff.Text = DataReader.Item("emailoff")
            Catch ex As Exception
                txtEmailOff.Text = ""
            End Try
            Try
                ' Selecting the state here also fires cmbState_SelectedIndexChanged, which
                ' overwrites txtgststcd with the combo's state code.
                cmbState.SelectedIndex = cmbState.FindStringExact(DataReader.Item("bstate"))
            Catch ex As Exception
                cmbState.SelectedIndex = -1
            End Try

        End If
        ' Closing the connection releases the reader left open above.
        If conn.State = ConnectionState.Open Then conn.Close()

        If conn.State = ConnectionState.Open Then conn.Close()

    End Sub


    ''' <summary>
    ''' A plain click on the grid does the same load as a content click.
    ''' </summary>
    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        shodet()
        Try
            shosipdet()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter (key code 13) moves focus to the next field. KeyValue.ToString() is converted back to
    ''' a number for the comparison. The handlers form a chain: name, print name, address lines,
    ''' state, PIN, city, mobile, email, GST number, state code.
    ''' </summary>
    Private Sub txtName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtPrintNm.Focus()
        End If
    End Sub


    Private Sub txtPrintNm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrintNm.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtADDLn1.Focus()
        End If
    End Sub

    Private Sub txtADDLn1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADDLn1.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtAddLn2.Focus()
        End If
    End Sub

    Private Sub txtADDLn2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddLn2.KeyUp
        If e.KeyValue.ToString() = 13 Then
            cmbState.Focus()
        End If
    End Sub
    Private Sub cmbstate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbState.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtPincd.Focus()
        End If
    End Sub

    Private Sub txtPincd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPincd.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtCity.Focus()
        End If
    End Sub
    Private Sub txtCity_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCity.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtMobile.Focus()
        End If

    End Sub
    Private Sub txtMobile_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMobile.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtEmailOff.Focus()
        End If
    End Sub

    Private Sub txtEmailOff_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmailOff.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtgstcd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Inserts a shipping row for the selected buyer and the current location after checking the
    ''' active-user flag, the shipping state, the buyer name and the shipping GST number.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If General.isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If cbshipstate.SelectedIndex = -1 Then
            MsgBox("Select SHip State")
            Exit Sub
        End If

        If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
            MsgBox("Select Buyer")
            Exit Sub
        End If

        ' A shipping GST number is required here, unlike the billing GST number on the buyer
        ' record.
        If txtshipgstcd.Text.Length = 0 Then
            MsgBox("Enter GST No")
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim tran As SqlTransaction = Nothing
        conn.Open()
        tran = conn.BeginTransaction()
        Try
            Dim str As String = ""


            str = "insert into  tblshipsupdet (ShippAdd2,ShipStNm,BuyId,shipgstno, ShipLegalNm ,ShipTradeNm,ShippAdd1 ,ShipCity ,destntn ,ShipPinCd ,ShipStCd) values (@ShippAdd2,@ShipStNm,@BuyId,@shipgstno,@ShipLegalNm ,@ShipTradeNm,@ShippAdd1 ,@ShipCity ,@destntn ,@ShipPinCd ,@ShipStCd)"

            Dim cmd10 As SqlCommand = New SqlCommand(str, conn)

            cmd10.Parameters.AddWithValue("@ShipStNm", Trim(cbshipstate.Text))
            cmd10.Parameters.AddWithValue("@shipgstno", Trim(txtshipgstcd.Text))

            ' The buyer key comes from the grid's current row, not from the form fields. The row
            ' must therefore be the buyer whose details are shown.
            cmd10.Parameters.AddWithValue("@BuyId", Val(DataGridView1.CurrentRow.Cells(0).Value))
            ' The state code is saved as a number from the combo's value, alongside the display
            ' name in ShipStNm.
            cmd10.Parameters.AddWithValue("@ShipStCd", Val(cbshipstate.SelectedValue))
            cmd10.Parameters.AddWithValue("@ShipPinCd", Trim(txtshippincd.Text))
            cmd10.Parameters.AddWithValue("@ShipLegalNm", Trim(txtshiplegalnm.Text))
            cmd10.Parameters.AddWithValue("@ShippAdd1", Trim(txtShipadd.Text))
            cmd10.Parameters.AddWithValue("@ShippAdd2", Trim(txtshipadd2.Text))
            cmd10.Parameters.AddWithValue("@ShipCity", UCase(Trim(txtshipcity.Text)))
            cmd10.Parameters.AddWithValue("@ShipTradeNm", Trim(txtshiptradenm.Text))
            ' The location name completes the key that shosipdet and Button2 use to find this row.
            cmd10.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))

            cmd10.Transaction = tran
            cmd10.ExecuteNonQuery()
            tran.Commit()
            If conn.State = ConnectionState.Open Then conn.Close()
            MsgBox("Shipping Details Saved Successfully")

        Catch ex As Exception
            ' Undoes the insert and shows the database error.
            tran.Rollback()
            If conn.State = ConnectionState.Open Then conn.Close()
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' When checked, copies billing name, first address line, city, PIN, GST number and state into
    ''' the shipping fields. The second address line is not copied, and unchecking changes nothing.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            txtshiplegalnm.Text = txtName.Text
            txtshiptradenm.Text = txtName.Text
            txtShipadd.Text = txtADDLn1.Text
            txtshipcity.Text = txtCity.Text
            txtshippincd.Text = txtPincd.Text
            txtshipgstcd.Text = txtgstcd.Text
            Try
                ' Matches the billing state's display name in the shipping list; no match selects
                ' nothing.
                cbshipstate.SelectedIndex = cbshipstate.FindStringExact(cmbState.Text)
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Changing location reloads shipping details for the same buyer and the new location.
    ''' </summary>
    Private Sub cmbloctn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbloctn.SelectedIndexChanged
        shosipdet()
    End Sub

    ''' <summary>
    ''' Updates the shipping row for the selected buyer and location, after the same checks as
    ''' Button1.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If General.isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If cbshipstate.SelectedIndex = -1 Then
            MsgBox("Select SHip State")
            Exit Sub
        End If

        If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
            MsgBox("Select Buyer")
            Exit Sub
        End If

        If txtshipgstcd.Text.Length = 0 Then
            MsgBox("Enter GST No")
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim tran As SqlTransaction = Nothing
        conn.Open()
        tran = conn.BeginTransaction()
        Try
            Dim str As String = ""


            ' Rows are matched by location and buyer id. If no row matches, no row changes and no
            ' error is raised.
            str = "update tblshipsupdet set ShippAdd2=@ShippAdd2,ShipStNm=@ShipStNm,shipgstno=@shipgstno, ShipLegalNm=@ShipLegalNm ,ShipTradeNm=@ShipTradeNm,ShippAdd1=@ShippAdd1 ,ShipCity=@ShipCity,ShipPinCd=@ShipPinCd,ShipStCd=@ShipStCd where destntn=@destntn and buyid=@BuyId "

            Dim cmd10 As SqlCommand = New SqlCommand(str, conn)
            cmd10.Parameters.AddWithValue("@ShippAdd2", Trim(txtshipadd2.Text))
            cmd10.Parameters.AddWithValue("@ShipStNm", Trim(cbshipstate.Text))
            cmd10.Parameters.AddWithValue("@shipgstno", Trim(txtshipgstcd.Text))
            cmd10.Parameters.AddWithValue("@BuyId", Val(DataGridView1.CurrentRow.Cells(0).Value))
            cmd10.Parameters.AddWithValue("@ShipStCd", Val(cbshipstate.SelectedValue))
            cmd10.Parameters.AddWithValue("@ShipPinCd", Trim(txtshippincd.Text))
            cmd10.Parameters.AddWithValue("@ShipLegalNm", Trim(txtshiplegalnm.Text))
            cmd10.Parameters.AddWithValue("@ShippAdd1", Trim(txtShipadd.Text))
            cmd10.Parameters.AddWithValue("@ShipCity", UCase(Trim(txtshipcity.Text)))
            cmd10.Parameters.AddWithValue("@ShipTradeNm", Trim(txtshiptradenm.Text))
            cmd10.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))

            cmd10.Transaction = tran
            cmd10.ExecuteNonQuery()
            tran.Commit()
            If conn.State = ConnectionState.Open Then conn.Close()
            MsgBox("Shipping Details Modified Successfully")

        Catch ex As Exception
            ' Undoes the update and shows the database error.
            tran.Rollback()
            If conn.State = ConnectionState.Open Then conn.Close()
            MsgBox(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Fills the shipping fields from the cached GST record for the shipping GST number. It does
    ''' nothing if the number is empty or not cached.
    ''' </summary>
    Sub shogtstshipdet()
        If txtshipgstcd.Text.Length = 0 Then
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
        ' Reuses the form-level cmdsql and DataReader fields, which Button4 also uses just before
        ' calling this.
        cmdsql = New SqlCommand("Select * from [tblgstDet] where gstno=@gstno", conn)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))

        conn.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then

            Try
                txtshiplegalnm.Text = DataReader.Item("LegalNm")
            Catch ex As Exception
                txtshiplegalnm.Text = ""
            End Try


            Try
                txtshiptradenm.Text = DataReader.Item("TradeNm")
            Catch ex As Exception
                txtshiptradenm.Text = ""
            End Try
            Try
                txtShipadd.Text = DataReader.Item("Addln1")
            Catch ex As Exception
                txtShipadd.Text = ""
            End Try
            Try
                txtshipadd2.Text = DataReader.Item("Addln2")
            Catch ex As Exception
                txtshipadd2.Text = ""
            End Try
            Try
                ' Matched by state name against the combo text; no match clears the selection.
                cbshipstate.SelectedIndex = cbshipstate.FindStringExact(DataReader.Item("State"))
            Catch ex As Exception
                cbshipstate.SelectedIndex = -1
            End Try
            Try
                txtshipcity.Text = DataReader.Item("CityNm")
            Catch ex As Exception
                txtshipcity.Text = ""
            End Try
            Try
                txtshippincd.Text = DataReader.Item("PinCd")
            Catch ex As Exception
                txtshippincd.Text = ""
            End Try
            Try
                ' Takes the state code from the cache, not from the GST number.
                txtshipstcd.Text = DataReader.Item("STCd")
            Catch ex As Exception
                txtshipstcd.Text = ""
            End Try

            Try
                ' Only the exact lower-case text "active" shows green; anything else shows red.
                lblstatus.Text = DataReader.Item("GStatus")
                If lblstatus.Text = "active" Then
                    lblstatus.ForeColor = Color.Green
                Else
                    lblstatus.ForeColor = Color.Red
                End If
            Catch ex As Exception
                lblstatus.Text = ""
            End Try
        End If

        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub
    ''' <summary>
    ''' Same cache read as shogtstshipdet, but fills the billing fields from txtgstcd. TradeNm goes
    ''' to the name and LegalNm to the print name.
    ''' </summary>
    Sub shogtstdet()
        If txtgstcd.Text.Length = 0 Then
            Exit Sub
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
        cmdsql = New SqlCommand("Select * from [tblgstDet] where gstno=@gstno", conn)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtgstcd.Text))

        conn.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then

            Try
                txtPrintNm.Text = DataReader.Item("LegalNm")
            Catch ex As Exception
                txtPrintNm.Text = ""
            End Try


            Try
                txtName.Text = DataReader.Item("TradeNm")
            Catch ex As Exception
                txtName.Text = ""
            End Try
            Try
                txtADDLn1.Text = DataReader.Item("Addln1")
            Catch ex As Exception
                txtADDLn1.Text = ""
            End Try
            Try
                txtAddLn2.Text = DataReader.Item("Addln2")
            Catch ex As Exception
                txtAddLn2.Text = ""
            End Try
            Try
                cmbState.SelectedIndex = cmbState.FindStringExact(DataReader.Item("State"))
            Catch ex As Exception
                cmbState.SelectedIndex = -1
            End Try
            Try
                txtCity.Text = DataReader.Item("CityNm")
            Catch ex As Exception
                txtCity.Text = ""
            End Try
            Try
                txtPincd.Text = DataReader.Item("PinCd")
            Catch ex As Exception
                txtPincd.Text = ""
            End Try
            Try
                ' Cached state code into the billing code box; a missing value leaves it blank.
                txtgststcd.Text = DataReader.Item("STCd")
            Catch ex As Exception
                txtgststcd.Text = ""
            End Try
            Try
                lblstatus.Text = DataReader.Item("GStatus")
                If lblstatus.Text = "active" Then
                    lblstatus.ForeColor = Color.Green
                Else
                    lblstatus.ForeColor = Color.Red
                End If
            Catch ex As Exception
                lblstatus.Text = ""
            End Try
        End If

        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub
    ''' <summary>
    ''' Looks up the billing GST number: first in the tblgstDet cache, then through the web service.
    ''' The service call runs whether or not the cache had a hit, so its results overwrite the
    ''' cached ones.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim gstno As String = txtgstcd.Text
        If conn.State = ConnectionState.Open Then conn.Close()
        ' Counts cached rows for this GST number to decide whether shogtstdet has anything to
        ' show.
        cmdsql = New SqlCommand("Select Count(*) from [tblgstDet] where gstno=@gstno", conn)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtgstcd.Text))

        conn.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            ' The reader is still open on conn, and shogtstdet opens conn again. Closing first
            ' ends the reader and avoids a second Open on an open connection.
            If DataReader(0) > 0 Then
                If conn.State = ConnectionState.Open Then conn.Close()
                shogtstdet()
            Else
                If conn.State = ConnectionState.Open Then conn.Close()

            End If

            If conn.State = ConnectionState.Open Then conn.Close()
        End If

        If conn.State = ConnectionState.Open Then conn.Close()
        ' The base URL comes from the GstSearchUrl app setting, and the GST number is appended to
        ' the query string as typed.
        Dim client As New RestClient(System.Configuration.ConfigurationManager.AppSettings("GstSearchUrl") & "?gstin=" & gstno & "&action=TP")
        client.Timeout = -1
        Dim request As New RestRequest(Method.GET)
        request.AddHeader("ocp-apim-subscription-key", "YOUR_SUBSCRIPTION_KEY")
        request.AddHeader("Encryption", "Yes")
        request.AlwaysMultipartFormData = True
        Dim response As IRestResponse = client.Execute(request)
        ' HttpStatusCode.OK has the name "OK", so only a 200 reply is processed. Any other status
        ' or an empty body leaves the fields unchanged and saves nothing.
        If response.StatusCode.ToString = "OK" Then
            If response.Content <> "" Then

                ' Only two fields of the envelope are used: status_cd as a validity flag, and data
                ' as the encoded payload.
                Dim resp As ResponseData = JsonConvert.DeserializeObject(Of ResponseData)(response.Content)
                Dim stcd As String = resp.status_cd

                ' VB converts status_cd to a number for this comparison. A value equal to zero
                ' means the number was rejected, and nothing is filled or saved.
                If stcd = 0.0 Then
                    MsgBox("InValid GST Number")
                    Exit Sub
                End If

                Dim encoded As String = resp.data
                ' The payload is Base64 text of UTF-8 JSON; it is decoded to a string before
                ' parsing.
                Dim textt As String = System.Text.Encoding.UTF8.GetString(System.Convert.FromBase64String((encoded)))
                ' Flattens the JSON into comma-separated "key":"value" text so getResultStr can
                ' find fields by name.
                Dim decodedText As Object = getPlainString(textt)

                ' Each getResultStr call returns the value after the first place the key text
                ' appears. A missing key gives Nothing, which clears the box.
                txtName.Text = getResultStr(decodedText, "tradeNam")
                txtPrintNm.Text = getResultStr(decodedText, "lgnm")
                txtADDLn1.Text = getResultStr(decodedText, "loc")
                ' Searching for "st" only from "pradr" onward skips earlier parts of the text that
                ' also contain "st". The second address line becomes that street value after the
                ' jurisdiction value, joined by ", ".
                txtAddLn2.Text = getResultStr(decodedText, "stj") + ", " + getResultStr(decodedText.ToString.Substring(decodedText.ToString.IndexOf("pradr")), "st")
                Try
                    ' The value under "stcd" is matched against state display names. If it is not
                    ' an exact name, no state is selected.
                    cmbState.SelectedIndex = cmbState.FindStringExact(getResultStr(decodedText, "stcd"))
                Catch ex As Exception
                    cmbState.SelectedIndex = -1
                End Try

                txtCity.Text = getResultStr(decodedText, "bno")
                txtPincd.Text = getResultStr(decodedText, "pncd")
                lblstatus.Text = getResultStr(decodedText, "sts")


                ' The first two characters of the GST number become the state code; for example,
                ' "12ABCDE…" gives "12". This needs at least two characters.
                txtgststcd.Text = txtgstcd.Text.Substring(0, 2)
                Dim pradr = getResultStr(decodedText, "addr")

                If conn.State = ConnectionState.Open Then conn.Close()
                conn.Open()

                ' Caches the fetched details in tblgstDet so a later lookup finds them through the
                ' count check.
                Dim tran2 As SqlTransaction = conn.BeginTransaction()
                Try
                    Dim str As String = ""
                    str = "insert into tblgstDet (gstno ,LegalNm , TradeNm ,Addln1 ,AddLn2 ,[State] ,CityNm ,GStatus ,PinCd ,STCd ) values (@gstno ,@LegalNm , @TradeNm ,@Addln1 ,@AddLn2 ,@State ,@CityNm ,@GStatus ,@PinCd ,@STCd )"
                    Dim cmd14 As SqlCommand = New SqlCommand(str, conn)

                    cmd14.Parameters.AddWithValue("@GStatus", Trim(lblstatus.Text))
                    cmd14.Parameters.AddWithValue("@TradeNm", Trim(txtName.Text))
                    cmd14.Parameters.AddWithValue("@LegalNm", Trim(txtPrintNm.Text))
                    cmd14.Parameters.AddWithValue("@STCd", Val(txtgststcd.Text))
                    cmd14.Parameters.AddWithValue("@gstno", Trim(txtgstcd.Text))
                    cmd14.Parameters.AddWithValue("@Addln1", Trim(txtADDLn1.Text))
                    cmd14.Parameters.AddWithValue("@AddLn2", Trim(txtAddLn2.Text))
                    cmd14.Parameters.AddWithValue("@state", Trim(cmbState.Text))
                    cmd14.Parameters.AddWithValue("@CityNm", UCase(Trim(txtCity.Text)))
                    cmd14.Parameters.AddWithValue("@pincd", Trim(txtPincd.Text))
                    cmd14.Parameters.AddWithValue("@prnm", Trim(txtPrintNm.Text))
                    cmd14.Transaction = tran2
                    cmd14.ExecuteNonQuery()
                    tran2.Commit()
                    If conn.State = ConnectionState.Open Then conn.Close()
                Catch ex As Exception
                    ' A failed cache insert is rolled back silently. The fields keep the fetched
                    ' values and no message is shown.
                    tran2.Rollback()
                    If conn.State = ConnectionState.Open Then conn.Close()

                End Try
            End If

        End If


    End Sub

    Private Sub txtgstcd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtgstcd.KeyUp

        If e.KeyValue.ToString() = 13 Then
            txtgststcd.Focus()
        End If
    End Sub

    Private Sub txtgststcd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtgststcd.KeyUp
    End Sub


    ''' <summary>
    ''' Shipping version of Button3: checks the cache, then calls the service for txtshipgstcd and
    ''' fills the shipping fields and txtshipstcd.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim gstno As String = txtshipgstcd.Text
        If conn.State = ConnectionState.Open Then conn.Close()
        cmdsql = New SqlCommand("Select Count(*) from [tblgstDet] where gstno=@gstno", conn)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))

        conn.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            If DataReader(0) > 0 Then
                If conn.State = ConnectionState.Open Then conn.Close()
                ' Closes the reader's connection before shogtstshipdet opens it again.
                shogtstshipdet()
            Else
                If conn.State = ConnectionState.Open Then conn.Close()

            End If

            If conn.State = ConnectionState.Open Then conn.Close()
        End If

        If conn.State = ConnectionState.Open Then conn.Close()
        Dim client As New RestClient(System.Configuration.ConfigurationManager.AppSettings("GstSearchUrl") & "?gstin=" & gstno & "&action=TP")
        client.Timeout = -1
        Dim request As New RestRequest(Method.GET)
        request.AddHeader("ocp-apim-subscription-key", "YOUR_SUBSCRIPTION_KEY")
        request.AddHeader("Encryption", "Yes")
        request.AlwaysMultipartFormData = True
        Dim response As IRestResponse = client.Execute(request)
        If response.StatusCode.ToString = "OK" Then
            If response.Content <> "" Then

                Dim resp As ResponseData = JsonConvert.DeserializeObject(Of ResponseData)(response.Content)
                Dim stcd As String = resp.status_cd

                If stcd = 0.0 Then
                    MsgBox("InValid GST Number")
                    Exit Sub
                End If

                Dim encoded As String = resp.data
                Dim textt As String = System.Text.Encoding.UTF8.GetString(System.Convert.FromBase64String((encoded)))
                Dim decodedText As Object = getPlainString(textt)

                ' Legal and trade names go to their own shipping boxes; the billing side instead
                ' sends them to print name and name.
                txtshiplegalnm.Text = getResultStr(decodedText, "lgnm")
                txtshiptradenm.Text = getResultStr(decodedText, "tradeNam")
                txtShipadd.Text = getResultStr(decodedText, "loc")
                txtshipadd2.Text = getResultStr(decodedText, "stj") + ", " + getResultStr(decodedText.ToString.Substring(decodedText.ToString.IndexOf("pradr")), "st")

                Try
                    cbshipstate.SelectedIndex = cbshipstate.FindStringExact(getResultStr(decodedText, "stcd"))
                Catch ex As Exception
                    cbshipstate.SelectedIndex = -1
                End Try

                ' The shipping city is filled from the same "loc" value as the first shipping
                ' address line.
                txtshipcity.Text = getResultStr(decodedText, "loc")
                txtshippincd.Text = getResultStr(decodedText, "pncd")
                lblstatus.Text = getResultStr(decodedText, "sts")


                ' The first two characters of the shipping GST number become the shipping state
                ' code that is cached below.
                txtshipstcd.Text = txtshipgstcd.Text.Substring(0, 2)
                Dim pradr = getResultStr(decodedText, "addr")

                If conn.State = ConnectionState.Open Then conn.Close()
                conn.Open()

                Dim tran2 As SqlTransaction = conn.BeginTransaction()
                Try
                    Dim str As String = ""
                    str = "insert into tblgstDet (gstno ,LegalNm , TradeNm ,Addln1 ,AddLn2 ,[State] ,CityNm ,GStatus ,PinCd ,STCd ) values (@gstno ,@LegalNm , @TradeNm ,@Addln1 ,@AddLn2 ,@State ,@CityNm ,@GStatus ,@PinCd ,@STCd )"
                    Dim cmd14 As SqlCommand = New SqlCommand(str, conn)

                    cmd14.Parameters.AddWithValue("@GStatus", Trim(lblstatus.Text))
                    cmd14.Parameters.AddWithValue("@TradeNm", Trim(txtshiptradenm.Text))
                    cmd14.Parameters.AddWithValue("@LegalNm", Trim(txtshiplegalnm.Text))
                    cmd14.Parameters.AddWithValue("@STCd", Val(txtshipstcd.Text))
                    cmd14.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
                    cmd14.Parameters.AddWithValue("@Addln1", Trim(txtShipadd.Text))
                    cmd14.Parameters.AddWithValue("@AddLn2", Trim(txtshipadd2.Text))
                    cmd14.Parameters.AddWithValue("@state", Trim(cbshipstate.Text))
                    cmd14.Parameters.AddWithValue("@CityNm", UCase(Trim(txtshipcity.Text)))
                    cmd14.Parameters.AddWithValue("@pincd", Trim(txtshippincd.Text))
                    cmd14.Transaction = tran2
                    cmd14.ExecuteNonQuery()
                    tran2.Commit()
                    If conn.State = ConnectionState.Open Then conn.Close()
                Catch ex As Exception
                    ' Rolls back the cache insert without any message.
                    tran2.Rollback()
                    If conn.State = ConnectionState.Open Then conn.Close()

                End Try
            End If

        End If

    End Sub

    Private Sub txtShipadd_TextChanged(sender As Object, e As EventArgs) Handles txtShipadd.TextChanged

    End Sub

    ''' <summary>
    ''' Enter moves through opening balance, Dr/Cr, Save, and back to the name box to start the next
    ''' entry.
    ''' </summary>
    Private Sub txtopbal_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtopbal.KeyUp
        If e.KeyValue.ToString() = 13 Then
            cmbcrdr.Focus()
        End If
    End Sub

    Private Sub cmbcrdr_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbcrdr.KeyUp
        If e.KeyValue.ToString() = 13 Then
            btnSave.Focus()
        End If
    End Sub

    Private Sub btnSave_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSave.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the grid jumps to the name box.
    ''' </summary>
    Private Sub datagridview1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyUp
        If e.KeyValue.ToString() = 13 Then
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Updates the selected buyer's row with the same checks and sign rule as btnSave, keyed by the
    ''' grid's sno and the current user.
    ''' </summary>
    Private Sub cmdmod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdmod.Click
        If General.isactiveuser = "yes" Then
        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If cmbState.SelectedIndex = -1 Then
            MsgBox("Select State")
            Exit Sub
        End If

        If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
            MsgBox("Buyer Name is Must")
            Exit Sub
        End If
        Try
            If Val(txtopbal.Text) > 0 And cmbcrdr.SelectedIndex = -1 Then
                MsgBox("Selecte Dr/Cr Balance")
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        If txtName.Text = "" Then
            MsgBox("Please enter Name")
            Exit Sub

        End If
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim tran As SqlTransaction = Nothing

        conn.Open()
        tran = conn.BeginTransaction()
        Try
            Dim str As String = ""

            ' The WHERE clause on sno and username limits the update to the current user's row.
            ' closingbal is not changed here.
            str = "update  tblsupdet2 set crlt=@crlt,GSTStatus=@GSTStatus,GSTStCd=@GSTStCd,GSTCd=@GSTCd,opbal=@opbal,supfrm=@supfrm,LedgTyp=@LedgTyp,prnm=@prnm,AddLn1=@AddLn1,AddLn2=@AddLn2,city=@city,bstate=@bstate,pincd=@pincd,ph1=@ph1,ph2=@ph2,mobno=@mobno,FaxNo=@faxno,emailoff=@emailoff,emailpers=@emailpers,website=@website,tinnop=@tinnop,cstno=@cstno,eccno=@eccno,panno=@panno,tanno=@tanno,bward=@bward,regnno=@regnno,staxno=@staxno,cinno=@cinno where sno=@sno  and username=@username"

            Dim cmd10 As SqlCommand = New SqlCommand(str, conn)

            cmd10.Parameters.AddWithValue("@username", username)
            cmd10.Parameters.AddWithValue("@crlt", Val(txtcrlt.Text))
            ' This method stores "No", "Intra" or "Inter", while btnSave stores "", "Within" or
            ' "Outer" for the same conditions.
            If txtgstcd.Text.Length = 0 Then
                cmd10.Parameters.AddWithValue("@GSTStatus", "No")
            Else
                If Val(txtgststcd.Text) = "5" Then
                    cmd10.Parameters.AddWithValue("@GSTStatus", "Intra")
                ElseIf Val(txtgststcd.Text) <> "5" Then
                    cmd10.Parameters.AddWithValue("@GSTStatus", "Inter")
                End If

            End If
            cmd10.Parameters.AddWithValue("@GSTStCd", Val(txtgststcd.Text))
            cmd10.Parameters.AddWithValue("@GSTCd", Trim(txtgstcd.Text))

            If Val(txtopbal.Text) = 0 Then
                cmd10.Parameters.AddWithValue("@opbal", Val(txtopbal.Text))
            Else
                If cmbcrdr.SelectedIndex = 0 Then
                    cmd10.Parameters.AddWithValue("@opbal", Val(txtopbal.Text))
                ElseIf cmbcrdr.SelectedIndex = 1 Then
                    cmd10.Parameters.AddWithValue("@opbal", -1 * Val(txtopbal.Text))
                End If

            End If

            ' Takes the key from the grid's current row, so that row must be the buyer shown in
            ' the fields.
            cmd10.Parameters.AddWithValue("@sno", Val(DataGridView1.CurrentRow.Cells(0).Value))
            cmd10.Parameters.AddWithValue("@supfrm", Trim(txtName.Text))
            cmd10.Parameters.AddWithValue("@AddLn1", Trim(txtADDLn1.Text))
            cmd10.Parameters.AddWithValue("@AddLn2", Trim(txtAddLn2.Text))
            cmd10.Parameters.AddWithValue("@bstate", Trim(cmbState.Text))
            cmd10.Parameters.AddWithValue("@city", UCase(Trim(txtCity.Text)))
            cmd10.Parameters.AddWithValue("@pincd", Trim(txtPincd.Text))
            ' Unused contact fields are written as empty strings here, while btnSave writes "0".
            cmd10.Parameters.AddWithValue("@ph1", "")
            cmd10.Parameters.AddWithValue("@ph2", "")
            cmd10.Parameters.AddWithValue("@mobno", Trim(txtMobile.Text))
            cmd10.Parameters.AddWithValue("@faxno", "")
            cmd10.Parameters.AddWithValue("@emailoff", Trim(txtEmailOff.Text))
            cmd10.Parameters.AddWithValue("@emailpers", "")
            cmd10.Parameters.AddWithValue("@website", "")
            cmd10.Parameters.AddWithValue("@LedgTyp", UCase(Trim(cmbType.Text)))
            cmd10.Parameters.AddWithValue("@prnm", Trim(txtPrintNm.Text))
            cmd10.Parameters.AddWithValue("@cstno", "0")
            cmd10.Parameters.AddWithValue("@eccno", "0")
            cmd10.Parameters.AddWithValue("@cinno", "0")
            cmd10.Parameters.AddWithValue("@tinnop", "0")
            cmd10.Parameters.AddWithValue("@panno", "0")
            cmd10.Parameters.AddWithValue("@bward", "0")
            cmd10.Parameters.AddWithValue("@staxno", "0")
            cmd10.Parameters.AddWithValue("@tanno", "0")
            cmd10.Parameters.AddWithValue("@regnno", "0")

            cmd10.Transaction = tran
            cmd10.ExecuteNonQuery()
            tran.Commit()
            If conn.State = ConnectionState.Open Then conn.Close()
            MsgBox("Modified Successfully")
            bindgrid()
        Catch ex As Exception
            ' Skips Rollback when the transaction is already committed and detached from its
            ' connection.
            If tran.Connection IsNot Nothing Then tran.Rollback()
            If conn.State = ConnectionState.Open Then conn.Close()
            MsgBox(ex.Message)

        End Try
    End Sub

    Private Sub txtcinno_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Allows only ASCII letters and digits in the GST number. Backspace (8) is let through; any
    ''' other key is cancelled by clearing KeyChar and marking it handled.
    ''' </summary>
    Private Sub txtgstcd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtgstcd.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) >= 97 And Asc(e.KeyChar) <= 122 Or Asc(e.KeyChar) >= 65 And Asc(e.KeyChar) <= 90 Or Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Then
            Else
                e.KeyChar = Chr(0)
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Allows only digits 0–9 in the state code box, with backspace let through.
    ''' </summary>
    Private Sub txtgststcd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtgststcd.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Then

            Else
                e.KeyChar = Chr(0)
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtgstcd_TextChanged(sender As Object, e As EventArgs) Handles txtgstcd.TextChanged

    End Sub

    Private Sub txtgststcd_TextChanged(sender As Object, e As EventArgs) Handles txtgststcd.TextChanged

    End Sub

    ''' <summary>
    ''' Keeps txtgststcd equal to the selected state's code. The Try covers the moment when
    ''' DataSource is set before ValueMember: SelectedValue is then a DataRowView, which cannot be
    ''' converted to text.
    ''' </summary>
    Private Sub cmbState_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbState.SelectedIndexChanged
        Try
            txtgststcd.Text = cmbState.SelectedValue
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns the value that follows the first occurrence of tosearch in flattened text. For
    ''' example, res = "tradeNam:ABC,lgnm:XYZ" with tosearch "lgnm" gives gget = "lgnm:XYZ". No
    ''' comma remains, so endidx is 8, the slice is "lgnm:XYZ", and stripping the key and colon
    ''' leaves "XYZ".
    ''' </summary>
    Function getResultStr(ByVal res As String, ByVal tosearch As String)
        Dim retval As String
        Try
            Dim gget = res.Substring(res.IndexOf(tosearch))
            Dim startindex = gget.IndexOf(tosearch)
            Dim endidx = gget.IndexOf(",")
            ' The last key of the text has no comma after it: its value runs to the end.
            If endidx < 0 Then endidx = gget.Length
            ' startindex is always 0 because gget begins with tosearch. endidx acts as a length,
            ' which ends the slice just before the first comma.
            retval = gget.Substring(startindex, endidx)
            ' Removes the key, every colon and every double quote. A value that itself contains a
            ' colon loses it: "12:30" becomes "1230".
            retval = retval.Replace(Trim(tosearch), "")
            retval = retval.Replace(":", "")
            retval = retval.Replace("""", "")
        Catch ex As Exception

        End Try
        ' If the key is absent, IndexOf gives -1 and Substring throws. retval then stays Nothing,
        ' which a TextBox shows as an empty string.
        Return retval
    End Function
    ''' <summary>
    ''' Strips braces and brackets so nested objects and arrays become one comma-separated run. For
    ''' example, {"a":{"b":"c"}} becomes "a":"b":"c".
    ''' </summary>
    Function getPlainString(ByVal str As String)
        Dim strd As String = str.Replace("{", "")
        strd = strd.Replace("}", "")
        strd = strd.Replace("[", "")
        strd = strd.Replace("]", "")
        ' Renames "stjCd" so that a search for "stj" cannot match inside that key before reaching
        ' the "stj" key itself.
        strd = strd.Replace("stjCd", "esatacd")

        Return strd
    End Function

End Class
