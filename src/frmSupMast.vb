' Maintains the company's e-invoice profile row in tblEInvMast: GST number, legal and trade names,
' two address lines, location, pin code, state, phone and email. On load the state combo is filled
' from tblstates and the grid is filled from tblEInvMast through GetData. Clicking a grid row
' makes shodetails re-read that row by its Id into the text boxes. Button1 updates the selected
' row and Button4 inserts a row only while the table is empty; both run the same field checks,
' write inside a transaction, then refresh the grid and clear the boxes. All database calls share
' the form-level connection conn2, so most methods close it before opening it again.
Imports System.Data.SqlClient
Public Class frmSupMast
    ''' <summary>
    ''' Reader for shodetails; DataReader below holds the count query in Button4.
    ''' </summary>
    Dim dr As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    ''' <summary>
    ''' The grid stays bound to this one BindingSource, and GetData only swaps its DataSource, so
    ''' each refresh shows up without rebinding the grid.
    ''' </summary>
    Private bindingSource1 As New BindingSource()

    ''' <summary>
    ''' Replaced with a new adapter on every GetData call.
    ''' </summary>
    Private dataAdapter As New SqlDataAdapter()

    ''' <summary>
    ''' Single connection shared by every query and transaction on the form.
    ''' </summary>
    Dim conn2 As New SqlConnection(connstr)
    Dim msg As String
    Dim title As String
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult
    ''' <summary>
    ''' Blanks the text boxes only; cbState keeps its current selection.
    ''' </summary>
    Sub clearall()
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
    Private Sub frmSupMast_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The states are bound before the grid is loaded, so cbState already has items when
        ' shodetails matches a state name against them.
        bindComboloctn()
        Try
            Try

                dgitems.DataSource = bindingSource1
                ' Id must stay the first column, because shodetails and Button1 read it from
                ' Cells(0). Trade name and state name are left out here and are fetched per row in
                ' shodetails.
                GetData("select Id, OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast ")

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

        Catch ex As Exception

        End Try


    End Sub

    Private Sub dgitems_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgitems.CellContentClick

        ' CellContentClick and Click both call shodetails, so one click on cell content can load
        ' the row twice.
        shodetails()

    End Sub
    ''' <summary>
    ''' Reloads the current grid row from the database by Id rather than copying the grid cells,
    ''' because the grid lacks some columns. A missing row leaves every box blank, since clearall
    ''' runs first.
    ''' </summary>
    Sub shodetails()
        clearall()

        Try

            ' Opening a connection that is already open throws, so it is closed first.
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
            ' Val turns the first cell into a number, so an Id of 3 gives "where id=3" and
            ' non-numeric text gives 0.
            cmd2 = New SqlCommand("select OurStateNm2,OurGStNo ,OurLegalNm,OurTradeNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast where id=" & Val(dgitems.CurrentRow.Cells(0).Value), conn2)

            conn2.Open()
            dr = cmd2.ExecuteReader()
            ' Only the first row is read; Id selects a single record.
            If dr.Read Then


                ' Each column is copied in its own Try so that a NULL column, which fails the
                ' conversion to String, blanks only its own box and the rest still load.
                Try
                    txtemailId.Text = dr("OurEmail")
                Catch ex As Exception
                    txtemailId.Text = ""
                End Try

                Try
                    txtphno.Text = dr("OurPh")
                Catch ex As Exception
                    txtphno.Text = ""
                End Try


                Try
                Catch ex As Exception

                End Try


                Try
                    txtPinCd.Text = dr("OurPinCd")
                Catch ex As Exception
                    txtPinCd.Text = ""
                End Try
                Try
                    txtloctn.Text = dr("OurLoc")
                Catch ex As Exception
                    txtloctn.Text = ""
                End Try
                Try
                    txtadd2.Text = dr("OurAdd2")
                Catch ex As Exception
                    txtadd2.Text = ""
                End Try
                Try
                    txtAdd1.Text = dr("OurAdd1")
                Catch ex As Exception
                    txtAdd1.Text = ""
                End Try
                Try
                    txtTradeNm.Text = dr("OurTradeNm")
                Catch ex As Exception
                    txtTradeNm.Text = ""
                End Try


                Try
                    ' FindStringExact returns -1 when no item matches, which clears the selection
                    ' just as the catch does for a NULL state name.
                    cbState.SelectedIndex = cbState.FindStringExact(dr("OurStateNm2"))

                Catch ex As Exception
                    cbState.SelectedIndex = -1
                End Try

                Try
                    txtLegNm.Text = dr("OurLegalNm")
                Catch ex As Exception
                    txtLegNm.Text = ""
                End Try

                Try

                    txtGstNo.Text = dr("OurGStNo")

                Catch ex As Exception
                    txtGstNo.Text = ""
                End Try


            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Runs after success or failure; closing the connection also ends the open reader.
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If

    End Sub


    ''' <summary>
    ''' Saves edits to the selected row. Checks run in order and the first failing one shows its
    ''' message and stops. Lengths are measured on the untrimmed text, while the Trim test rejects
    ''' input made only of spaces. Trade name is the only text box not required.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If (txtemailId.Text.Length < 6 Or Trim(txtemailId.Text) = "") Then
            MsgBox("Enter Email")
            Exit Sub
        End If
        If (txtphno.Text.Length = 0 Or Trim(txtphno.Text) = "") Then
            MsgBox("Enter Phone No")
            Exit Sub
        End If

        If (txtloctn.Text.Length = 0 Or Trim(txtloctn.Text) = "") Then
            MsgBox("Enter Location")
            Exit Sub
        End If
        ' Pin code needs at least six characters; "56001" has five and is rejected.
        If (txtPinCd.Text.Length < 6 Or Trim(txtPinCd.Text) = "") Then
            MsgBox("Enter Pin Code")
            Exit Sub
        End If


        If (txtadd2.Text.Length = 0 Or Trim(txtadd2.Text) = "") Then
            MsgBox("Enter Address2")
            Exit Sub
        End If

        If (txtAdd1.Text.Length = 0 Or Trim(txtAdd1.Text) = "") Then
            MsgBox("Enter Address")
            Exit Sub
        End If

        If (txtLegNm.Text.Length = 0 Or Trim(txtLegNm.Text) = "") Then
            MsgBox("Enter Our Legal Name")
            Exit Sub
        End If

        ' GST number must be exactly 15 characters, so both 14 and 16 are refused.
        If (txtGstNo.Text.Length <> 15 Or Trim(txtGstNo.Text) = "") Then
            MsgBox("Enter GST No")
            Exit Sub
        End If

        Dim trans As SqlTransaction = Nothing


        ' Close then open gives a freshly opened connection before BeginTransaction, which needs
        ' an open connection.
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        If conn2.State = ConnectionState.Closed Then
            conn2.Open()
        End If

        trans = conn2.BeginTransaction()
        Try
            ' Local cmd2 hides the form-level field of the same name. SqlClient binds parameters
            ' by name, so the order of the Add calls below does not matter.
            Dim cmd2 As New SqlCommand("update tblEInvMast set OurStateNm2=@OurStateNm2,OurGStNo=@OurGStNo ,OurLegalNm=@OurLegalNm,OurTradeNm=@OurTradeNm ,OurAdd1=@OurAdd1 ,OurAdd2=@OurAdd2 ,OurLoc=@OurLoc ,OurPinCd=@OurPinCd,OurStCd=@OurStCd ,OurPh=@OurPh ,OurEmail=@OurEmail  where id=@id  ", conn2)
            cmd2.Parameters.Add(New SqlParameter("@OurStateNm2", cbState.Text))
            ' Targets whichever row is current in the grid, not necessarily the one last loaded
            ' into the boxes.
            cmd2.Parameters.AddWithValue("@id", Val(dgitems.CurrentRow.Cells(0).Value))
            cmd2.Parameters.Add(New SqlParameter("@OurTradeNm", Trim(txtTradeNm.Text)))
            ' State code comes from the combo's ValueMember (statecd), while OurStateNm2 stores
            ' the displayed name.
            cmd2.Parameters.Add(New SqlParameter("@OurStCd", Val(cbState.SelectedValue)))

            cmd2.Parameters.Add(New SqlParameter("@OurPh", Trim(txtphno.Text)))
            cmd2.Parameters.Add(New SqlParameter("@OurEmail", Trim(txtemailId.Text)))
            cmd2.Parameters.Add(New SqlParameter("@OurLoc", Trim(txtloctn.Text)))

            cmd2.Parameters.Add(New SqlParameter("@OurPinCd", Trim(txtPinCd.Text)))

            cmd2.Parameters.Add(New SqlParameter("@OurAdd1", Trim(txtAdd1.Text)))
            cmd2.Parameters.Add(New SqlParameter("@OurAdd2", Trim(txtadd2.Text)))
            cmd2.Parameters.Add(New SqlParameter("@OurGStNo", Trim(txtGstNo.Text)))

            cmd2.Parameters.Add(New SqlParameter("@OurLegalNm", Trim(txtLegNm.Text)))


            cmd2.Transaction = trans

            cmd2.ExecuteNonQuery()
            ' Commit comes before the connection is closed; closing with an uncommitted
            ' transaction would roll it back.
            trans.Commit()

            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If

            MsgBox("Modified Successfully")
            Try

                dgitems.DataSource = bindingSource1
                ' Refresh errors are ignored here because the save has already been committed and
                ' reported.
                GetData("select Id, OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast ")

            Catch ex As Exception

            End Try
            Call clearall()
        Catch ex As Exception
            ' Any failure in the command or the commit undoes the transaction before the message
            ' is shown.
            trans.Rollback()
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If

            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Adds the profile row. Inserting is refused when tblEInvMast already holds any row, so this
    ''' form never creates more than one.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'for saving of Suplier detils and add new

        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        cmdsql = New SqlCommand("Select count(*) from [tblEInvMast]  ", conn2)
        conn2.Open()
        DataReader = cmdsql.ExecuteReader()
        If DataReader.Read Then
            ' Column 0 is the row count; any value above 0 stops the insert.
            If DataReader(0) > 0 Then


                MsgBox("Already Added")
                If conn2.State = ConnectionState.Open Then
                    conn2.Close()
                End If
                Exit Sub
            End If
        End If

        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If

        ' A grid with exactly one row also blocks the insert.
        If dgitems.Rows.Count = 1 Then
            MsgBox("Cannot Enter")
            Exit Sub
        End If

        If (txtemailId.Text.Length < 6 Or Trim(txtemailId.Text) = "") Then
            MsgBox("Enter Email")
            Exit Sub
        End If
        If (txtphno.Text.Length = 0 Or Trim(txtphno.Text) = "") Then
            MsgBox("Enter Phone No")
            Exit Sub
        End If

        If (txtloctn.Text.Length = 0 Or Trim(txtloctn.Text) = "") Then
            MsgBox("Enter Location")
            Exit Sub
        End If
        If (txtPinCd.Text.Length < 6 Or Trim(txtPinCd.Text) = "") Then
            MsgBox("Enter Pin Code")
            Exit Sub
        End If


        If (txtadd2.Text.Length = 0 Or Trim(txtadd2.Text) = "") Then
            MsgBox("Enter Address2")
            Exit Sub
        End If

        If (txtAdd1.Text.Length = 0 Or Trim(txtAdd1.Text) = "") Then
            MsgBox("Enter Address")
            Exit Sub
        End If

        If (txtLegNm.Text.Length = 0 Or Trim(txtLegNm.Text) = "") Then
            MsgBox("Enter Our Legal Name")
            Exit Sub
        End If

        If (txtGstNo.Text.Length <> 15 Or Trim(txtGstNo.Text) = "") Then
            MsgBox("Enter GST No")
            Exit Sub
        End If

        Dim trans As SqlTransaction = Nothing


        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        If conn2.State = ConnectionState.Closed Then
            conn2.Open()
        End If

        trans = conn2.BeginTransaction()
        Try
            ' Id is not supplied; it is left to the table to fill.
            Dim cmd2 As New SqlCommand("insert into tblEInvMast ( OurStateNm2,OurGStNo ,OurLegalNm,OurTradeNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail)values(@OurStateNm2,@OurGStNo ,@OurLegalNm,@OurTradeNm ,@OurAdd1 ,@OurAdd2 ,@OurLoc ,@OurPinCd,@OurStCd ,@OurPh ,@OurEmail) ", conn2)
            cmd2.Parameters.Add(New SqlParameter("@OurStateNm2", cbState.Text))

            cmd2.Parameters.Add(New SqlParameter("@OurTradeNm", Trim(txtTradeNm.Text)))
            cmd2.Parameters.Add(New SqlParameter("@OurStCd", Val(cbState.SelectedValue)))

            cmd2.Parameters.Add(New SqlParameter("@OurPh", Trim(txtphno.Text)))
            cmd2.Parameters.Add(New SqlParameter("@OurEmail", Trim(txtemailId.Text)))
            cmd2.Parameters.Add(New SqlParameter("@OurLoc", Trim(txtloctn.Text)))

            cmd2.Parameters.Add(New SqlParameter("@OurPinCd", Trim(txtPinCd.Text)))

            cmd2.Parameters.Add(New SqlParameter("@OurAdd1", Trim(txtAdd1.Text)))
            cmd2.Parameters.Add(New SqlParameter("@OurAdd2", Trim(txtadd2.Text)))
            cmd2.Parameters.Add(New SqlParameter("@OurGStNo", Trim(txtGstNo.Text)))

            cmd2.Parameters.Add(New SqlParameter("@OurLegalNm", Trim(txtLegNm.Text)))


            cmd2.Transaction = trans

            cmd2.ExecuteNonQuery()
            trans.Commit()

            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If

            MsgBox("Saved Successfully")
            Try

                dgitems.DataSource = bindingSource1
                GetData("select Id, OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast ")

            Catch ex As Exception

            End Try
            Call clearall()
        Catch ex As Exception
            trans.Rollback()
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If

            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Fills a new DataTable from the given query and hands it to bindingSource1. Fill opens and
    ''' closes conn2 itself when the connection is closed. The command builder generates write
    ''' commands for the adapter, but only Fill runs here. Only SqlException is caught here; other
    ''' errors reach the caller's Try.
    ''' </summary>
    Private Sub GetData(ByVal selectCommand As String)
        Try
            ' Specify the select command for the adapter. 
            dataAdapter = New SqlDataAdapter(selectCommand, conn2)

            ' Create the command builder to generate the 
            ' update, insert and delete commands for the adapter. 
            Dim commandBuilder As New SqlCommandBuilder(dataAdapter)

            ' Populate the DataSet by running the Fill method 
            Dim table As New DataTable()
            ' An invariant locale makes sorting and formatting in the table ignore the user's
            ' regional settings.
            table.Locale = System.Globalization.CultureInfo.InvariantCulture
            dataAdapter.Fill(table)
            bindingSource1.DataSource = table

            ' Resize the controls on the form. 
            dgitems.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        Catch ex As SqlException
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Binds cbState to every state sorted by name, showing the name and keeping the code as the
    ''' value. With no rows the combo is left unbound, so SelectedValue gives no state code.
    ''' </summary>
    Sub bindComboloctn()
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        Dim SqlString As String
        SqlString = "SELECT [statenm],statecd FROM [tblstates] ORDER BY statenm"
        Dim Cmd As New SqlCommand(SqlString, conn2)
        Dim da As New SqlDataAdapter(Cmd)
        Dim dt As New DataTable("Publishers3")
        ' Fill opens and closes conn2 on its own, so the connection is closed again afterward.
        da.Fill(dt)
        Dim RowCount As Integer
        RowCount = dt.Rows.Count
        If RowCount > 0 Then
            cbState.DataSource = dt
            cbState.DisplayMember = "StateNm"
            cbState.ValueMember = "StateCd"
        End If
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
    End Sub

    Private Sub dgitems_Click(sender As Object, e As EventArgs) Handles dgitems.Click
        shodetails()
    End Sub

    Private Sub frmSupMast_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed


    End Sub
End Class
