' Looks up a GST number for the shipping party and reloads a saved sale record into this form's
' controls. Button4_Click first counts matching rows in tblgstDet and, when one exists, calls
' shogtstshipdet. It then queries the GstSearchUrl service, decodes the returned data, fills the
' shipping text boxes and state combo, and inserts those values as a tblgstDet row.
' shoinvdetSearch reads vw_saledatamast by invoice id and financial year to fill the sale fields.
' Both methods share the form-level connections conn and conn2, plus command and reader fields,
' and close a connection before each reopen.
Imports Microsoft.Reporting.WinForms
Imports RestSharp
Imports System.Security.Cryptography
Imports System.Text
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmCRNDBN
    Inherits System.Windows.Forms.Form


    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The GST number is captured here, before any database work, and is later placed into the
        ' service URL as the gstin query value.
        Dim tmp1 As String = txtshipgstcd.Text
        ' Closing first keeps the Open below from failing when an earlier call left the shared
        ' connection open.
        If conn.State = ConnectionState.Open Then conn.Close()
        cmdsql = New SqlCommand("Select Count(*) from [tblgstDet] where gstno=@gstno", conn)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
        conn.Open()
        DataReader = cmdsql.ExecuteReader()
        If DataReader.Read() Then
            ' A count above zero means the number is already stored. The connection is closed
            ' before shogtstshipdet is called, which also closes this reader. Either way,
            ' execution continues to the web lookup below.
            If DataReader(0) > 0 Then
                If conn.State = ConnectionState.Open Then conn.Close()
                shogtstshipdet()
            Else
                If conn.State = ConnectionState.Open Then conn.Close()
            End If
            If conn.State = ConnectionState.Open Then conn.Close()
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
        ' The URL comes from the GstSearchUrl app setting, with gstin and action=TP appended as
        ' query values.
        Dim client = New RestClient(System.Configuration.ConfigurationManager.AppSettings("GstSearchUrl") & "?gstin=" & tmp1 & "&action=TP")
        client.Timeout = -1
        Dim request = New RestRequest(Method.GET)
        request.AddHeader("ocp-apim-subscription-key", "YOUR_SUBSCRIPTION_KEY")
        request.AddHeader("Encryption", "Yes")
        request.AlwaysMultipartFormData = True
        Dim response As IRestResponse = client.Execute(request)
        ' The status enum's name is compared as text, so only an HTTP 200 response proceeds. Any
        ' other status ends the method with no message.
        If response.StatusCode.ToString = "OK" Then
            If response.Content <> "" Then
                ' The JSON body is mapped onto ResponseData. Only status_cd and data are read from
                ' it.
                Dim GSTResp As ResponseData = JsonConvert.DeserializeObject(Of ResponseData)(response.Content)
                Dim Status As String = GSTResp.status_cd
                ' status_cd is a string compared with the number 0, so a value of "0" shows the
                ' invalid-number message and stops before any field is filled or stored.
                If Status = 0 Then
                    MsgBox("InValid GST Number")
                    Exit Sub
                End If
                Dim strData As String = GSTResp.data
                ' The data field holds Base64 text. It is decoded to bytes and read as UTF-8, and
                ' the result is passed to getPlainString. The value getPlainString returns is what
                ' every getResultStr call below searches.
                Dim decodedSDATA As String = System.Text.Encoding.UTF8.GetString(System.Convert.FromBase64String(strData))
                Dim decSData As Object = getPlainString(decodedSDATA)
                txtshiplegalnm.Text = getResultStr(decSData, "lgnm")
                txtshiptradenm.Text = getResultStr(decSData, "tradeNam")
                txtShipadd.Text = getResultStr(decSData, "loc")
                ' For the second address line, the "st" lookup is run on the text that begins at
                ' the first "pradr". This means the street value is taken from that portion rather
                ' than from any earlier "st" match.
                txtshipadd2.Text = getResultStr(decSData, "stj") + ", " + getResultStr(decSData.ToString.Substring(decSData.ToString.IndexOf("pradr")), "st")
                Try
                    ' FindStringExact returns -1 when no item matches the state name, which leaves
                    ' the combo with no selection. The catch applies the same -1.
                    cbshipstate.SelectedIndex = cbshipstate.FindStringExact(getResultStr(decSData, "stcd"))
                Catch ex As Exception
                    cbshipstate.SelectedIndex = -1
                End Try
                txtshipcity.Text = getResultStr(decSData, "loc")
                txtshippincd.Text = getResultStr(decSData, "pncd")
                LBLSTATUS.Text = getResultStr(decSData, "sts")
                ' The first two characters of the GST number become the state code. For example,
                ' "27..." gives "27", and Val turns that into the number 27 for @STCd.
                txtshipstcd.Text = txtshipgstcd.Text.Substring(0, 2)
                Dim TradeName As Object = getResultStr(decSData, "addr")
                If conn.State = ConnectionState.Open Then conn.Close()
                conn.Open()
                ' The insert runs inside a transaction that is committed on success. Any exception
                ' rolls it back and closes the connection without telling the user.
                Dim sqlTrans As SqlTransaction = conn.BeginTransaction()
                Try
                    Dim tmp As String = ""
                    tmp = "insert into tblgstDet (gstno ,LegalNm , TradeNm ,Addln1 ,AddLn2 ,[State] ,CityNm ,GStatus ,PinCd ,STCd ) values (@gstno ,@LegalNm , @TradeNm ,@Addln1 ,@AddLn2 ,@State ,@CityNm ,@GStatus ,@PinCd ,@STCd )"

                    Dim cmd As SqlCommand = New SqlCommand(tmp, conn)
                    cmd.Parameters.AddWithValue("@GStatus", Trim(LBLSTATUS.Text))
                    cmd.Parameters.AddWithValue("@TradeNm", Trim(txtshiptradenm.Text))
                    cmd.Parameters.AddWithValue("@LegalNm", Trim(txtshiplegalnm.Text))
                    cmd.Parameters.AddWithValue("@STCd", Val(txtshipstcd.Text))
                    cmd.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
                    cmd.Parameters.AddWithValue("@Addln1", Trim(txtShipadd.Text))
                    cmd.Parameters.AddWithValue("@AddLn2", Trim(txtshipadd2.Text))
                    cmd.Parameters.AddWithValue("@state", Trim(cbshipstate.Text))
                    ' The city is trimmed and stored upper-cased. The other text fields are stored
                    ' trimmed with their case unchanged.
                    cmd.Parameters.AddWithValue("@CityNm", UCase(Trim(txtshipcity.Text)))
                    cmd.Parameters.AddWithValue("@pincd", Trim(txtshippincd.Text))
                    cmd.Transaction = sqlTrans
                    cmd.ExecuteNonQuery()
                    sqlTrans.Commit()
                    If conn.State = ConnectionState.Open Then conn.Close()
                Catch ex As Exception
                    sqlTrans.Rollback()
                    If conn.State = ConnectionState.Open Then conn.Close()
                End Try
            End If
        End If
    End Sub


    Sub shoinvdetSearch()
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            ' Each block below runs the same vw_saledatamast query for the trimmed invoice id and
            ' the selected financial year. Each one reads only the first row and fills one or two
            ' controls. Closing conn2 before every block closes the previous reader, so the next
            ' ExecuteReader can run on that connection.
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where InvIdNew=@tkn and  finyr=@finyr  ", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            cmd2.Parameters.AddWithValue("@finyr", Me.cbfy.Text)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then
                Try
                    ' If supfrm is not in the list, FindStringExact returns -1 and the buyer
                    ' selection is cleared. If reading the value throws, the combo keeps whatever
                    ' it held before.
                    Me.cmbBuyer.SelectedIndex = cmbBuyer.FindStringExact(dr("supfrm"))
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            cmd2.Parameters.AddWithValue("@finyr", Me.cbfy.Text)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then
                Try
                    Me.cmbMatrl.SelectedIndex = cmbMatrl.FindStringExact(dr("matnm"))
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            cmd2.Parameters.AddWithValue("@finyr", Me.cbfy.Text)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then
                Try
                    ' A DBNull rate cannot be converted to String, so the cast throws and the
                    ' catch blanks the box.
                    Me.tbrt.Text = dr("matrt")

                Catch ex As Exception
                    Me.tbrt.Text = ""

                End Try
            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            cmd2.Parameters.AddWithValue("@finyr", Me.cbfy.Text)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then
                Try
                    ' The tax combo follows the same rule as the buyer combo: no match clears the
                    ' selection, and an exception keeps the prior choice.
                    Me.cmbTax.SelectedIndex = cmbTax.FindStringExact(dr("TaxNm"))
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            cmd2.Parameters.AddWithValue("@finyr", Me.cbfy.Text)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then
                Try
                    Me.tbTaxRt.Text = dr("taxrt")
                Catch ex As Exception
                    Me.tbTaxRt.Text = ""
                End Try
            End If
        Catch ex As Exception
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            cmd2.Parameters.AddWithValue("@finyr", Me.cbfy.Text)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then
                Try
                    ' The empty weight and sale weight have separate Try blocks, so a null in one
                    ' column still lets the other column fill.
                    Me.txtemptwt.Text = dr("emptywt")
                Catch ex As Exception
                    Me.txtemptwt.Text = ""
                End Try
                Try
                    Me.txtwt.Text = dr("salewt")
                Catch ex As Exception
                    Me.txtwt.Text = ""
                End Try
            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            cmd2.Parameters.AddWithValue("@finyr", Me.cbfy.Text)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then
                Try
                    Me.txtInvNo.Text = dr("invoiceno")

                Catch ex As Exception
                    Me.txtInvNo.Text = ""

                End Try
            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            cmd2.Parameters.AddWithValue("@finyr", Me.cbfy.Text)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then
                Try
                    ' Unlike the other combos, the unit combo falls back to its first item when
                    ' the value cannot be read.
                    Me.cmbWt.SelectedIndex = cmbWt.FindStringExact(dr("saleunit"))
                Catch ex As Exception
                    Me.cmbWt.SelectedIndex = 0
                End Try
            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            cmd2.Parameters.AddWithValue("@finyr", Me.cbfy.Text)
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read() Then
                Try
                    ' The vehicle number is blanked when the column cannot be converted to text.
                    Me.txtvehno.Text = dr("vehno")
                Catch ex As Exception
                    Me.txtvehno.Text = ""
                End Try
                Try
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
        ' The final close releases conn2 and the last reader so later methods start with a closed
        ' connection.
        If conn2.State = ConnectionState.Open Then conn2.Close()

        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub


    ''' <summary>
    ''' The handler has no Handles clause, so this declaration does not attach it to a button event.
    ''' When it is invoked, it calls shoinvdet, not shoinvdetSearch.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        shoinvdet()
    End Sub
End Class
