' Part of the sale-entry form: it loads reference data when the form opens, then refreshes buyer,
' material, tax and shipping details as the user moves through the fields. Most lookups run a
' parameterized query on conn or conn2, copy the first row into controls or fields, and close the
' connection at the end. Choosing a buyer sets off a chain of refreshes: last invoice number,
' shipping, rate, balance, location and tax. Pressing Enter in each input moves focus to the next
' one, ending at the Save button. A GSTIN button fills ship-to details from a stored table and
' from an online GST search, then stores the answer.
Imports RestSharp
Imports System.Data.Common
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports OpenCvSharp
Imports System.IO.Ports

Partial Public Class EnterSale
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads the seller's own GST details for the current user from tblEInvMast into the Our*
    ''' fields, reading only the first matching row. If no row matches, the fields keep whatever
    ''' values they held before.
    ''' </summary>
    Sub ourgstdet()

        Try
            ' conn2 is closed before reuse because Open on an already open connection throws.
            ' Closing it also releases the shared reader dr left open by an earlier lookup.
            If conn2.State = ConnectionState.Open Then
                conn2.Close()

            End If
            cmd2 = New SqlClient.SqlCommand("select  OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast where username=@username ", conn2)
            cmd2.Parameters.AddWithValue("@username", General.username)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read Then
                ' Each column is read on its own, so one NULL or unreadable column sets only its
                ' own field to an empty string. The other fields are still filled.
                Try : OurGStNo = dr("OurGStNo") : Catch ex As Exception : OurGStNo = "" : End Try
                Try : OurLegalNm = dr("OurLegalNm") : Catch ex As Exception : OurLegalNm = "" : End Try
                Try : OurAdd1 = dr("OurAdd1") : Catch ex As Exception : OurAdd1 = "" : End Try
                Try : OurAdd2 = dr("OurAdd2") : Catch ex As Exception : OurAdd2 = "" : End Try
                Try : OurLoc = dr("OurLoc") : Catch ex As Exception : OurLoc = "" : End Try
                Try : OurPh = dr("OurPh") : Catch ex As Exception : OurPh = "" : End Try
                Try : OurEmail = dr("OurEmail") : Catch ex As Exception : OurEmail = "" : End Try
                Try : OurPinCd = dr("OurPinCd") : Catch ex As Exception : OurPinCd = "" : End Try
                Try : OurStCd = dr("OurStCd") : Catch ex As Exception : OurStCd = "" : End Try
            End If
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows the highest invidnew recorded for the current user in lbllastinv, as a reference for
    ''' the next invoice.
    ''' </summary>
    Public Sub maxinvid()
        ' The label is cleared first, so it stays blank when the query fails or returns no row.
        lbllastinv.Text = ""
        Try
            Dim cmd As New SqlCommand("select max(invidnew) from  tbl_saledatamast where username=@username")
            cmd.Connection = conn
            conn.Open()
            cmd.Parameters.AddWithValue("@sno", Val(cmbMatrl.SelectedValue))
            cmd.Parameters.AddWithValue("@username", General.username)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.Read Then
                Try
                    ' When the user has no sales yet, MAX returns NULL and the conversion to text
                    ' fails. The catch then leaves the label empty.
                    lbllastinv.Text = (dr.Item(0))

                Catch ex As Exception
                    lbllastinv.Text = ""
                End Try
            End If
        Catch ex As Exception

        End Try
        ' conn is closed here, outside the Try, whether or not the query succeeded. This leaves it
        ' closed for the next lookup, which opens it without checking its state.
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub
    ''' <summary>
    ''' Fills cbfy with the current financial year and then the previous one, both computed from
    ''' today's date, and selects the current year.
    ''' </summary>
    Public Sub BindFinancialYearsComboBox(comboBox As ComboBox, inputDate As DateTime)

        Try
            Dim financialYears() As String = GetFinancialYears(Now.Date)
            cbfy.Items.Clear()
            cbfy.Items.Add(financialYears(0))
            cbfy.Items.Add(financialYears(1))
            cbfy.SelectedIndex = 0

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Returns two labels: the financial year containing inputDate and the year before it. Each
    ''' year runs from 1 April to 31 March.
    ''' </summary>
    Public Function GetFinancialYears(inputDate As DateTime) As String()
        Dim currentFinancialYearStart As DateTime
        Dim currentFinancialYearEnd As DateTime

        ' April through December belong to the year that starts this April. For 10 Apr 2024 the
        ' result is {"2024/2025", "2023/2024"}.
        If inputDate.Month >= 4 Then
            currentFinancialYearStart = New DateTime(inputDate.Year, 4, 1)
            currentFinancialYearEnd = New DateTime(inputDate.Year + 1, 3, 31)
        Else
            ' January through March belong to the year that started the previous April. For 15 Jan
            ' 2024 the start is 1 Apr 2023 and the end is 31 Mar 2024, giving {"2023/2024",
            ' "2022/2023"}.
            currentFinancialYearStart = New DateTime(inputDate.Year - 1, 4, 1)
            currentFinancialYearEnd = New DateTime(inputDate.Year, 3, 31)
        End If

        Dim previousFinancialYearStart As DateTime = currentFinancialYearStart.AddYears(-1)
        Dim previousFinancialYearEnd As DateTime = currentFinancialYearEnd.AddYears(-1)

        Dim currentFinancialYear As String = $"{currentFinancialYearStart.Year.ToString()}/{currentFinancialYearEnd.Year.ToString()}"
        Dim previousFinancialYear As String = $"{previousFinancialYearStart.Year.ToString()}/{previousFinancialYearEnd.Year.ToString()}"

        Return {currentFinancialYear, previousFinancialYear}
    End Function


    ''' <summary>
    ''' Prepares the form. Most steps sit in their own Try, so a failing lookup does not stop the
    ''' ones after it. Buyer-dependent lookups run only after their combo boxes are bound.
    ''' </summary>
    Private Sub EnterSale_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        bindPenTokens()
        LoadWeighbridgeSettings()

        AttachSaleCameraPanel()

        RestartWeightPort(False)

        Try

            BindFinancialYearsComboBox(cbfy, Now.Date.ToString("dd/MMM/yy"))

        Catch ex As Exception

        End Try
        Try
            maxinvid()
        Catch ex As Exception

        End Try
        Try
            ourgstdet()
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

            ' The current financial year is selected again after loadcompdata has run.
            cbfy.SelectedIndex = 0
        Catch ex As Exception

        End Try
        ' Only the "admin" role sees btnMod and Button3.
        If userrole = "admin" Then
            btnMod.Visible = True
            Button3.Visible = True
        Else
            btnMod.Visible = False
            Button3.Visible = False
        End If
        Try
            bindComboloctn()

            Try
                ' sholoctndet is nested inside the Try, so it runs only when bindComboloctn
                ' completed without throwing.
                sholoctndet()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        Try
            bindComboStates()
            ' shobal shares a Try with bindComboStates, so the buyer balance is skipped if binding
            ' the states throws. The material and tax pairs below follow the same pattern.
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

            cmbWt.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try

            shotaxdet()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmbMatrl_Click(sender As Object, e As EventArgs) Handles cmbMatrl.Click
        shomatrt()
    End Sub
    Private Sub cmbMatrl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMatrl.SelectedIndexChanged
        shomatrt()
    End Sub

    ''' <summary>
    ''' Indirection to shomatrt2. It is called from the material and buyer handlers and from form
    ''' load.
    ''' </summary>
    Sub shomatrt()
        shomatrt2()
    End Sub
    ''' <summary>
    ''' Fills tbrt with the stored rate for the selected material and buyer pair. Val turns a
    ''' missing or non-numeric selection into 0, which then matches no row.
    ''' </summary>
    Sub shomatrt2()
        Try
            ' The rate this buyer last paid for the material. When no row matches, tbrt keeps its
            ' text, and a NULL rate reads as 0.
            Dim cmd As New SqlCommand("select isnull(MatRt,0) as Rt from  vw_MatRtDet where MatId=@sno and BuyId=@BuyId")
            cmd.Connection = conn
            conn.Open()
            cmd.Parameters.AddWithValue("@sno", Val(cmbMatrl.SelectedValue))
            cmd.Parameters.AddWithValue("@BuyId", Val(cmbBuyer.SelectedValue))
            Dim sdr As SqlDataReader = cmd.ExecuteReader
            If sdr.Read Then
                Try
                    tbrt.Text = sdr("rt")
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub

    ''' <summary>
    ''' Looks up the ship-to party's GSTIN: a stored match in tblgstDet fills the shipping fields
    ''' first, then the GST search service fills them again and its answer is stored in tblgstDet.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The GSTIN is captured before any lookup runs, so the online search uses the number
        ' exactly as typed.
        Dim tmp1 As String = txtshipgstcd.Text
        ' Closes conn before the count query so that Open does not throw on an already open
        ' connection.
        If conn.State = ConnectionState.Open Then conn.Close()
        cmdsql = New SqlCommand("Select Count(*) from [tblgstDet] where gstno=@gstno", conn)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
        conn.Open()
        DataReader = cmdsql.ExecuteReader()
        If DataReader.Read() Then
            ' A stored match fills the shipping fields at once. Execution still continues to the
            ' online search below.
            If DataReader(0) > 0 Then
                If conn.State = ConnectionState.Open Then conn.Close()
                shogtstshipdet()
            End If
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
        ' The search URL comes from the GstSearchUrl app setting, with the GSTIN and action=TP
        ' appended as query arguments.
        Dim client = New RestClient(System.Configuration.ConfigurationManager.AppSettings("GstSearchUrl") & "?gstin=" & tmp1 & "&action=TP")
        client.Timeout = -1
        Dim request = New RestRequest(Method.GET)
        request.AddHeader("ocp-apim-subscription-key", "YOUR_SUBSCRIPTION_KEY")
        request.AddHeader("Encryption", "Yes")
        request.AlwaysMultipartFormData = True
        Dim response As IRestResponse = client.Execute(request)
        ' Only HTTP 200 with a body is handled; anything else ends here with no message.
        If response.StatusCode.ToString = "OK" Then
            If response.Content <> "" Then
                Dim GSTResp As ResponseData = JsonConvert.DeserializeObject(Of ResponseData)(response.Content)
                Dim Status As String = GSTResp.status_cd
                ' A status_cd of 0 is treated as an invalid number. A message is shown, and
                ' nothing is filled or stored.
                If Status = 0 Then
                    MsgBox("InValid GST Number")
                    Exit Sub
                End If
                ' The data field is Base64 text, decoded as UTF-8 and handed to getPlainString.
                ' Individual values are then pulled out by key name with getResultStr.
                Dim decodedSDATA As String = System.Text.Encoding.UTF8.GetString(System.Convert.FromBase64String(GSTResp.data))
                Dim decSData As Object = getPlainString(decodedSDATA)
                txtshiplegalnm.Text = getResultStr(decSData, "tradeNam")
                txtshiptradenm.Text = getResultStr(decSData, "lgnm")
                txtShipadd.Text = getResultStr(decSData, "loc")
                ' The second part, "st", is searched for only in the text from the first "pradr"
                ' onward, not in the whole response.
                txtshipadd2.Text = getResultStr(decSData, "stj") + ", " + getResultStr(decSData.ToString.Substring(decSData.ToString.IndexOf("pradr")), "st")
                Try
                    ' FindStringExact returns -1 when no state item matches, which leaves no state
                    ' selected.
                    cbshipstate.SelectedIndex = cbshipstate.FindStringExact(getResultStr(decSData, "stcd"))
                Catch ex As Exception
                    cbshipstate.SelectedIndex = -1
                End Try
                txtshipcity.Text = getResultStr(decSData, "loc")
                txtshippincd.Text = getResultStr(decSData, "pncd")
                LBLSTATUS.Text = getResultStr(decSData, "sts")
                ' The state code is the first two characters of the GSTIN. For "27ABCDE1234F1Z5"
                ' it is "27", which Val later stores as the number 27.
                txtshipstcd.Text = txtshipgstcd.Text.Substring(0, 2)
                If conn.State = ConnectionState.Open Then conn.Close()
                conn.Open()
                ' The insert runs inside a transaction so it can be rolled back if it fails.
                Dim sqlTrans As SqlTransaction = conn.BeginTransaction()
                Try
                    Dim cmd As SqlCommand = New SqlCommand("insert into tblgstDet (gstno ,LegalNm , TradeNm ,Addln1 ,AddLn2 ,[State] ,CityNm ,GStatus ,PinCd ,STCd ) values (@gstno ,@LegalNm , @TradeNm ,@Addln1 ,@AddLn2 ,@State ,@CityNm ,@GStatus ,@PinCd ,@STCd )", conn)
                    cmd.Parameters.AddWithValue("@GStatus", Trim(LBLSTATUS.Text))
                    cmd.Parameters.AddWithValue("@TradeNm", Trim(txtshiptradenm.Text))
                    cmd.Parameters.AddWithValue("@LegalNm", Trim(txtshiplegalnm.Text))
                    cmd.Parameters.AddWithValue("@STCd", Val(txtshipstcd.Text))
                    cmd.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
                    cmd.Parameters.AddWithValue("@Addln1", Trim(txtShipadd.Text))
                    cmd.Parameters.AddWithValue("@AddLn2", Trim(txtshipadd2.Text))
                    cmd.Parameters.AddWithValue("@State", Trim(cbshipstate.Text))
                    cmd.Parameters.AddWithValue("@CityNm", UCase(Trim(txtshipcity.Text)))
                    cmd.Parameters.AddWithValue("@PinCd", Trim(txtshippincd.Text))
                    cmd.Transaction = sqlTrans
                    cmd.ExecuteNonQuery()
                    sqlTrans.Commit()
                Catch ex As Exception
                    ' A failed insert is rolled back silently; the screen keeps the service values.
                    sqlTrans.Rollback()
                End Try
                If conn.State = ConnectionState.Open Then conn.Close()
            End If
        End If
    End Sub

    Private Sub cmbTax_Click(sender As Object, e As EventArgs) Handles cmbTax.Click
        taxrt()
    End Sub
    Private Sub cmbTax_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTax.SelectedIndexChanged
        taxrt()
    End Sub
    ''' <summary>
    ''' Fills tbTaxRt with the rate of the selected tax from tblTaxMast. A NULL rate reads as 0, and
    ''' when no row matches, the box keeps its current text.
    ''' </summary>
    Sub taxrt()
        Try
            Dim cmd As New SqlCommand("select isnull(taxrt,0)as TaxRt from  tblTaxMast where [sno]=@sno")
            cmd.Connection = conn
            conn.Open()
            cmd.Parameters.AddWithValue("@sno", Val(cmbTax.SelectedValue))
            Dim dr As SqlDataReader = cmd.ExecuteReader
            If dr.Read Then
                Try
                    tbTaxRt.Text = (dr.Item("taxrt"))

                Catch ex As Exception
                    tbTaxRt.Text = 0
                End Try
            End If
        Catch ex As SqlException
            ' Only SQL errors are reported to the user, and they also reset the rate to 0. Any
            ' other failure is ignored and leaves the box as it was.
            tbTaxRt.Text = 0
            MsgBox(ex.Message)
        Catch ex As Exception

        End Try
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub

    ''' <summary>
    ''' Key code 13 is Enter. Each KeyUp handler below moves focus one step along a fixed order:
    ''' buyer, material, rate, tax, tax rate, location, then the ship-to name, trade name, address,
    ''' city, state, PIN and GSTIN, then weight, empty weight, vehicle number and Save.
    ''' </summary>
    Private Sub cmbBuyer_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbBuyer.KeyUp
        If e.KeyValue.ToString = 13 Then
            Try
                ' On the buyer step, Enter also refreshes the balance before moving on. The
                ' material and tax steps refresh their rates in the same way.
                shobal()
            Catch ex As Exception

            End Try
            cmbMatrl.Focus()
        End If
    End Sub

    Private Sub cmbMatrl_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbMatrl.KeyUp
        If e.KeyValue.ToString = 13 Then
            Try
                shomatrt()
            Catch ex As Exception

            End Try
            tbrt.Focus()
        End If
    End Sub

    Private Sub tbrt_KeyUp(sender As Object, e As KeyEventArgs) Handles tbrt.KeyUp
        If e.KeyValue.ToString = 13 Then

            cmbTax.Focus()
        End If
    End Sub
    Private Sub cmbTax_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbTax.KeyUp
        If e.KeyValue.ToString = 13 Then

            Try
                taxrt()
            Catch ex As Exception

            End Try
            tbTaxRt.Focus()
        End If
    End Sub
    Private Sub tbtaxrt_KeyUp(sender As Object, e As KeyEventArgs) Handles tbTaxRt.KeyUp
        If e.KeyValue.ToString = 13 Then


            cmbloctn.Focus()
        End If
    End Sub
    Private Sub cmbloctn_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbloctn.KeyUp
        If e.KeyValue.ToString = 13 Then



            txtshiplegalnm.Focus()
        End If
    End Sub

    Private Sub txtshiplegalnm_KeyUp(sender As Object, e As KeyEventArgs) Handles txtshiplegalnm.KeyUp
        If e.KeyValue.ToString = 13 Then

            txtshiptradenm.Focus()
        End If
    End Sub
    Private Sub txtshiptradenm_KeyUp(sender As Object, e As KeyEventArgs) Handles txtshiptradenm.KeyUp
        If e.KeyValue.ToString = 13 Then
            txtShipadd.Focus()
        End If
    End Sub
    Private Sub txtShipadd_KeyUp(sender As Object, e As KeyEventArgs) Handles txtShipadd.KeyUp
        If e.KeyValue.ToString = 13 Then
            txtshipcity.Focus()
        End If
    End Sub
    Private Sub txtshipcity_KeyUp(sender As Object, e As KeyEventArgs) Handles txtshipcity.KeyUp
        If e.KeyValue.ToString = 13 Then
            cbshipstate.Focus()
        End If
    End Sub
    Private Sub cbshipstate_KeyUp(sender As Object, e As KeyEventArgs) Handles cbshipstate.KeyUp
        If e.KeyValue.ToString = 13 Then
            txtshippincd.Focus()
        End If
    End Sub
    Private Sub txtshippincd_KeyUp(sender As Object, e As KeyEventArgs) Handles txtshippincd.KeyUp
        If e.KeyValue.ToString = 13 Then
            txtshipgstcd.Focus()
        End If
    End Sub
    Private Sub txtshipgstcd_KeyUp(sender As Object, e As KeyEventArgs) Handles txtshipgstcd.KeyUp
        If e.KeyValue.ToString = 13 Then


            txtwt.Focus()
        End If
    End Sub
    Private Sub txtwt_KeyUp(sender As Object, e As KeyEventArgs) Handles txtwt.KeyUp
        If e.KeyValue.ToString = 13 Then


            txtemptwt.Focus()
        End If
    End Sub
    Private Sub txtemptwt_KeyUp(sender As Object, e As KeyEventArgs) Handles txtemptwt.KeyUp
        If e.KeyValue.ToString = 13 Then

            txtvehno.Focus()

        End If
    End Sub
    Private Sub txtvehno_KeyUp(sender As Object, e As KeyEventArgs) Handles txtvehno.KeyUp
        If e.KeyValue.ToString = 13 Then

            btnSave.Focus()

        End If
    End Sub
    ''' <summary>
    ''' A new buyer changes everything tied to that buyer, so the invoice label, shipping details,
    ''' rate, balance, location and tax details are all reloaded.
    ''' </summary>
    Private Sub cmbBuyer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBuyer.SelectedIndexChanged

        Try
            maxinvid()
        Catch ex As Exception

        End Try
        Try
            shosipdet()
        Catch ex As Exception

        End Try
        ' The material rate is looked up per buyer, so it has to be reloaded whenever the buyer
        ' changes, not only when the material does.
        shomatrt()
        shobal()
        sholoctndet()
        Try
            shotaxdet()
        Catch ex As Exception

        End Try
        Try
            ' Only the "CASH SALES" buyer may have its GSTIN typed in. For other buyers the box
            ' stays locked to the value shobal just loaded.
            If Trim(cmbBuyer.Text) = "CASH SALES" Then
                txtbuygstcd.Enabled = True
            Else
                txtbuygstcd.Enabled = False

            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Loads the selected buyer's record from tblsupdet2 for the current user. It fills General
    ''' fields, the credit limit, GST labels, the buyer and ship-to GSTIN boxes, and the closing
    ''' balance.
    ''' </summary>
    Sub shobal()

        If conn2.State = ConnectionState.Open Then

            conn2.Close()
        End If

        ' lblclbal2 holds the signed balance and starts at 0, so a buyer with no row reads as a
        ' zero balance.
        lblclbal2.Text = 0
        Try


            ' Only closingbal, gststcd, gstcd, GSTStatus and crlt get defaults in SQL. The other
            ' columns can come back as DBNull, which the General fields take as an empty string.
            cmd2 = New SqlClient.SqlCommand("select round(isnull(closingbal,0),2) as ClosingBal,isnull(gststcd,'07') as gststcd,isnull(gstcd,'') as GStCd,isnull(GSTStatus,'Outer') as GSTStatus,isnull(crlt,0)CrLt ,PrNm,supfrm ,GSTCd ,mobno,emailoff ,AddLn1,AddLn2 ,city,bstate ,pincd  from tblsupdet2  where sno=@buyno and   username=@username", conn2)

            cmd2.Parameters.AddWithValue("@buyno", Trim(cmbBuyer.SelectedValue))
            cmd2.Parameters.AddWithValue("@username", General.username)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read Then

                Try
                    ' Each General field is set from its own column; ToString turns DBNull into an
                    ' empty string. If no row matches, these fields keep the previous buyer's
                    ' values.
                    General.pincd = dr("pincd").ToString()
                Catch ex As Exception

                End Try


                Try
                    General.bstate = dr("bstate").ToString()
                Catch ex As Exception

                End Try


                Try

                    General.city = dr("city").ToString()
                Catch ex As Exception

                End Try


                Try
                    General.AddLn2 = dr("AddLn2").ToString()
                Catch ex As Exception

                End Try

                Try

                    General.AddLn1 = dr("AddLn1").ToString()
                Catch ex As Exception

                End Try

                Try

                    General.emailoff = dr("emailoff").ToString()
                Catch ex As Exception

                End Try

                Try
                    General.mobno = dr("mobno").ToString()
                Catch ex As Exception

                End Try

                Try

                    General.GSTCd = dr("GSTCd").ToString()
                Catch ex As Exception

                End Try

                Try
                    General.PrNm = dr("prnm").ToString()
                Catch ex As Exception

                End Try

                Try
                    General.supfrm = dr("supfrm").ToString()
                Catch ex As Exception

                End Try
                Try

                    lblcrlt.Text = dr("crlt")
                Catch ex As Exception
                    lblcrlt.Text = 0
                End Try
                Try

                    lblgststatus.Text = dr("GSTStatus")
                Catch ex As Exception
                    lblgststatus.Text = ""
                End Try
                Try

                    lblgstcode.Text = dr("gstcd")
                    ' The ship-to GSTIN starts as the buyer's own GSTIN, so shipping defaults to
                    ' the buyer until it is changed.
                    txtshipgstcd.Text = dr("GSTCD")
                Catch ex As Exception
                    lblgstcode.Text = "" : txtshipgstcd.Text = ""

                End Try
                Try
                    txtbuygstcd.Text = dr("gstcd")
                Catch ex As Exception
                    txtbuygstcd.Text = ""
                End Try
                Try

                    lblgststcd.Text = dr("gststcd")
                Catch ex As Exception
                    lblgststcd.Text = ""
                End Try

                Try
                    ' dr(0) is ClosingBal, because it is first in the select list. Reordering the
                    ' columns would break this read.
                    lblclbal.Text = Math.Abs(dr(0))
                    lblclbal2.Text = dr(0)

                    ' A positive balance is shown as Dr and anything else, including 0, as Cr,
                    ' always as a magnitude. For -1250.5 the labels read "Cr Rs/- 1250.5", while
                    ' lblclbal2 keeps "-1250.5".
                    If (Val(dr(0))) > 0 Then
                        lblclbal.Text = lblclbal.Text
                        lblclbal.Text = "Dr Rs/- " & lblclbal.Text
                    Else
                        lblclbal.Text = lblclbal.Text
                        lblclbal.Text = "Cr Rs/- " & lblclbal.Text
                    End If
                Catch ex As Exception
                    lblclbal.Text = 0
                End Try



            End If

        Catch ex As SqlClient.SqlException
            ' SQL errors are shown to the user, while other failures pass silently. conn2 is
            ' closed afterwards in either case.
            MsgBox(ex.Message)
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()

    End Sub

End Class
