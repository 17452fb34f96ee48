' Loads one sale record at a time into the sale-entry form, fills the form's lookup lists, cancels
' a sale, searches for a single sale, and works out how the tax rate is split. shoinvdet and
' sholoctndet share the form-level conn2, cmd2 and dr, closing conn2 before every Open.
' Button5_Click runs the loaders in a fixed order so that sholoctndet has filled lblsaletypLoctn
' before shotaxdet reads it. Reads and writes are filtered by the current username, and the sale
' reads are also filtered by the year chosen in cbfy.
Imports System.Data.SqlClient

Partial Public Class EnterSale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form from the sale whose key is in column 0 of the grid's current row. It runs the
    ''' same view query once for each group of fields, so a failed read in one group does not stop
    ''' the later groups.
    ''' </summary>
    Public Sub shoinvdet()
        ' An empty grid has no current row to read, so the form is left unchanged.
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        ' SqlConnection.Open throws if the connection is already open, so each query block closes
        ' conn2 first.
        If conn2.State = ConnectionState.Open Then conn2.Close()


        Try
            ' Copies the key into txtsnoinv. If the cell or the row is missing, the box keeps its
            ' old text.
            txtsnoinv.Text = Trim(DataGridView1.CurrentRow.Cells(0).Value)

        Catch ex As Exception

        End Try

        Try

            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader

            ' No matching row (wrong year, key or user) leaves every field as it was.
            If dr.Read() Then

                Try
                    ' A supfrm value not in the list gives -1 and clears the selection. A DBNull
                    ' value throws on conversion, the error is swallowed and the old selection
                    ' stays.
                    cmbBuyer.SelectedIndex = cmbBuyer.FindStringExact(dr("supfrm"))
                Catch ex As Exception

                End Try

            End If


        Catch ex As Exception
            ' Only this first block reacts to a failure: it clears every sale field and shows the
            ' error. A null CurrentRow would fail here on the Cells access and end up in this
            ' path.
            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmbBuyer.SelectedIndex = -1
            txtShipadd.Text = ""
            txtshipcity.Text = ""
            cmbMatrl.SelectedIndex = -1
            tbrt.Text = ""
            cmbTax.SelectedIndex = -1
            tbTaxRt.Text = ""
            txtemptwt.Text = ""
            txtwt.Text = ""
            txtInvNo.Text = ""
            txtvehno.Text = ""
            MsgBox(ex.Message)
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()

        Try


            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader

            If dr.Read() Then

                Try
                    ' Assigning a DBNull column to Text throws, so a NULL in the view becomes an
                    ' empty box.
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


            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader

            If dr.Read() Then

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


            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader

            If dr.Read() Then

                Try
                    cmbTax.SelectedIndex = cmbTax.FindStringExact(dr("TaxNm"))
                Catch ex As Exception

                End Try
            End If


        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()

        Try


            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader

            If dr.Read() Then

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


            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader

            If dr.Read() Then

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


            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader

            If dr.Read() Then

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
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader

            If dr.Read() Then
                Try
                    ' Unlike the other lists, a failed saleunit lookup falls back to the first
                    ' cmbWt entry and does not leave the old one selected.
                    cmbWt.SelectedIndex = cmbWt.FindStringExact(dr("saleunit"))
                Catch ex As Exception
                    cmbWt.SelectedIndex = 0
                End Try
            End If
        Catch ex As Exception
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(DataGridView1.CurrentRow.Cells(0).Value))
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then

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
    ''' Puts dtp1 back to today on every tick, so any other date picked there lasts only until the
    ''' next tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            dtp1.Value = Date.Today
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Reloads the whole form. Each loader has its own Try, so one failing loader does not stop the
    ''' rest.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Try
            bindPenTokens()

        Catch ex As Exception

        End Try
        Try
            bindComboSHIPStates()
        Catch ex As Exception

        End Try
        Try
            loadcompdata()
        Catch ex As Exception

        End Try
        Try
            ' Picks the first cbfy entry. Its text is the year filter that shoinvdet and
            ' bindgridsalessearch send to the view.
            cbfy.SelectedIndex = 0
        Catch ex As Exception

        End Try

        ' Only the "admin" role sees btnMod and Button3, the button that cancels a sale. Every
        ' other role has both hidden.
        If userrole = "admin" Then
            btnMod.Visible = True
            Button3.Visible = True
        Else
            btnMod.Visible = False
            Button3.Visible = False
        End If
        Try
            bindComboloctn()
            ' sholoctndet is nested inside the Try so it runs only after bindComboloctn returns
            ' without error.
            Try
                sholoctndet()
            Catch ex As Exception

            End Try


        Catch ex As Exception

        End Try

        Try
            bindComboStates()
            shobal()

        Catch ex As Exception

        End Try

        Try
            bindComboMtrl()

            shomatrt()


        Catch ex As Exception

        End Try
        Try
            bindComboTax()

            taxrt()


        Catch ex As Exception

        End Try

        Try
            bindgridsales()
        Catch ex As Exception

        End Try

        Try
            ' Starts the unit list on its first entry, the same fallback shoinvdet uses.
            cmbWt.SelectedIndex = 0
        Catch ex As Exception

        End Try

        Try
            ' Runs last so the tax split can use the lblsaletypLoctn value that sholoctndet wrote
            ' above.
            shotaxdet()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Marks the selected sale as cancelled and clears acknostr inside a transaction, then
    ''' refreshes the grid.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If conn.State = ConnectionState.Open Then conn.Close()

        msg = "Sure to Cancel Sale ?"
        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the YesNoCancel value, so the dialog shows
        ' Yes, No and Cancel. Only Yes goes on; any other answer reaches the Else branch and
        ' leaves.
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
        title = "MsgBox Demonstration"
        response = MsgBox(msg, style, title)
        If response = MsgBoxResult.Yes Then
            If conn.State = ConnectionState.Open Then conn.Close()

            Dim tran As SqlTransaction = Nothing
            conn.Open()
            tran = conn.BeginTransaction()

            Try
                Dim strSQL = ""

                strSQL = "update tbl_saleDataMast set salestatus='cancelled',acknostr='' where snosale=@InvIdNew and username=@username "
                Dim cmd = New SqlCommand(strSQL, conn)
                ' Column 10 is where bindgridsalessearch puts SnoSale. Val turns text that is not
                ' a number into 0.
                cmd.Parameters.AddWithValue("@InvIdNew", Val(DataGridView1.CurrentRow.Cells(10).Value))
                cmd.Parameters.AddWithValue("@username", If(username, ""))
                cmd.Transaction = tran
                cmd.ExecuteNonQuery()

                ' Committed only after the update succeeds. Any exception before this point goes
                ' to the outer Catch, which rolls the change back.
                tran.Commit()

                MsgBox("Sale Saved Successfully")
                If conn.State = ConnectionState.Open Then conn.Close()

                ' Errors while refreshing happen after the commit. They are reported here and do
                ' not roll back the cancellation.
                Try

                    bindgridsales()
                    txtvehno.Text = ""
                    txtwt.Text = ""
                    txtInvNo.Text = ""

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Catch ex As Exception
                tran.Rollback() 'RollBack The Transcation
                If conn.State = ConnectionState.Open Then conn.Close()

                MsgBox(ex.Message)
                Exit Sub
            End Try
            If conn.State = ConnectionState.Open Then conn.Close()

            txtvehno.Text = ""
            txtwt.Text = ""
            txtInvNo.Text = ""

        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Runs the search steps in order: the detail lookup, then the grid, then the saved images for
    ''' the key in txtsnoinv, after the lookup and grid refresh.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        shoinvdetSearch()
        bindgridsalessearch()
        LoadSaleInSavedImagesBySno(Trim(txtsnoinv.Text))
    End Sub
    Sub bindgridsalessearch()

        If conn.State = ConnectionState.Open Then conn.Close()

        ' The two '' columns only fill positions, so SnoSale is returned as column index 10, where
        ' Button3_Click reads it. The filter is an exact InvIdNew match, so TOP 10 and the
        ' ordering only matter if one key has several rows.
        Dim strsql = " select top 10 InvIdNew as SnoSale,InvoiceNo,SupFrm,Prnm as CPNm,MatNm,Taxrt ,MatRt ,SaleWt,'','',SnoSale from vw_saledatamast where" _
     & " finyr=@finyr and InvIdNew= @invidnew and username=@username" _
     & " order  by invidnew desc"


        Using SDA As New SqlCommand(strsql, conn)
            SDA.CommandType = CommandType.Text
            SDA.Parameters.AddWithValue("@finyr", cbfy.Text)
            SDA.Parameters.AddWithValue("@invidnew", Trim(txtsnoinv.Text))
            SDA.Parameters.AddWithValue("@username", If(username, ""))
            Using DA As New SqlDataAdapter(SDA)
                Using DT As New DataTable()
                    DA.Fill(DT)
                    DataGridView1.DataSource = DT
                End Using
            End Using
        End Using

        Try
            ' Guarded because a query with no columns leaves the grid with no column 0.
            DataGridView1.Columns(0).ReadOnly = True

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Splits the rate in tbTaxRt into SGST/CGST or IGST. The choice depends on whether a buyer
    ''' code is entered and on the location and GST status labels.
    ''' </summary>
    Sub shotaxdet()
        ' If no branch matches, lblsgst stays blank while lblcgst and lbligst show 0.
        lblsgst.Text = ""
        lblcgst.Text = 0
        lbligst.Text = 0
        ' With no buyer code, a "Within" location, or a "Within"/"Intra" GST status, gives a half
        ' split. For example, a rate of 18 gives SGST 9, CGST 9 and IGST 0.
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

    ''' <summary>
    ''' Recalculates on every change to the empty-weight text, including each keystroke. A
    ''' calculation error is ignored, so the figures shown may be out of date.
    ''' </summary>
    Private Sub txtemptwt_TextChanged(sender As Object, e As EventArgs) Handles txtemptwt.TextChanged
        Try
            calcamt()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the location details, then the state type, then the tax split. The split must come
    ''' last because it reads the label that sholoctndet sets.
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
    ''' Reads the state type of the selected location into lblsaletypLoctn.
    ''' </summary>
    Sub sholoctndet()

        ' Cleared first so that a location with no row, or a failed query, leaves the label blank.
        ' The tax split then depends only on lblgststatus.
        lblsaletypLoctn.Text = ""


        If conn2.State = ConnectionState.Open Then conn2.Close()

        Try

            ' ISNULL makes a location stored with a NULL state type count as 'Outer', which
            ' shotaxdet treats as an IGST sale.
            cmd2 = New SqlCommand("select isnull(statetyp,'Outer') as statetyp from tblmatloctn  where locnnm=@buyno ", conn2)
            cmd2.Parameters.AddWithValue("@buyno", Trim(cmbloctn.SelectedValue))
            conn2.Open()
            dr = cmd2.ExecuteReader

            If dr.Read() Then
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
End Class
