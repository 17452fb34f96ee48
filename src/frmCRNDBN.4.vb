' Saves a debit or credit note from the form's fields: it checks the input, then in one
' transaction inserts a header row into tbl_saleDataMast and replaces the buyer's shipping details
' for the chosen destination. A string built from the clock, the tick count and the host name goes
' into trdtId and is stored with the row, so getsaleid and generate_IRN_QR can find the row's
' serial over the second connection, conn2. When GSTCd has exactly 15 characters, generate_IRN_QR
' totals the note from vw_saledetgst into shared variables and passes the detail rows from
' GetSalesDataeinv to invoice_api_test.auth_token, and a report is then printed. These lookups
' need trdtId, and then invidnew, to be set first, so they must run in that order after the
' commit.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Net

Imports Newtonsoft
Imports System.Web.Script.Serialization
Imports RestSharp
Imports System.Drawing.Printing
Imports System.Security.Policy
Imports Microsoft.IdentityModel.JsonWebTokens
Imports System.Security.Cryptography
Imports Microsoft.IdentityModel.Tokens
Imports OpenCvSharp
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Web.UI
Imports System.Globalization
Partial Public Class frmCRNDBN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stops at the first failed check with a message, so nothing is written unless every check
    ''' passes.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' One of the two radio buttons must be chosen, because it decides whether invtyp becomes
        ' "DBN" or "CRN".
        If rbcrn.Checked = False And rbdbn.Checked = False Then
            MessageBox.Show("Error: Check whether Debit or Credit Note", "FINBOOK", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' The limit counts the trimmed text, so leading and trailing spaces do not count toward
        ' the 400 characters.
        If Len(Trim(txtcrdrrem.Text)) > 400 Then
            MsgBox("Remarks Length Exceeds 400 Characters")
            Exit Sub
        End If
        If rbdbn.Checked = True Then

            invtyp = "DBN"
        ElseIf rbcrn.Checked = True Then
            invtyp = "CRN"
        End If
        trdtId = Now()
        ' Builds the only key that later finds this row again, with no identity value returned
        ' from the insert. It joins the formatted clock, the tick count and the host name, so two
        ' saves in the same minute differ by ticks, and two machines differ by name.
        trdtId = Now.ToString("dd/MMM/yyHH:mm") & "  " & DateTime.Now.Ticks & " " & Dns.GetHostName
        ' Val gives 0 for blank or non-numeric text, so an empty box fails here the same way as a
        ' typed zero.
        If Val(txtemptwt.Text) = 0 Then
            MsgBox("Enter Empty Weight")
            Exit Sub
        End If
        ' The allowed amount is the negated closing balance plus the credit limit. For example, a
        ' balance of -5000 with a limit of 2000 allows up to 7000, so an amount of 8000 is
        ' refused.
        If Val(lblamt.Text) > -1 * Val(lblclbal2.Text) + Val(lblcrlt.Text) Then
            MsgBox("Low Balance Problem")
            Exit Sub
        End If

        If conn.State = ConnectionState.Open Then conn.Close()

        msg = "Sure to Save Sale ?"
        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, which is YesNoCancel, and Question adds
        ' the icon. That is why the answer is compared with vbYes rather than vbOK.
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
        title = "MsgBox Demonstration"

        response = MsgBox(msg, style, title)
        If response = vbYes Then
            Dim tran As SqlTransaction
            Try
                ' A SelectedIndex of -1 means nothing is picked in that combo box. The Try makes
                ' any error raised while reading the boxes give the same message.
                If cmbBuyer.SelectedIndex = -1 Or cmbMatrl.SelectedIndex = -1 Or cmbTax.SelectedIndex = -1 Then
                    MsgBox("Select Buyer/Tax/Material")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Select Buyer/Tax/Material")
                Exit Sub
            End Try
            Try
                ' An empty list is refused even when an index is set, because SelectedValue would
                ' give no id for the insert.
                If cmbBuyer.Items.Count = 0 Or cmbMatrl.Items.Count = 0 Or cmbTax.Items.Count = 0 Then
                    MsgBox("Select Buyer/Tax/Material")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Select Buyer/Tax/Material")
                Exit Sub
            End Try
            If Trim(txtvehno.Text) = "" Then
                MsgBox("Enter Veh No")
                Exit Sub
            End If
            Try

                ' A zero material rate or a zero tax rate is refused, since both are stored on the
                ' row.
                If Val(tbrt.Text) = 0 Or Val(tbTaxRt.Text) = 0 Then
                    MsgBox("Enter Tax Rate/Material Rate")
                    Exit Sub
                End If

            Catch ex As Exception
                MsgBox("Enter Tax Rate/Material Rate")
                Exit Sub
            End Try
            If Val(txtwt.Text) = 0 Then
                MsgBox("Enter Weight")
                Exit Sub
            End If
            ' conn is closed and opened again so that the transaction always starts on a fresh
            ' open connection.
            If conn.State = ConnectionState.Open Then conn.Close()
            tran = Nothing
            conn.Open()
            tran = conn.BeginTransaction

            Try

                Dim sSQL11 As String = ""
                ' Every value goes in as a parameter. trdtid is the key the later lookups use, and
                ' deladd1 and deladd2 repeat the shipping address line and city.
                sSQL11 = "insert into tbl_saleDataMast (CrDrRem,invtyp,shipstatenm,ShippAdd2,PrNm,supfrm ,GSTCd ,mobno,emailoff ,AddLn1,AddLn2 ,city,bstate ,pincd,shipgstno ,ShipLegalNm ,ShipTradeNm ,ShippAdd1 ,ShipCity ,destntn ,ShipPinCd ,ShipStCd ,trdtid,deladd1,deladd2,ENTRYDt,loctn,emptywt,grosswt,saletyp,saleunit,vehno,InvoiceNo,BuyNo,TaxNo,Taxrt,MatNo,MatRt,SaleWt,EntryBy,sgstrt ,cgstrt ,igstrt ,saletypNew ,roff ,gstdestncd ,PartyGstCd ) values (@CrDrRem,@invtyp,@shipstatenm,@ShippAdd2,@PrNm,@supfrm ,@GSTCd ,@mobno,@emailoff ,@AddLn1,@AddLn2 ,@city,@bstate ,@pincd,@shipgstno ,@ShipLegalNm ,@ShipTradeNm ,@ShippAdd1 ,@ShipCity ,@destntn ,@ShipPinCd ,@ShipStCd ,@trdtid,@deladd1,@deladd2,@ENTRYDt,@loctn,@emptywt,@grosswt,@saletyp,@saleunit,@vehno,@InvoiceNo,@BuyNo,@TaxNo,@Taxrt,@MatNo,@MatRt,@SaleWt,@EntryBy,@sgstrt ,@cgstrt ,@igstrt ,@saletypNew  ,@roff ,@gstdestncd ,@PartyGstCd )"
                Dim cmd11 = New SqlCommand(sSQL11, conn)
                cmd11.Parameters.AddWithValue("@CrDrRem", Trim(txtcrdrrem.Text))
                cmd11.Parameters.AddWithValue("@invtyp", invtyp)
                cmd11.Parameters.AddWithValue("@PrNm", PrNm)
                cmd11.Parameters.AddWithValue("@supfrm", supfrm)
                cmd11.Parameters.AddWithValue("@GSTCd", GSTCd)
                cmd11.Parameters.AddWithValue("@mobno", mobno)
                cmd11.Parameters.AddWithValue("@emailoff", emailoff)
                cmd11.Parameters.AddWithValue("@AddLn1", AddLn1)
                cmd11.Parameters.AddWithValue("@AddLn2", AddLn2)
                cmd11.Parameters.AddWithValue("@city", city)
                cmd11.Parameters.AddWithValue("@bstate", bstate)
                cmd11.Parameters.AddWithValue("@pincd", pincd)
                cmd11.Parameters.AddWithValue("@shipstatenm", Trim(cbshipstate.Text))
                cmd11.Parameters.AddWithValue("@shipgstno", Trim(txtshipgstcd.Text))
                ' Val turns the chosen state's value into a number, and gives 0 when no state is
                ' picked.
                cmd11.Parameters.AddWithValue("@ShipStCd", Val(cbshipstate.SelectedValue))

                cmd11.Parameters.AddWithValue("@ShipPinCd", Trim(txtshippincd.Text))
                cmd11.Parameters.AddWithValue("@ShipLegalNm", Trim(txtshiplegalnm.Text))
                cmd11.Parameters.AddWithValue("@ShippAdd1", Trim(txtShipadd.Text))
                cmd11.Parameters.AddWithValue("@ShippAdd2", Trim(txtshipadd2.Text))
                cmd11.Parameters.AddWithValue("@ShipCity", UCase(Trim(txtshipcity.Text)))
                cmd11.Parameters.AddWithValue("@ShipTradeNm", Trim(txtshiptradenm.Text))
                cmd11.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))
                cmd11.Parameters.AddWithValue("@trdtid", trdtId)
                ' The date is stored as text in the invariant culture, so month names do not
                ' depend on the machine's language settings.
                cmd11.Parameters.AddWithValue("@ENTRYDt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
                cmd11.Parameters.AddWithValue("@deladd1", Trim(txtShipadd.Text))
                cmd11.Parameters.AddWithValue("@deladd2", Trim(txtshipcity.Text))
                cmd11.Parameters.AddWithValue("@sgstrt", Trim(lblsgst.Text))
                cmd11.Parameters.AddWithValue("@cgstrt", Trim(lblcgst.Text))
                cmd11.Parameters.AddWithValue("@igstrt", Trim(lbligst.Text))
                cmd11.Parameters.AddWithValue("@saletypNew", Trim(lblsaletypLoctn.Text))
                cmd11.Parameters.AddWithValue("@roff", Val(lblroff.Text))
                cmd11.Parameters.AddWithValue("@gstdestncd", lblgststcd.Text)
                cmd11.Parameters.AddWithValue("@PartyGstCd", txtbuygstcd.Text)


                cmd11.Parameters.AddWithValue("@loctn", Trim(cmbloctn.Text))
                cmd11.Parameters.AddWithValue("@emptywt", Val(txtemptwt.Text))
                ' The gross weight is worked out rather than read from lblgrosswt. For example, an
                ' empty weight of 12 plus a sale weight of 8 gives 20.
                cmd11.Parameters.AddWithValue("@grosswt", Val(txtemptwt.Text) + Val(txtwt.Text))
                cmd11.Parameters.AddWithValue("@saleunit", Trim(cmbWt.Text))
                cmd11.Parameters.AddWithValue("@saletyp", Trim(lblsaletypLoctn.Text))
                cmd11.Parameters.AddWithValue("@InvoiceNo", Trim(txtInvNo.Text))
                cmd11.Parameters.AddWithValue("@vehno", Trim(txtvehno.Text))
                cmd11.Parameters.AddWithValue("@EntryBy", username)

                cmd11.Parameters.AddWithValue("@BuyNo", Val(cmbBuyer.SelectedValue))
                cmd11.Parameters.AddWithValue("@TaxNo", Val(cmbTax.SelectedValue))
                cmd11.Parameters.AddWithValue("@Taxrt", Val(tbTaxRt.Text))
                cmd11.Parameters.AddWithValue("@MatNo", Val(cmbMatrl.SelectedValue))
                cmd11.Parameters.AddWithValue("@MatRt", Val(tbrt.Text))
                cmd11.Parameters.AddWithValue("@SaleWt", Val(txtwt.Text))

                ' Each command must be given the transaction, because SqlClient refuses to run a
                ' command on a connection that has an open transaction unless it is enlisted.
                cmd11.Transaction = tran
                cmd11.ExecuteNonQuery()

                Dim sSQL112 As String = ""
                ' Deleting before inserting replaces any saved shipping details for this
                ' destination and buyer with the ones just entered, all inside the same
                ' transaction.
                sSQL112 = "delete from tblshipsupdet where  destntn=@destntn and buyid=@BuyId"
                Dim cmd112 = New SqlCommand(sSQL112, conn)
                cmd112.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))
                cmd112.Parameters.AddWithValue("@BuyId", Val(cmbBuyer.SelectedValue))
                cmd112.Transaction = tran
                cmd112.ExecuteNonQuery()
                Dim sSQL111 As String = ""
                sSQL111 = "insert into tblshipsupdet (ShipStNm,shipgstno,ShipLegalNm,ShipTradeNm,ShippAdd1,ShippAdd2,ShipCity,ShipPinCd,ShipStCd,destntn,buyid) values (@ShipStNm,@shipgstno,@ShipLegalNm,@ShipTradeNm,@ShippAdd1,@ShippAdd2,@ShipCity,@ShipPinCd,@ShipStCd,@destntn,@BuyId)"
                Dim cmd111 = New SqlCommand(sSQL111, conn)

                cmd111.Parameters.AddWithValue("@ShipStNm", Trim(cbshipstate.Text))
                cmd111.Parameters.AddWithValue("@shipgstno", Trim(txtshipgstcd.Text))
                cmd111.Parameters.AddWithValue("@BuyId", Val(cmbBuyer.SelectedValue))
                cmd111.Parameters.AddWithValue("@ShipStCd", Val(cbshipstate.SelectedValue))

                cmd111.Parameters.AddWithValue("@ShipPinCd", Trim(txtshippincd.Text))
                cmd111.Parameters.AddWithValue("@ShipLegalNm", Trim(txtshiplegalnm.Text))
                cmd111.Parameters.AddWithValue("@ShippAdd1", Trim(txtShipadd.Text))
                cmd111.Parameters.AddWithValue("@ShippAdd2", Trim(txtshipadd2.Text))
                cmd111.Parameters.AddWithValue("@ShipCity", UCase(Trim(txtshipcity.Text)))
                cmd111.Parameters.AddWithValue("@ShipTradeNm", Trim(txtshiptradenm.Text))
                cmd111.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))
                cmd111.Transaction = tran
                cmd111.ExecuteNonQuery()

                ' The commit has to come before the lookups below, because they read the new row
                ' over conn2, a separate connection that would not see uncommitted data.
                tran.Commit()
                If conn.State = ConnectionState.Open Then conn.Close()

                ' The lookup, the call to auth_token and the report only run when GSTCd is exactly
                ' 15 characters long. Otherwise the note is saved without them.
                If GSTCd.Length = 15 Then
                    Try

                        ' Finds the serial of the row just committed by its trdtId, and also sets
                        ' invidnew, which generate_IRN_QR then uses.
                        Dim idnew As Integer = getsaleid()

                        Dim irnno As String = generate_IRN_QR()

                        Using crp As New EInvPCDN
                        Dim da3 As SqlDataAdapter
                        Dim ds39 As New DataSet1
                        ds39.EnforceConstraints = False
                        ' The query joins idnew into the text, and the report data is read from
                        ' the view for that token number.
                        da3 = New SqlDataAdapter("Select  * from vw_prQrCodeEinvDet where tknno=" & idnew & "", conn2)

                        da3.SelectCommand.CommandTimeout = 500
                        da3.Fill(ds39, "vw_prQrCodeEinvDet")
                        da3.Dispose()

                        crp.SetDataSource(ds39)

                        ' Prints three collated copies. Start and end pages of 0 print every page.
                        crp.PrintToPrinter(3, True, 0, 0)
                        End Using
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try

                End If

                MsgBox("Sale Saved Successfully")
                Try

                    msg = "Do you want to Print Invoice?"
                    style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
                    title = "MsgBox Demonstration"

                    response = MsgBox(msg, style, title)
                    ' Yes prints the invoice and then offers the weight slip. Cancel goes straight
                    ' to the weight slip question. No skips both printouts.
                    If response = vbYes Then
                        Run()
                        msg = "Do you want to Print Wt Slip?"
                        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
                        title = "MsgBox Demonstration"

                        response = MsgBox(msg, style, title)
                        If response = vbYes Then
                            Run3()


                        ElseIf response = vbCancel Then
                        End If
                    ElseIf response = vbCancel Then
                        msg = "Do you want to Print Wt Slip?"
                        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question
                        title = "MsgBox Demonstration"

                        response = MsgBox(msg, style, title)
                        If response = vbYes Then
                            Run3()

                        ElseIf response = vbCancel Then
                        End If
                    End If
                    ' Clears the fields for the next entry. The buyer, the material, the tax and
                    ' the shipping fields are kept.
                    txtvehno.Text = ""
                    txtwt.Text = ""
                    txtInvNo.Text = ""
                    txtemptwt.Text = ""
                    lblamt.Text = ""
                    lblgrosswt.Text = ""
                    bindgridsales()
                Catch ex As Exception
                    MsgBox(ex.Message)

                End Try

            Catch ex As Exception
                ' Undoes the inserts and the delete when any of them fails, then shows the
                ' error and leaves the form unchanged.
                tran.Rollback()
                If conn.State = ConnectionState.Open Then conn.Close()

                MsgBox(ex.Message)

                Exit Sub
            End Try

            If conn.State = ConnectionState.Open Then conn.Close()


            Try

                ' Any error from maxinvid is ignored, so the save counts as finished even if this
                ' step fails.
                maxinvid()
            Catch ex As Exception

            End Try

            txtvehno.Text = ""
            txtwt.Text = ""
            txtInvNo.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Reads the first row whose trdtid matches and returns column 0, snosale. The value is also
    ''' left in invidnew and snoinv.
    ''' </summary>
    Function getsaleid() As Integer

        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmdsql = New SqlCommand("Select snosale,invidnew from tbl_saleDataMast where  trdtid=@trdtid", conn2)
            cmdsql.Parameters.Add(New SqlParameter("@trdtid", trdtId))
            conn2.Open()
            DataReader = cmdsql.ExecuteReader()
            If DataReader.Read Then



                ' A serial that is not positive sets invidnew to 0. If no row matches, invidnew
                ' keeps whatever value it had before.
                If DataReader.Item(0) > 0 Then
                    invidnew = DataReader.Item(0)
                    snoinv = DataReader.Item(0)

                Else
                    invidnew = 0


                End If

            End If

            If conn2.State = ConnectionState.Open Then conn2.Close()

            Return invidnew
        Catch ex As Exception
            ' A failed lookup is passed on to the caller, with the connection closed.
            If conn2.State = ConnectionState.Open Then conn2.Close()
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Repeats the lookup by trdtId to set invidnew, then totals that note's lines into shared
    ''' amount variables. It then sends the detail rows with PWdLsc to invoice_api_test.auth_token
    ''' and returns the string that call gives back.
    ''' </summary>
    Public Function generate_IRN_QR() As String

        Dim idinvN As Integer

        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmdsql = New SqlCommand("Select snosale,invidnew from tbl_saleDataMast where  trdtid=@trdtid", conn2)
            cmdsql.Parameters.Add(New SqlParameter("@trdtid", trdtId))
            conn2.Open()
            DataReader = cmdsql.ExecuteReader()
            If DataReader.Read Then



                If DataReader.Item(0) > 0 Then
                    invidnew = DataReader.Item(0)
                    snoinv = DataReader.Item(0)
                    idinvN = DataReader.Item(1)

                Else
                    invidnew = 0


                End If

            End If

            If conn2.State = ConnectionState.Open Then conn2.Close()
        Catch ex As Exception
            ' A failed lookup is passed on to the caller, with the connection closed.
            If conn2.State = ConnectionState.Open Then conn2.Close()
            Throw
        End Try

        If conn.State = ConnectionState.Open Then conn.Close()
        ' The totals are reset first, so values from an earlier note never carry over, even when
        ' the read below fails.
        totsalewt = 0
        InvIGSTAmt = 0
        InvTcsTAmt = 0
        InvCGSTAmt = 0
        InvSGSTAmt = 0
        totInvAmtwithTax = 0
        totInvAssVal = 0

        If conn2.State = ConnectionState.Open Then conn2.Close()

        ' SUM with no GROUP BY always returns one row, and isnull turns a missing total into 0. So
        ' a note with no lines still reads as all zeros. InvTcsAmt is always 0 here.
        cmd2 = New SqlCommand("select 0 as InvTcsAmt,isnull(sum(salewtamt),0) as amtaftd,isnull(sum(invamtaftroff),0) as amtafttax,isnull(sum(salewt),0) as TotWt,round(isnull(sum(igstamt),0),2) as InvIGSTAmt,round(isnull(sum(cgstamt),0),2) as InvCGSTAmt,round(isnull(sum(sgstamt),0),2)as InvSGSTAmt from vw_saledetgst where snosale=" & invidnew & "", conn2)


        conn2.Open()
        dr = cmd2.ExecuteReader() 'Create Reader


        If dr.Read() Then

            ' Each field has its own Try, so a value that cannot be converted falls back to 0 on
            ' its own without losing the other totals.
            Try
                InvTcsTAmt = dr.Item("InvTcsAmt")
            Catch ex As Exception
                InvTcsTAmt = 0
            End Try
            Try
                totInvAssVal = dr.Item("amtaftd")
            Catch ex As Exception
                totInvAssVal = 0
            End Try
            Try
                totInvAmtwithTax = dr.Item("amtafttax")
            Catch ex As Exception
                totInvAmtwithTax = 0
            End Try
            Try
                totsalewt = dr.Item("TotWt")
            Catch ex As Exception
                totsalewt = 0
            End Try
            Try
                InvIGSTAmt = dr.Item("InvIGSTAmt")
            Catch ex As Exception
                InvIGSTAmt = 0
            End Try
            Try
                InvCGSTAmt = dr.Item("InvCGSTAmt")
            Catch ex As Exception
                InvCGSTAmt = 0
            End Try
            Try
                InvSGSTAmt = dr.Item("InvSGSTAmt")
            Catch ex As Exception
                InvSGSTAmt = 0
            End Try

        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()

        Dim qcoderesult As String = ""
        Dim dt As New DataTable
        Dim invapilocal As New invoice_api_test
        ' The detail rows are read for the invidnew set by the lookup above, so this call has to
        ' come after it.
        Dim salesdata = GetSalesDataeinv()
        qcoderesult = invapilocal.auth_token(PWdLsc, salesdata)
        Return qcoderesult

    End Function

    ''' <summary>
    ''' Returns a DataSet with one table, "SalesData", holding every vw_saledetgst row for invidnew.
    ''' RowSno numbers those rows from 1.
    ''' </summary>
    Private Function GetSalesDataeinv() As Object
        Dim ds As New DataSet()

        ' Adjust the query to filter by the specific invoice number
        Dim sqlQuery As String = "SELECT ROW_NUMBER() OVER (ORDER BY snosale) AS RowSno,* from [vw_saledetgst] where snosale=@snosale"

        ' conn2 is not opened here. The data adapter opens a closed connection for Fill and closes
        ' it again afterwards.
        Dim salesCommand = New SqlCommand(sqlQuery, conn2)

        ' Create an SqlDataAdapter with the command
        Dim dataAdapter = New SqlDataAdapter(salesCommand)

        ' Add parameters to the command
        salesCommand.Parameters.AddWithValue("@snosale", invidnew)

        ' Fill the dataset with data
        dataAdapter.Fill(ds, "SalesData")

        ' Dispose of the data adapter and command objects when done
        dataAdapter.Dispose()
        ' Only the command and the adapter are disposed. The filled DataSet stays usable after
        ' they are gone.
        salesCommand.Dispose()

        ' Return the dataset containing the sales data
        Return ds
    End Function

End Class
