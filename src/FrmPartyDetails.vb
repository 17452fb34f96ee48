' Keeps buyer rows in tblsupdetUtil that have no buyId, using a grid and a set of edit boxes. On
' load the state combo is filled first, and then the grid. Clicking a grid row reads that row back
' by its Sno into the boxes. Add and Modify each count the rows with the typed legal name to
' decide whether to proceed, validate the boxes, write inside a transaction, then reload the grid
' and clear the boxes. All database work shares conn2. Each step closes it before opening it
' again.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Security.Cryptography.X509Certificates
''' <summary>
''' Lists the buyers whose buyId is null and edits them. Add inserts a new row; Modify overwrites
''' the row whose legal name is typed.
''' </summary>
Public Class FrmPartyDetails
    ''' <summary>
    ''' No reader is ever closed on its own. Closing conn2 is what releases dr and DataReader before
    ''' the connection is used again.
    ''' </summary>
    Dim dr As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim cmd1, cmdsql, cmd2, cmd As SqlCommand
    Dim cmd3 As SqlCommand
    ''' <summary>
    ''' The grid is bound to this single binding source. Each reload only replaces its DataSource
    ''' with a new table, so the grid binding itself never changes.
    ''' </summary>
    Dim bindingSource1 As New BindingSource
    Private dataAdapter As New SqlDataAdapter
    ''' <summary>
    ''' This one connection serves every query on the form. Methods close it if it is open before
    ''' they start, so a reader left open by an earlier step cannot block the next command.
    ''' </summary>
    Dim conn2 As New SqlConnection(connstr)
    Dim msg As String
    Dim title As String

    ''' <summary>
    ''' Fill opens conn2 when it is closed and closes it again afterwards, which is why callers
    ''' close it before calling this. Only SqlException is caught. On that error the message is
    ''' shown and the grid keeps its previous table.
    ''' </summary>
    Private Sub GetData(ByVal selectCommand As String)
        Try
            dataAdapter = New SqlDataAdapter(selectCommand, conn2)
            Dim commandBuilder As New SqlCommandBuilder(dataAdapter)
            Dim table As New DataTable
            ' The invariant culture makes the table's sorting and string comparisons independent
            ' of the machine's regional settings.
            table.Locale = System.Globalization.CultureInfo.InvariantCulture
            dataAdapter.Fill(table)
            bindingSource1.DataSource = table
            dgitems.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        Catch ex As SqlException
            MsgBox(ex.Message)
        End Try
    End Sub

 
    ''' <summary>
    ''' States are loaded before the grid. bindComboloctn sits outside the Try, so a failure there
    ''' escapes Load, while any error in the grid step is ignored.
    ''' </summary>
    Private Sub FrmPartyDetails_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        bindComboloctn()
        Try
            dgitems.DataSource = bindingSource1
            GetData("select Sno, LegalNm ,TradeNm,GStNo,Add1 , Add2 ,PinCd,StateNm,StCd ,Ph ,Email from tblsupdetUtil where buyId is null order by LegalNm")

        Catch ex As Exception
        End Try

    End Sub
    Sub bindComboloctn()
        ' Closing first lets Fill below open and close the connection itself.
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Dim da1 As SqlDataAdapter
        Dim command As SqlCommand
        Dim rowcount As Integer
        Dim Datatable As DataTable
        Dim selectCMD As String
        selectCMD = "SELECT [statenm],statecd FROM [tblstates] ORDER BY statenm"
        command = New SqlCommand(selectCMD, conn2)
        da1 = New SqlDataAdapter(command)
        Datatable = New DataTable("Publishers3")
        da1.Fill(datatable)
        rowcount = datatable.Rows.Count
        ' If tblstates returns no rows, the combo is left without a data source.
        If rowcount > 0 Then
            cbState.DataSource = datatable
            cbState.DisplayMember = "StateNm"

            cbState.ValueMember = "StateCd"

        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub


    ''' <summary>
    ''' cbState is not reset here, so the last chosen state carries over to the next entry.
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
    End Sub

    ''' <summary>
    ''' Adds a new buyer row. The duplicate check runs before the input checks, and it only counts
    ''' rows whose buyId is null.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlCommand("Select count(*) from [tblsupdetUtil] where LegalNm=@LegalNm and buyId is null", conn2)
        cmdsql.Parameters.AddWithValue("@LegalNm", Trim(txtLegNm.Text))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader()
        If DataReader.Read Then
            ' Any existing row with the same trimmed legal name stops the add. For example, a
            ' count of 1 shows "Already Added" and nothing is written.
            If DataReader.Item(0) > 0 Then
                MsgBox("Already Added")
                If conn2.State = ConnectionState.Open Then conn2.Close()
                Exit Sub
            End If
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()

        ' The length tests use the text as typed, while the Trim tests reject input made only of
        ' spaces. For example, six spaces pass the length test but fail the Trim test.
        If txtemailId.Text.Length < 6 Or Trim(txtemailId.Text) = "" Then
            MsgBox("Enter Email")
            Exit Sub
        End If
        If txtphno.Text.Length = 0 Or Trim(txtphno.Text) = "" Then
            MsgBox("Enter Phone No")
            Exit Sub
        End If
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
        ' The GST number must be exactly 15 characters as typed, spaces included, so a
        ' 14-character entry is refused. Trade name is never checked and can be saved empty.
        If txtGstNo.Text.Length <> 15 Or Trim(txtGstNo.Text) = "" Then
            MsgBox("Enter GST No")
            Exit Sub
        End If
        Dim transaction As SqlTransaction = Nothing
        If conn2.State = ConnectionState.Open Then conn2.Close()
        If conn2.State = ConnectionState.Closed Then conn2.Open()

        ' The insert runs inside this transaction, so a failed insert is rolled back before the
        ' error message appears.
        transaction = conn2.BeginTransaction()
        Try
            Dim cmd As New SqlCommand("insert into tblsupdetUtil (StateNm,GStNo,LegalNm ,TradeNm,Add1 , Add2 ,PinCd,StCd ,Ph ,Email)values(@OurStateNm,@OurGStNo ,@OurLegalNm,@OurTradeNm ,@OurAdd1 ,@OurAdd2,@OurPinCd,@OurStCd ,@OurPh ,@OurEmail) ", conn2)
            cmd.Parameters.Add(New SqlParameter("@OurStateNm", cbState.Text))
            cmd.Parameters.Add(New SqlParameter("@OurTradeNm", Trim(txtTradeNm.Text)))
            ' Val turns the combo's selected state code into a number. For example, a value of
            ' "27" is stored as 27.
            cmd.Parameters.Add(New SqlParameter("@OurStCd", Val(cbState.SelectedValue)))
            cmd.Parameters.Add(New SqlParameter("@OurPh", Trim(txtphno.Text)))
            cmd.Parameters.Add(New SqlParameter("@OurEmail", Trim(txtemailId.Text)))
            cmd.Parameters.Add(New SqlParameter("@OurPinCd", Trim(txtPinCd.Text)))
            cmd.Parameters.Add(New SqlParameter("@OurAdd1", Trim(txtAdd1.Text)))
            cmd.Parameters.Add(New SqlParameter("@OurAdd2", Trim(txtadd2.Text)))
            cmd.Parameters.Add(New SqlParameter("@OurGStNo", Trim(txtGstNo.Text)))
            cmd.Parameters.Add(New SqlParameter("@OurLegalNm", Trim(txtLegNm.Text)))
            cmd.Transaction = transaction
            cmd.ExecuteNonQuery()

            transaction.Commit()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox("Saved Successfully")
            ' A failure while reloading the grid is swallowed here. It therefore cannot reach the
            ' outer Catch, which would call Rollback on a transaction that is already committed.
            Try
                dgitems.DataSource = bindingSource1
                GetData("select Sno, LegalNm ,TradeNm,GStNo,Add1 , Add2 ,PinCd,StateNm,StCd ,Ph ,Email from tblsupdetUtil where buyId is null order by LegalNm")
            Catch ex As Exception
            End Try
            clearall()
        Catch ex As Exception
            transaction.Rollback()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub FrmPartyDetails_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      
    End Sub
 
    ''' <summary>
    ''' Overwrites an existing buyer row. The typed legal name must already match at least one row
    ''' whose buyId is null.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlCommand("Select count(*) from [tblsupdetUtil] where LegalNm=@LegalNm and buyId is null", conn2)
        cmdsql.Parameters.AddWithValue("@LegalNm", Trim(txtLegNm.Text))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader()
        If DataReader.Read Then
            ' A count of zero sends the user to Add. As a result, a legal name cannot be changed
            ' here: a new name matches nothing and is refused.
            If DataReader.Item(0) = 0 Then
                MsgBox("Use Add New Option")
                If conn2.State = ConnectionState.Open Then conn2.Close()
                Exit Sub
            End If
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()

        If txtemailId.Text.Length < 6 Or Trim(txtemailId.Text) = "" Then
            MsgBox("Enter Email")
            Exit Sub
        End If
        If txtphno.Text.Length = 0 Or Trim(txtphno.Text) = "" Then
            MsgBox("Enter Phone No")
            Exit Sub
        End If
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
        If txtGstNo.Text.Length <> 15 Or Trim(txtGstNo.Text) = "" Then
            MsgBox("Enter GST No")
            Exit Sub
        End If
        Dim transaction As SqlTransaction = Nothing
        If conn2.State = ConnectionState.Open Then conn2.Close()
        If conn2.State = ConnectionState.Closed Then conn2.Open()

        transaction = conn2.BeginTransaction()
        Try
            ' The row updated is the row the name check matched.
            Dim cmd As New SqlCommand("update tblsupdetUtil  set StateNm=@StateNm,GStNo=@GStNo,LegalNm=@LegalNm ,TradeNm=@TradeNm,Add1=@Add1 , Add2=@Add2 ,PinCd=@PinCd,StCd=@StCd ,Ph=@Ph ,Email=@Email where LegalNm=@LegalNm and buyId is null ", conn2)

            cmd.Parameters.Add(New SqlParameter("@StateNm", cbState.Text))
            cmd.Parameters.Add(New SqlParameter("@TradeNm", Trim(txtTradeNm.Text)))
            cmd.Parameters.Add(New SqlParameter("@StCd", Val(cbState.SelectedValue)))
            cmd.Parameters.Add(New SqlParameter("@Ph", Trim(txtphno.Text)))
            cmd.Parameters.Add(New SqlParameter("@Email", Trim(txtemailId.Text)))
            cmd.Parameters.Add(New SqlParameter("@PinCd", Trim(txtPinCd.Text)))
            cmd.Parameters.Add(New SqlParameter("@Add1", Trim(txtAdd1.Text)))
            cmd.Parameters.Add(New SqlParameter("@Add2", Trim(txtadd2.Text)))
            cmd.Parameters.Add(New SqlParameter("@GStNo", Trim(txtGstNo.Text)))
            ' @LegalNm serves both as the new value and as the filter, so LegalNm is written back
            ' unchanged. If several null-buyId rows share the name, every one of them receives the
            ' same values.
            cmd.Parameters.Add(New SqlParameter("@LegalNm", Trim(txtLegNm.Text)))
            cmd.Transaction = transaction
            cmd.ExecuteNonQuery()

            transaction.Commit()

            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox("Saved Successfully")
            Try
                dgitems.DataSource = bindingSource1
                GetData("select Sno, LegalNm ,TradeNm,GStNo,Add1 , Add2 ,PinCd,StateNm,StCd ,Ph ,Email from tblsupdetUtil where buyId is null order by LegalNm")

            Catch ex As Exception
            End Try
            clearall()
        Catch ex As Exception
            transaction.Rollback()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Both grid events load whichever row is current into the edit boxes.
    ''' </summary>
    Private Sub dgitems_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgitems.CellContentClick

        shodetails()
    End Sub

    Private Sub dgitems_Click(sender As System.Object, e As System.EventArgs) Handles dgitems.Click
        shodetails()
     
    End Sub
    ''' <summary>
    ''' Clearing first means that if the lookup fails, no values from a previously shown row remain
    ''' in the boxes.
    ''' </summary>
    Sub shodetails()
        clearall()

        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            ' Sno is the first column of the grid query, so Cells(0) holds it. Val gives a number,
            ' for example 42 produces "where sno=42". With no current row, the exception lands in
            ' the outer Catch and the boxes stay empty.
            cmd2 = New SqlCommand("select LegalNm ,TradeNm,GStNo,Add1 , Add2 ,PinCd,StateNm,StCd ,Ph ,Email from tblsupdetUtil  where sno=" & Val(dgitems.CurrentRow.Cells(0).Value) & "", conn2)
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read() Then


                ' Each column is read in its own Try, because assigning a NULL column to Text
                ' throws. A NULL column leaves its box empty without stopping the remaining
                ' columns from loading.
                Try
                    txtemailId.Text = dr("Email")
                Catch ex As Exception
                    txtemailId.Text = ""
                End Try
                Try
                    txtphno.Text = dr("Ph")
                Catch ex As Exception
                    txtphno.Text = ""
                End Try
                Try
                    txtPinCd.Text = dr("PinCd")
                Catch ex As Exception
                    txtPinCd.Text = ""
                End Try
                Try
                    txtadd2.Text = dr("Add2")
                Catch ex As Exception
                    txtadd2.Text = ""
                End Try
                Try
                    txtAdd1.Text = dr("Add1")
                Catch ex As Exception
                    txtAdd1.Text = ""
                End Try
                Try
                    txtTradeNm.Text = dr("TradeNm")
                Catch ex As Exception
                    txtTradeNm.Text = ""
                End Try
                Try
                    ' No exact match gives -1, which clears the selection. A NULL state clears it
                    ' too.
                    cbState.SelectedIndex = cbState.FindStringExact(dr("StateNm"))
                Catch ex As Exception
                    cbState.SelectedIndex = -1
                End Try
                Try
                    txtLegNm.Text = dr("LegalNm")
                Catch ex As Exception
                    txtLegNm.Text = ""
                End Try
                Try
                    txtGstNo.Text = dr("GStNo")
                Catch ex As Exception
                    txtGstNo.Text = ""
                End Try

            End If
        Catch ex As Exception

        End Try
        ' Closing the connection here also releases dr, whether or not a row was found.
        If conn2.State = ConnectionState.Open Then conn2.Close()

    End Sub
End Class
