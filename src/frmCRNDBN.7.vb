' Fills the credit/debit note form from sales invoice data and records sale cancellations.
' shoinvdet takes the invoice id from the current grid row and reads the matching vw_saledatamast
' row several times over the shared conn2, cmd2 and dr fields, filling a few controls on each
' pass. Choosing a location runs three steps in a fixed order: shosipdet fills the shipping fields
' from tblshipsupdet, sholoctndet sets the location's state type, and shotaxdet splits the tax
' rate. Button3 marks the selected sale cancelled inside a transaction, and Button2 narrows the
' grid to the invoice whose id is in txtsnoinv.
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient

Partial Public Class frmCRNDBN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs nine separate queries for the same row, each keyed by cbfy.Text and the trimmed first
    ''' cell of the current row. Each query has its own Try, so a missing row or a failing column
    ''' only leaves that block's controls unchanged or blank. Closing conn2 before each Open is
    ''' needed because Open on an already open connection throws, and that block would then silently
    ''' fill nothing.
    ''' </summary>
    Public Sub shoinvdet()
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            ' If no row is current, CurrentRow is Nothing and this throws. The error is swallowed
            ' and txtsnoinv keeps its old value; the same error then stops every later block
            ' before its query runs.
            txtsnoinv.Text = Trim(DataGridView1.CurrentRow.Cells(0).Value)

        Catch ex As Exception
        End Try
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then
                Try
                    ' FindStringExact returns -1 when no item matches, which clears the selection.
                    ' A DBNull column fails the conversion to String, so the catch leaves the
                    ' previous buyer selected.
                    cmbBuyer.SelectedIndex = cmbBuyer.FindStringExact(dr("supfrm"))
                Catch ex As Exception
                End Try

            End If
        Catch ex As Exception

        End Try

        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then

                Try
                    ' A DBNull column throws when assigned to Text, and the catch blanks the
                    ' field. shosipdet also writes txtShipadd and txtshipcity, so whichever of the
                    ' two runs last decides what is shown.
                    txtShipadd.Text = dr("deladd1")
                Catch ex As Exception
                    txtShipadd.Text = ""
                End Try
                Try
                    txtshipcity.Text = dr("deladd2")
                Catch ex As Exception
                    txtshipcity.Text = ""
                End Try
                Try
                    cmbMatrl.SelectedIndex = cmbMatrl.FindStringExact(dr("matnm"))
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then

                Try
                    tbrt.Text = dr("matrt")
                Catch ex As Exception
                    tbrt.Text = ""
                End Try

            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then

                Try
                    cmbTax.SelectedIndex = cmbTax.FindStringExact(dr("TaxNm"))
                Catch ex As Exception
                End Try

            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then

                Try
                    tbTaxRt.Text = dr("taxrt")
                Catch ex As Exception
                    tbTaxRt.Text = ""
                End Try

            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then
                Try
                    txtemptwt.Text = dr("emptywt")
                Catch ex As Exception
                    txtemptwt.Text = ""
                End Try
                Try
                    txtwt.Text = dr("salewt")
                Catch ex As Exception
                    txtwt.Text = ""
                End Try
            End If
        Catch ex As Exception
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then

                Try
                    txtInvNo.Text = dr("invoiceno")
                Catch ex As Exception
                    txtInvNo.Text = ""
                End Try

            End If
        Catch ex As Exception

        End Try

        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then

                Try
                    cmbWt.SelectedIndex = cmbWt.FindStringExact(dr("saleunit"))
                Catch ex As Exception
                    ' Only a failed conversion falls back to index 0. A unit name that isn't in
                    ' the list still gives -1 and leaves nothing selected.
                    cmbWt.SelectedIndex = 0
                End Try

            End If
        Catch ex As Exception

        End Try

        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then

                Try
                    txtvehno.Text = dr("vehno")
                Catch ex As Exception
                    txtvehno.Text = ""
                End Try
                Try

                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        If conn2.State = ConnectionState.Open Then conn2.Close()

    End Sub

    ''' <summary>
    ''' When both radio buttons are in the same group, a switch raises CheckedChanged on each of
    ''' them, so the grid is rebound twice.
    ''' </summary>
    Private Sub rbdbn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbdbn.CheckedChanged
        bindgridsales()
    End Sub


    Private Sub rbcrn_CheckedChanged(sender As Object, e As EventArgs) Handles rbcrn.CheckedChanged
        bindgridsales()
    End Sub

    ''' <summary>
    ''' Cancels the sale selected in the grid after the user confirms. The update runs inside a
    ''' transaction on conn.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If conn.State = ConnectionState.Open Then conn.Close()
        msg = "Sure to Cancel Sale ?"    ' Define message.
        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, which is YesNoCancel, so the box shows
        ' Yes, No and Cancel with a question icon. Only Yes goes ahead with the cancellation.
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
        title = "MsgBox Demonstration"    ' Define title.
        response = MsgBox(msg, style, title)

        If response = MsgBoxResult.Yes Then
            If conn.State = ConnectionState.Open Then conn.Close()
            Dim transaction As SqlTransaction = Nothing
            conn.Open()
            transaction = conn.BeginTransaction()
            Try
                Dim sql As String = ""
                Dim cmd As SqlCommand
                sql = "update tbl_saleDataMast set salestatus='cancelled',acknostr='' where snosale=@InvIdNew "
                cmd = New SqlCommand(sql, conn)
                ' Cell 10 is the trailing SnoSale column of the grid bound by bindgridsalessearch;
                ' cell 0 there is InvIdNew aliased as SnoSale. Val turns text that isn't a number
                ' into 0.
                cmd.Parameters.AddWithValue("@InvIdNew", Val(DataGridView1.CurrentRow.Cells(10).Value))
                cmd.Transaction = transaction
                cmd.ExecuteNonQuery()
                transaction.Commit()
                MsgBox("Sale Saved Successfully")
                If conn.State = ConnectionState.Open Then conn.Close()

                ' This has its own Try so that a failed refresh after the commit never reaches the
                ' outer Catch, where Rollback on an already committed transaction would throw.
                Try
                    bindgridsales()
                    txtvehno.Text = ""
                    txtwt.Text = ""
                    txtInvNo.Text = ""

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Catch ex As Exception
                ' Undoes the status update. Exit Sub skips the field clearing below, so the form
                ' keeps its values after a failure.
                transaction.Rollback()
                If conn.State = ConnectionState.Open Then conn.Close()
                MsgBox(ex.Message)
                Exit Sub
            End Try
            If conn.State = ConnectionState.Open Then conn.Close()
            txtvehno.Text = ""
            txtwt.Text = ""
            txtInvNo.Text = ""
        End If
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        shoinvdetSearch()
        bindgridsalessearch()
    End Sub

    ''' <summary>
    ''' Rebinds the grid to at most ten rows whose InvIdNew equals the trimmed txtsnoinv text in the
    ''' selected financial year. The column order fixes the cell indexes that Button3 reads, with
    ''' the real SnoSale at index 10.
    ''' </summary>
    Sub bindgridsalessearch()
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim sql As String = " select top 10 InvIdNew as SnoSale,InvoiceNo,SupFrm,Prnm as CPNm,MatNm,Taxrt ,MatRt ,SaleWt,'','',SnoSale from vw_saledatamast where finyr=@finyr and InvIdNew=@invid order  by invidnew desc"
        Using command As New SqlCommand(sql, conn)
            command.CommandType = CommandType.Text
            command.Parameters.AddWithValue("@finyr", cbfy.Text)
            command.Parameters.AddWithValue("@invid", Trim(txtsnoinv.Text))
            Using da As New SqlDataAdapter(command)
                Using t = New DataTable
                    da.Fill(t)
                    DataGridView1.DataSource = t
                End Using
            End Using
        End Using
        Try
            ' The Try covers a grid that ends up with no columns.
            DataGridView1.Columns(0).ReadOnly = True
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtemptwt_TextChanged(sender As Object, e As EventArgs) Handles txtemptwt.TextChanged
        Try
            ' Val reads only the leading number, so "120" and "30kg" give a gross weight of 150.
            ' Only a change to the empty weight triggers this; edits to txtwt don't update the
            ' gross weight here.
            lblgrosswt.Text = Val(txtwt.Text) + Val(txtemptwt.Text)
            calcamt()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The order matters: shotaxdet reads lblsaletypLoctn, which sholoctndet sets, so the tax split
    ''' must come last.
    ''' </summary>
    Private Sub cmbloctn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbloctn.SelectedIndexChanged
        Try
            shosipdet()
        Catch ex As Exception

        End Try


        sholoctndet()
        Try
            shotaxdet()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Splits tbTaxRt into the state and central halves or the whole integrated rate. For example,
    ''' a rate of 18 with no buyer GST code and location "Within" gives SGST 9, CGST 9 and IGST 0.
    ''' When no branch matches, SGST stays blank while CGST and IGST show 0.
    ''' </summary>
    Public Sub shotaxdet()
        lblsgst.Text = ""
        lblcgst.Text = 0
        lbligst.Text = 0
        ' Branches are tested in order and the first match wins. For example, a buyer with no GST
        ' code at a "Within" location is split into halves even if lblgststatus says "Inter". When
        ' the buyer has a GST code, only lblgststatus decides.
        If txtbuygstcd.Text.Length = 0 And (lblsaletypLoctn.Text = "Within" Or lblgststatus.Text = "Within" Or lblgststatus.Text = "Intra") Then
            lblsgst.Text = 0.5 * Val(tbTaxRt.Text)
            lblcgst.Text = 0.5 * Val(tbTaxRt.Text)
            lbligst.Text = 0
        ElseIf txtbuygstcd.Text.Length <> 0 And (lblgststatus.Text = "Within" Or lblgststatus.Text = "Intra") Then
            lblsgst.Text = 0.5 * Val(tbTaxRt.Text)
            lblcgst.Text = 0.5 * Val(tbTaxRt.Text)
            lbligst.Text = 0
        ElseIf txtbuygstcd.Text.Length = 0 And (lblsaletypLoctn.Text = "Outer" Or lblsaletypLoctn.Text = "Inter" Or lblgststatus.Text = "Inter") Then
            lblsgst.Text = 0
            lblcgst.Text = 0
            lbligst.Text = Val(tbTaxRt.Text)
        ElseIf txtbuygstcd.Text.Length <> 0 And (lblgststatus.Text = "Outer" Or lblgststatus.Text = "Inter") Then
            lblsgst.Text = 0
            lblcgst.Text = 0
            lbligst.Text = Val(tbTaxRt.Text)
        End If
    End Sub
    Sub sholoctndet()
        lblsaletypLoctn.Text = ""
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            ' isnull turns a null statetyp into 'Outer' when the location row exists. With no
            ' matching row the label stays blank, and shotaxdet then decides from lblgststatus
            ' alone. The lookup uses SelectedValue, whereas shosipdet matches on cmbloctn.Text.
            cmd2 = New SqlCommand("select isnull(statetyp,'Outer') as statetyp from tblmatloctn  where locnnm=@buyno", conn2)
            cmd2.Parameters.AddWithValue("@buyno", Trim(cmbloctn.SelectedValue))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read Then
                Try
                    lblsaletypLoctn.Text = dr("statetyp")
                Catch ex As Exception
                    lblsaletypLoctn.Text = ""
                End Try
            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub

    ''' <summary>
    ''' Blanks the shipping fields first so that values from the previous buyer or location don't
    ''' remain when no row matches. It returns with the fields blank when the grid has no rows.
    ''' </summary>
    Sub shosipdet()
        If conn.State = ConnectionState.Open Then conn.Close()
        txtshippincd.Text = ""
        txtshipgstcd.Text = ""
        txtshiptradenm.Text = ""
        txtShipadd.Text = ""
        txtshiplegalnm.Text = ""
        txtshipcity.Text = ""
        Try
            If DataGridView1.Rows.Count = 0 Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            ' Uses conn and a local reader, not the shared conn2 and dr that shoinvdet relies on.
            Dim cmd As New SqlCommand("select * from  tblshipsupdet where [buyid]=@buyid and destntn=@destntn")
            cmd.Connection = conn
            conn.Open()
            cmd.Parameters.AddWithValue("@buyid", Val(cmbBuyer.SelectedValue))
            cmd.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))
            Dim rdr As SqlDataReader = cmd.ExecuteReader
            If rdr.Read Then



                Try
                    txtshippincd.Text = rdr("ShipPinCd")
                Catch ex As Exception
                    txtshippincd.Text = ""
                End Try
                Try
                    txtshiplegalnm.Text = rdr("ShipLegalNm")
                Catch ex As Exception
                    txtshiplegalnm.Text = ""
                End Try
                Try
                    txtShipadd.Text = rdr("ShippAdd1")
                Catch ex As Exception
                    txtShipadd.Text = ""
                End Try
                Try
                    txtshipcity.Text = rdr("ShipCity")
                Catch ex As Exception
                    txtshipcity.Text = ""
                End Try
                Try
                    txtshiptradenm.Text = rdr("ShipTradeNm")
                Catch ex As Exception
                    txtshiptradenm.Text = ""
                End Try
                Try
                    ' A name that isn't in the list already gives -1 from FindStringExact. The
                    ' catch sets the same -1 when the column is null and the conversion fails.
                    cbshipstate.SelectedIndex = cbshipstate.FindStringExact(rdr("ShipStNm"))
                Catch ex As Exception
                    cbshipstate.SelectedIndex = -1
                End Try
                Try
                    txtshipgstcd.Text = rdr("shipgstno")
                Catch ex As Exception
                    txtshipgstcd.Text = ""
                End Try
            End If

        Catch ex As Exception

        End Try
        If conn.State = ConnectionState.Open Then conn.Close()

    End Sub


End Class
