' Records a weighbridge sale against an incoming token and keeps the invoice amount and its
' round-off in step with the weight and rates typed in. btnSave_Click checks the inputs, submits
' the weighment to WeighbridgeApiService, and then writes the sale row and the tared flag in one
' transaction on conn. For buyers with a 15-character GST code it then produces and prints the
' e-invoice through getsaleid and generate_IRN_QR. The shared fields trdtId, invidnew and username
' link these steps, so getsaleid must run before generate_IRN_QR and GetSalesDataeinv. The
' connections conn and conn2 are closed before each use and reopened, so each step starts on a
' closed connection.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Partial Public Class EnterSale
    Inherits System.Windows.Forms.Form



    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The save goes ahead only when isactiveuser is exactly "yes"; any other text, including
        ' "Yes", stops here.
        If isactiveuser = "yes" Then

        Else
            MsgBox("User Not Active")
            Exit Sub
        End If
        If cmbloctn.SelectedIndex = -1 Then
            MsgBox("Select Location")
            Exit Sub
        End If
        invtyp = "INV"
        ' This value is replaced on the next line straight away.
        trdtId = Now


        ' The key joins the minute, the tick count and the host name, so two saves from one
        ' machine in the same minute still get different keys. getsaleid later finds the inserted
        ' row through this key.
        trdtId = Now.ToString("dd/MMM/yyHH:mm") & "  " & DateTime.Now.Ticks & " " & Dns.GetHostName

        If Microsoft.VisualBasic.Val(txtemptwt.Text) = 0 Then
            MsgBox("Enter Empty Weight")
            Exit Sub

        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If


        msg = "Sure to Save Sale ?"
        style = MsgBoxStyle.YesNoCancel Or
                 MsgBoxStyle.Question
        title = "MsgBox Demonstration"
        ' Any answer except Yes skips the save, but the vehicle, weight and invoice boxes are
        ' still cleared at the end of the method.
        response = MsgBox(msg, style, title)



        Dim OutImgPath1 As String = ""
        Dim OutImgPath2 As String = ""

        Dim txtempwt1 As Double = 0
        Dim grosswt1 As Double = 0
        Dim txtgrosswt As Double = 0

        If response = MsgBoxResult.Yes Then
            Try

                ' SelectedIndex is -1 when nothing is chosen, so each combo must have an item
                ' selected. The same message is shown whether the check fails or throws.
                If cmbBuyer.SelectedIndex = -1 Or cmbMatrl.SelectedIndex = -1 Or cmbTax.SelectedIndex = -1 Then
                    MsgBox("Select Buyer/Tax/Material")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Select Buyer/Tax/Material")
                Exit Sub
            End Try
            Try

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

                ' Val returns 0 for blank or non-numeric text, so a rate of "abc" is refused the
                ' same way as an empty box.
                If Microsoft.VisualBasic.Val(tbrt.Text) = 0 Or Microsoft.VisualBasic.Val(tbTaxRt.Text) = 0 Then
                    MsgBox("Enter Tax Rate/Material Rate")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Enter Tax Rate/Material Rate")
                Exit Sub
            End Try

            If Microsoft.VisualBasic.Val(txtwt.Text) = 0 Then
                MsgBox("Enter Weight")
                Exit Sub
            End If
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If

            ' The out images are stored before the API call and the insert. Missing entries in the
            ' returned array become empty paths.
            Dim imageResults As String() = SaveEnterSaleOutImagesToPositron()
            OutImgPath1 = If(imageResults.Length > 0, imageResults(0), "")
            OutImgPath2 = If(imageResults.Length > 1, imageResults(1), "")
            ' Val reads the leading number of the gross weight label and the weight box, and
            ' gives 0 for blank text.
            txtempwt1 = Microsoft.VisualBasic.Val(txtemptwt.Text)
            grosswt1 = Microsoft.VisualBasic.Val(lblgrosswt.Text)
            txtgrosswt = Microsoft.VisualBasic.Val(txtwt.Text)

            Try
                ' Nothing reaches the database until the weighment API accepts the data. A reply
                ' containing "ER011", whether in the response text or in an exception message, is
                ' let through like a success. Any other reply without "SUCCESS" ends the save.
                LoadWeighbridgeSettings()
                Dim submitResponse As String = WeighbridgeApiService.SubmitWeighmentData(BuildCurrentWeighmentPayload())
                MessageBox.Show("Submit weighment response: " & submitResponse)
                If submitResponse Is Nothing Then
                    Throw New Exception("Empty API response")
                ElseIf submitResponse.Contains("ER011") Then
                ElseIf Not submitResponse.Contains("SUCCESS") Then
                    MessageBox.Show("API Error: " & submitResponse)

                    Exit Sub
                End If
            Catch ex As Exception
                If ex.Message.Contains("ER011") Then
                Else
                    MessageBox.Show("Submit weighment error: " & ex.Message)
                    Exit Sub
                End If
            End Try


            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            ' ISNULL turns a null flag into empty text. A token with no matching row gives Nothing
            ' from ExecuteScalar, which Convert.ToString also makes empty, so only a stored "yes"
            ' (in any case, with spaces trimmed) blocks a second save of the same token.
            Dim cmda As New SqlClient.SqlCommand("SELECT ISNULL(tared,'') FROM tbl_saleDataMastIn WHERE sno=@sno  and username=@username", conn)
            cmda.Parameters.AddWithValue("@sno", cbtkn.SelectedValue)
            cmda.Parameters.AddWithValue("@username", If(username, ""))
            conn.Open()
            Dim taredstatus As String = Convert.ToString(cmda.ExecuteScalar())
            If LCase(Trim(taredstatus)) = "yes" Then
                MessageBox.Show("Already Tared.")
                conn.Close()
                Exit Sub
            End If
            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
            Dim dbTransaction As SqlClient.SqlTransaction = Nothing

            conn.Open()
            ' The insert and the tared update both run on this transaction, so a failure in either
            ' one leaves neither in the table.
            dbTransaction = conn.BeginTransaction()

            Try

                Dim qry As String = ""

                ' The seller and party columns (PrNm, supfrm, GSTCd, AddLn1 and the rest) come
                ' from shared fields filled elsewhere. The ship-to and weight columns come from
                ' this form's controls.
                qry = "insert into tbl_saleDataMast (Username,InSno,OutImgPath1,OutImgPath2,invtyp,shipstatenm,ShippAdd2,PrNm,supfrm ,GSTCd ,mobno,emailoff ,AddLn1,AddLn2 ,city,bstate ,pincd,shipgstno ,ShipLegalNm ,ShipTradeNm ,ShippAdd1 ,ShipCity ,destntn ,ShipPinCd ,ShipStCd ,trdtid,deladd1,deladd2,ENTRYDt,loctn,emptywt,grosswt,saletyp,saleunit,vehno,InvoiceNo,BuyNo,TaxNo,Taxrt,MatNo,MatRt,SaleWt,EntryBy,sgstrt ,cgstrt ,igstrt ,saletypNew ,roff ,gstdestncd ,PartyGstCd ) values (@username,@InSno,@OutImgPath1,@OutImgPath2,@invtyp,@shipstatenm,@ShippAdd2,@PrNm,@supfrm ,@GSTCd ,@mobno,@emailoff ,@AddLn1,@AddLn2 ,@city,@bstate ,@pincd,@shipgstno ,@ShipLegalNm ,@ShipTradeNm ,@ShippAdd1 ,@ShipCity ,@destntn ,@ShipPinCd ,@ShipStCd ,@trdtid,@deladd1,@deladd2,@ENTRYDt,@loctn,@emptywt,@grosswt,@saletyp,@saleunit,@vehno,@InvoiceNo,@BuyNo,@TaxNo,@Taxrt,@MatNo,@MatRt,@SaleWt,@EntryBy,@sgstrt ,@cgstrt ,@igstrt ,@saletypNew  ,@roff ,@gstdestncd ,@PartyGstCd )"

                Dim cmd As New SqlCommand(qry, conn)

                cmd.Parameters.AddWithValue("@InSno", cbtkn.SelectedValue)
                cmd.Parameters.AddWithValue("@OutImgPath2", OutImgPath2)
                cmd.Parameters.AddWithValue("@OutImgPath1", OutImgPath1)


                cmd.Parameters.AddWithValue("@Username", username)
                cmd.Parameters.AddWithValue("@invtyp", invtyp)
                cmd.Parameters.AddWithValue("@PrNm", PrNm)
                cmd.Parameters.AddWithValue("@supfrm", supfrm)

                cmd.Parameters.AddWithValue("@GSTCd", GSTCd)
                cmd.Parameters.AddWithValue("@mobno", mobno)

                cmd.Parameters.AddWithValue("@emailoff", emailoff)

                cmd.Parameters.AddWithValue("@AddLn1", AddLn1)
                cmd.Parameters.AddWithValue("@AddLn2", AddLn2)

                cmd.Parameters.AddWithValue("@city", city)
                cmd.Parameters.AddWithValue("@bstate", bstate)
                cmd.Parameters.AddWithValue("@pincd", pincd)

                cmd.Parameters.AddWithValue("@shipstatenm", Trim(cbshipstate.Text))
                cmd.Parameters.AddWithValue("@shipgstno", Trim(txtshipgstcd.Text))

                ' Val reads the leading number of the selected state value, so a missing selection
                ' is stored as 0.
                cmd.Parameters.AddWithValue("@ShipStCd", Val(cbshipstate.SelectedValue))
                cmd.Parameters.AddWithValue("@ShipPinCd", Trim(txtshippincd.Text))
                cmd.Parameters.AddWithValue("@ShipLegalNm", Trim(txtshiplegalnm.Text))
                cmd.Parameters.AddWithValue("@ShippAdd1", Trim(txtShipadd.Text))
                cmd.Parameters.AddWithValue("@ShippAdd2", Trim(txtshipadd2.Text))
                cmd.Parameters.AddWithValue("@ShipCity", UCase(Trim(txtshipcity.Text)))
                cmd.Parameters.AddWithValue("@ShipTradeNm", Trim(txtshiptradenm.Text))

                cmd.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))
                cmd.Parameters.AddWithValue("@trdtid", trdtId)
                ' The entry date is stored as text such as "dd/MMM/yy". The invariant culture
                ' keeps the month abbreviation the same whatever the machine's regional settings.
                cmd.Parameters.AddWithValue("@ENTRYDt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
                ' The delivery lines repeat the ship-to address and city; deladd2 keeps the city's
                ' case, while ShipCity is upper-cased.
                cmd.Parameters.AddWithValue("@deladd1", Trim(txtShipadd.Text))
                cmd.Parameters.AddWithValue("@deladd2", Trim(txtshipcity.Text))


                cmd.Parameters.AddWithValue("@sgstrt", Trim(lblsgst.Text))
                cmd.Parameters.AddWithValue("@cgstrt", Trim(lblcgst.Text))
                cmd.Parameters.AddWithValue("@igstrt", Trim(lbligst.Text))
                cmd.Parameters.AddWithValue("@saletypNew", Trim(lblsaletypLoctn.Text))
                ' The round-off is the value calcamt last wrote to lblroff.
                cmd.Parameters.AddWithValue("@roff", Microsoft.VisualBasic.Val(lblroff.Text))
                cmd.Parameters.AddWithValue("@gstdestncd", lblgststcd.Text)
                cmd.Parameters.AddWithValue("@PartyGstCd", txtbuygstcd.Text)

                cmd.Parameters.AddWithValue("@loctn", Trim(cmbloctn.Text))

                ' Empty weight comes from the empty-weight box, gross weight from the gross label,
                ' and SaleWt from the weight box, all read with Val before the transaction began.
                cmd.Parameters.AddWithValue("@emptywt", txtempwt1)
                cmd.Parameters.AddWithValue("@grosswt", grosswt1)

                cmd.Parameters.AddWithValue("@saleunit", Trim(cmbWt.Text))
                ' saletyp and saletypNew both take the same label text.
                cmd.Parameters.AddWithValue("@saletyp", Trim(lblsaletypLoctn.Text))
                cmd.Parameters.AddWithValue("@InvoiceNo", Trim(txtInvNo.Text))
                cmd.Parameters.AddWithValue("@vehno", Trim(txtvehno.Text))

                cmd.Parameters.AddWithValue("@EntryBy", username)
                cmd.Parameters.AddWithValue("@BuyNo", Microsoft.VisualBasic.Val(cmbBuyer.SelectedValue))
                cmd.Parameters.AddWithValue("@TaxNo", Microsoft.VisualBasic.Val(cmbTax.SelectedValue))
                cmd.Parameters.AddWithValue("@Taxrt", Microsoft.VisualBasic.Val(tbTaxRt.Text))
                cmd.Parameters.AddWithValue("@MatNo", Microsoft.VisualBasic.Val(cmbMatrl.SelectedValue))
                cmd.Parameters.AddWithValue("@MatRt", Microsoft.VisualBasic.Val(tbrt.Text))


                cmd.Parameters.AddWithValue("@SaleWt", txtgrosswt)

                cmd.Transaction = dbTransaction
                cmd.ExecuteNonQuery()


                Dim qry1 As String = ""

                ' Marking the incoming record as tared is what the check before the transaction
                ' relies on to refuse a repeat save.
                qry1 = "update tbl_saleDataMastIn set tared='yes' where sno=@sno and username=@username"

                Dim cmd123 As New SqlCommand(qry1, conn)

                cmd123.Parameters.AddWithValue("@sno", cbtkn.SelectedValue)
                cmd123.Parameters.AddWithValue("@username", If(username, ""))

                cmd123.Transaction = dbTransaction
                cmd123.ExecuteNonQuery()

                ' After Commit the transaction's Connection becomes Nothing, so an error raised
                ' later in this block is reported without a rollback and the saved sale stays.
                dbTransaction.Commit()


                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If

                ' Only a 15-character party GST code takes the e-invoice path. Errors inside it
                ' are shown but do not undo the committed sale.
                If GSTCd.Length = 15 Then
                    Try
                        ' getsaleid sets invidnew from the row just inserted, and generate_IRN_QR
                        ' then totals and submits that same sale.
                        Dim idnew As Integer = getsaleid()
                        Dim irnno As String = generate_IRN_QR()
                        Dim crp As New EInvP
                        Dim ds39 As New DataSet1
                        ds39.EnforceConstraints = False
                        Dim da3 As New SqlDataAdapter("Select * from vw_prQrCodeEinvDet where snoinv=@snoinv", conn2)
                        da3.SelectCommand.Parameters.AddWithValue("@snoinv", idnew)
                        da3.Fill(ds39, "vw_prQrCodeEinvDet")
                        da3.Dispose()
                        crp.SetDataSource(ds39)
                        ' Sends three copies to the printer, collated, with 0 and 0 for the start
                        ' and end page.
                        crp.PrintToPrinter(3, True, 0, 0)
                        crp.Close()
                        crp.Dispose()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                End If
                MsgBox("Sale Saved Successfully")
                If conn2.State = ConnectionState.Open Then
                    conn2.Close()
                End If
                ' Takes the highest sale number for this buyer and user into invidnew and
                ' invidsnosale, overwriting what getsaleid set. When that number is not above
                ' zero, both fields are set to 0.
                cmdsql = New SqlClient.SqlCommand("Select max(snosale) from tbl_saleDataMast where  buyno=@KaantaNo and username=@username", conn2)
                cmdsql.Parameters.Add(New SqlClient.SqlParameter("@kaantano", cmbBuyer.SelectedValue))
                cmdsql.Parameters.AddWithValue("@username", If(username, ""))
                conn2.Open()
                DataReader = cmdsql.ExecuteReader()
                If DataReader.Read() Then
                    If DataReader(0) > 0 Then
                        invidnew = DataReader(0)
                        invidsnosale = DataReader(0)
                    Else
                        invidnew = 0
                        invidsnosale = 0
                    End If
                End If
                If conn2.State = ConnectionState.Open Then
                    conn2.Close()
                End If
                Try

                    msg = "Do you want to Print Invoice?"
                    style = MsgBoxStyle.YesNoCancel Or
                            MsgBoxStyle.Question
                    title = "MsgBox Demonstration"
                    response = MsgBox(msg, style, title)
                    If response = MsgBoxResult.Yes Then

                        Run()
                    End If

                    msg = "Do you want to Print WtSLip?"
                    style = MsgBoxStyle.YesNoCancel Or
                               MsgBoxStyle.Question
                    title = "MsgBox Demonstration"
                    response = MsgBox(msg, style, title)
                    If response = MsgBoxResult.Yes Then
                        Dim appPath1 As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
                        Dim reportgstwtslipsalenew As New Microsoft.Reporting.WinForms.LocalReport
                        ' The report layout file is looked up in the folder of the running
                        ' executable.
                        Dim rptLayoutFile2 As String = System.IO.Path.Combine(appPath1, "wtslipsales.rdlc")

                        reportgstwtslipsalenew.ReportPath = System.IO.Path.Combine(appPath1, "wtslipsales.rdlc")

                        If conn2.State = ConnectionState.Open Then
                            conn2.Close()
                        End If
                        reportgstwtslipsalenew.DataSources.Clear()

                        ' The dataset name "dswtslip" has to match the name the RDLC layout uses
                        ' for its data source. Only the first table of GetSalesData is bound.
                        reportgstwtslipsalenew.DataSources.Add(New ReportDataSource("dswtslip", GetSalesData.Tables(0)))
                        Export(reportgstwtslipsalenew)
                        ' The page index is reset after Export so that Print begins at the first
                        ' rendered page.
                        m_currentPageIndex = 0
                        Print()
                    ElseIf response = MsgBoxResult.Cancel Then
                    End If


                    ' Clearing the inputs also clears lblamt and lblgrosswt. Clearing txtwt fires
                    ' txtwt_TextChanged and recalculates the amount.
                    txtvehno.Text = ""
                    txtwt.Text = ""
                    txtInvNo.Text = ""
                    txtemptwt.Text = ""

                    lblamt.Text = ""
                    lblgrosswt.Text = ""

                    cmbloctn.SelectedIndex = -1
                    Try

                    Catch ex As Exception
                    End Try
                    ' The grid is refreshed after the clear so it shows the new sale at the top.
                    bindgridsales()

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try


            Catch ex As Exception
                ' Rolls back only while the transaction is still attached to a connection, which
                ' is the case when the failure happened before Commit.
                If dbTransaction.Connection IsNot Nothing Then dbTransaction.Rollback()
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                MsgBox(ex.Message)
                Exit Sub
            End Try

            If conn.State = ConnectionState.Open Then
                conn.Close()
            End If
            Try
                ' Errors from maxinvid are ignored, so the save still counts as finished.
                maxinvid()
            Catch ex As Exception
            End Try
        End If

        ' Reached both after a completed save and after a No or Cancel at the first prompt.
        txtvehno.Text = ""
        txtwt.Text = ""
        txtInvNo.Text = ""

    End Sub
    ''' <summary>
    ''' Finds the row saved under the current trdtId and user and returns its snosale, also storing
    ''' it in invidnew and snoinv. If no row matches, invidnew keeps its earlier value and that
    ''' value is returned. If a step throws, the code jumps to hh, closes conn2 and returns 0.
    ''' </summary>
    Public Function getsaleid() As Integer
        Try
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
            cmdsql = New SqlClient.SqlCommand("Select snosale,invidnew from tbl_saleDataMast where  trdtid=@trdtid and username=@username", conn2)
            cmdsql.Parameters.Add(New SqlClient.SqlParameter("@trdtid", trdtId))
            cmdsql.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            DataReader = cmdsql.ExecuteReader()
            If DataReader.Read() Then
                ' A row whose number is not above zero resets invidnew to 0 but leaves snoinv
                ' unchanged.
                If DataReader(0) > 0 Then
                    invidnew = DataReader(0)
                    snoinv = DataReader(0)
                Else
                    invidnew = 0
                End If
            End If
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
            getsaleid = invidnew
        Catch ex As Exception
            GoTo hh
        End Try
        Exit Function
hh:
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If

    End Function
    ''' <summary>
    ''' Sums the sale invidnew (set by getsaleid) into the e-invoice totals and generates its IRN
    ''' and QR through invoice_api_test; returns its "QR%invoice%IRN%errors" text.
    ''' </summary>
    Public Function generate_IRN_QR() As String
        ' The totals are reset first, so a sale with no detail rows reports zeros and not the
        ' previous sale's figures.
        totsalewt = 0
        InvIGSTAmt = 0
        InvTcsTAmt = 0
        InvCGSTAmt = 0
        InvSGSTAmt = 0
        totInvAmtwithTax = 0
        totInvAssVal = 0
        If conn2.State = ConnectionState.Open Then conn2.Close()
        ' ISNULL makes an empty sum 0. The TCS amount is always 0, and the tax sums are rounded to
        ' two places in SQL.
        cmd2 = New SqlCommand("select 0 as InvTcsAmt,isnull(sum(salewtamt),0) as amtaftd,isnull(sum(invamtaftroff),0) as amtafttax,isnull(sum(salewt),0) as TotWt,round(isnull(sum(igstamt),0),2) as InvIGSTAmt,round(isnull(sum(cgstamt),0),2) as InvCGSTAmt,round(isnull(sum(sgstamt),0),2) as InvSGSTAmt from vw_saledetgst where snosale=@snosale", conn2)
        cmd2.Parameters.AddWithValue("@snosale", invidnew)
        conn2.Open()
        dr = cmd2.ExecuteReader()
        If dr.Read() Then
            InvTcsTAmt = dr.Item("InvTcsAmt")
            totInvAssVal = dr.Item("amtaftd")
            totInvAmtwithTax = dr.Item("amtafttax")
            totsalewt = dr.Item("TotWt")
            InvIGSTAmt = dr.Item("InvIGSTAmt")
            InvCGSTAmt = dr.Item("InvCGSTAmt")
            InvSGSTAmt = dr.Item("InvSGSTAmt")
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Dim invapilocal As New invoice_api_test
        ' PWdLsc and the dataset from GetSalesDataeinv go to auth_token, whose text is returned
        ' unchanged.
        Return invapilocal.auth_token(PWdLsc, GetSalesDataeinv())
    End Function

    Private Function GetSalesDataeinv() As Object
        Dim ds As New DataSet

        ' Each detail row of the sale gets a running number and the seller's fields as fixed
        ' columns, followed by every column of vw_saledetgst, filtered on invidnew and the current
        ' user.
        Dim cmdstr = "SELECT ROW_NUMBER() OVER (ORDER BY snosale) AS RowSno," & "@OurLegalNm  as [OurLegalNm]," &
            "      @OurAdd1 as [OurAdd1]," & "@OurAdd2 as [OurAdd2]," & "@OurPinCd   as [OurPinCd]," & "@OurPh as [OurPh]," & "@OurGStNo as [OurGStNo]  ,* from [vw_saledetgst] where snosale=@snosale and username=@username"
        Dim sqlcmd As New SqlClient.SqlCommand(cmdstr, conn2)
        Dim sqlDa As New SqlClient.SqlDataAdapter(sqlcmd)
        ' Appending "" sends a seller field that is Nothing as empty text.
        sqlcmd.Parameters.AddWithValue("@OurLegalNm", OurLegalNmPr & "")
        sqlcmd.Parameters.AddWithValue("@OurAdd1", ouradd1pr & "")
        sqlcmd.Parameters.AddWithValue("@OurAdd2", ouradd2pr & "")
        sqlcmd.Parameters.AddWithValue("@OurPinCd", ourpincdpr & "")
        sqlcmd.Parameters.AddWithValue("@OurPh", ourphnopr & "")
        sqlcmd.Parameters.AddWithValue("@OurGStNo", ourgstnopr & "")
        sqlcmd.Parameters.AddWithValue("@username", If(username, ""))
        sqlcmd.Parameters.AddWithValue("@snosale", invidnew)
        sqlDa.Fill(ds, "SalesData")
        sqlDa.Dispose()
        sqlcmd.Dispose()
        Return ds
    End Function
    Public Sub bindgridsales()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If

        ' Shows the ten most recent INV sales of the current user, newest first, with InvIdNew
        ' shown as SnoSaleId.
        Dim selectsql = " select top 10 InvIdNew as SnoSaleId,VehNo,SupFrm,Prnm as CPNm,MatNm,Taxrt ,MatRt ,SaleWt,loctn,SaleStatus,SnoSale  from vw_saledatamast where invtyp='INV' and username=@username order by snosale desc"

        Using sqlcmd As New SqlCommand(selectsql, conn)
            sqlcmd.CommandType = CommandType.Text
            sqlcmd.Parameters.AddWithValue("@username", If(username, ""))
            Using sqlDa As New SqlDataAdapter(sqlcmd)
                Using DataTable1 As New DataTable
                    sqlDa.Fill(DataTable1)
                    DataGridView1.DataSource = DataTable1
                End Using
            End Using
        End Using

        Try

            ' If the query returns no columns, the error is ignored and the grid is left editable.
            DataGridView1.Columns(0).ReadOnly = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtwt_TextChanged(sender As Object, e As EventArgs) Handles txtwt.TextChanged
        calcamt()
    End Sub
    Sub calcamt()

        Dim index As Double = 0

        Dim total2 As Double = 0

        Dim total As Double = 0
        Try

        Catch ex As Exception

        End Try
        Try
            ' This value is replaced on the next line.
            lblamt.Text = Val(txtwt.Text) * 0.01 * Val(tbTaxRt.Text) * Val(tbrt.Text)

            ' The amount is weight × rate plus the tax percentage of that. For example, weight 10,
            ' rate 25 and tax 5 give 10×25×0.01×5 + 250 = 262.5.
            lblamt.Text = Val(txtwt.Text) * Val(tbrt.Text) * 0.01 * Val(tbTaxRt.Text) + (Val(txtwt.Text) * Val(tbrt.Text))
            ' Math.Round rounds halves to the even number, so 262.5 is shown as 262 and 263.5 as
            ' 264.
            lblamt2.Text = Math.Round(Val(lblamt.Text), 0)
        Catch ex As Exception

        End Try

        Dim amount As Double
        amount = Val(lblamt.Text)

        Dim lowPart As Integer = 0

        Try
            ' Takes the whole-number part from the text before the decimal point, so 262.3 gives
            ' 262. A whole amount has no point, so Substring throws and lowPart stays 0, but such
            ' an amount leaves at the next check anyway.
            lowPart = Convert.ToInt32(amount.ToString().Substring(0, amount.ToString.IndexOf(".")))
        Catch ex As Exception

        End Try
        ' The round-off is reset first, so a whole amount shows 0.
        lblroff.Text = 0
        If amount = Math.Round(Val(lblamt.Text), 0) Then
            Exit Sub
        End If
        Try
            index = 1 + lowPart
            total2 = lowPart - 1

            total = Val(lblamt.Text)

            ' The shown round-off is the distance to the nearer whole number, always positive. For
            ' 262.8, 263 − 262.8 = 0.2 is below 0.8, so 0.2 is shown. For 262.3 the result is 0.3.
            ' At exactly .5 the second branch gives 0.5.
            If index - total < total - lowPart Then
                lblroff.Text = Math.Round(index - total, 2)
            Else
                lblroff.Text = Math.Round(total - lowPart, 2)
            End If




            lblamt2.Text = Math.Round(Val(lblamt.Text), 0)

        Catch ex As Exception

        End Try
    End Sub



    Private Sub tbrt_TextChanged(sender As Object, e As EventArgs) Handles tbrt.TextChanged
        calcamt()

    End Sub

    Private Sub tbTaxRt_TextChanged(sender As Object, e As EventArgs) Handles tbTaxRt.TextChanged
        calcamt()

        ' The tax details are refreshed after the amount is recalculated for the new tax rate.
        shotaxdet()

    End Sub


End Class
