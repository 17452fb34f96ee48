' Fills and saves buyer and ship-to details on the form through the shared SQL connection conn2.
' One handler validates a 15-character GST code, calls a configured GST search service, decodes
' its Base64 payload into the buyer fields and inserts them into tblgstDet inside a transaction.
' Another loads the invoice's ship-to fields through shoinvadddet, then loads the buyer from
' tblsupdet2 through the invoice's supfrm. The last writes the edited ship-to fields to
' tblshipsupdet and tbl_saledatamast in one transaction. Most steps close conn2 if it is open
' before opening it, and close it again when done.
Imports System.Text
Imports System.Data.SqlClient
Imports RestSharp
Imports Newtonsoft.Json

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up a GST number locally, then always queries the online service, whatever the local
    ''' count was.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        ' The length is taken from the untrimmed text, so leading or trailing spaces count toward
        ' the 15 characters.
        If Trim(txtgstcd.Text.Length) <> 15 Then
            MsgBox("Incorrect GST Code")
            txtgstcd.Focus()
            Exit Sub
        End If
        Dim gstcd As String = txtgstcd.Text

        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlCommand("Select Count(*) from [tblgstDet] where gstno=@gstno", conn2)
        cmdsql.Parameters.AddWithValue("@gstno", (Trim(txtgstcd.Text)))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            ' The count is compared late-bound as an Object; any existing row for this GST number
            ' triggers shogtstdet.
            If DataReader(0) > 0 Then
                If conn2.State = ConnectionState.Open Then conn2.Close()
                ' Closing conn2 first also closes the open DataReader before shogtstdet runs.
                shogtstdet()
            Else
                If conn2.State = ConnectionState.Open Then conn2.Close()
            End If
            If conn2.State = ConnectionState.Open Then conn2.Close()
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()

        ' The URL is the GstSearchUrl app setting plus gstin and action query parameters. A
        ' timeout of -1 means no limit, and Execute is synchronous, so the form waits until the
        ' service answers.
        Dim client3 As New RestClient(System.Configuration.ConfigurationManager.AppSettings("GstSearchUrl") & "?gstin=" & gstcd & "&action=TP")
        client3.Timeout = -1
        Dim request3 As New RestRequest(Method.GET)
        request3.AddHeader("ocp-apim-subscription-key", "YOUR_SUBSCRIPTION_KEY")
        request3.AddHeader("Encryption", "Yes")
        request3.AlwaysMultipartFormData = True

        Dim responsedata3 As IRestResponse = client3.Execute(request3)
        ' Only a status named "OK" (HTTP 200) with a non-empty body is processed; any other
        ' response ends the handler without a message.
        If responsedata3.StatusCode.ToString() = "OK" AndAlso responsedata3.Content <> "" Then

            Dim gstResponse As ResponseData = JsonConvert.DeserializeObject(Of ResponseData)(responsedata3.Content)
            Dim status_cd As String = gstResponse.status_cd
            ' status_cd is a string compared with the number 0, so VB converts it numerically: "0"
            ' is rejected and "1" continues. A non-numeric value would throw here.
            If status_cd = 0 Then
                MsgBox("InValid GST Number")
                Exit Sub
            Else
                Dim data As String = gstResponse.data
                ' The data field is Base64 text; its decoded UTF-8 string goes through
                ' getPlainString, and each form field is then pulled out by key with getResultStr.
                Dim decrypteddata As String = Encoding.UTF8.GetString(Convert.FromBase64String(data))
                Dim decrytdata As Object = getPlainString(decrypteddata)

                txtName.Text = getResultStr(decrytdata, "tradeNam")
                txtPrintNm.Text = getResultStr(decrytdata, "lgnm")

                txtbuyadd1.Text = getResultStr(decrytdata, "loc")
                ' Line two joins the "stj" value, a comma and the "st" value found in the text
                ' from the first "pradr" onward. If "pradr" is absent, IndexOf gives -1, Substring
                ' throws, and the handler stops before the insert.
                txtbuyadd2.Text = getResultStr(decrytdata, "stj") + ", " + getResultStr(decrytdata.ToString().Substring(decrytdata.ToString().IndexOf("pradr")), "st")

                Try
                    ' FindStringExact returns -1 when no item matches the state text, which leaves
                    ' no selection. The Catch covers an exception from the lookup itself.
                    cmbadd3.SelectedIndex = cmbadd3.FindStringExact(getResultStr(decrytdata, "stcd"))
                Catch ex As Exception
                    cmbadd3.SelectedIndex = -1
                End Try

                txtsupCity.Text = getResultStr(decrytdata, "bno")
                txtbuyPincd.Text = getResultStr(decrytdata, "pncd")

                ' Takes the first two characters (zero-based start 0, length 2); for "ABCD..."
                ' this yields "AB".
                txtGstStCd.Text = txtgstcd.Text.Substring(0, 2)
                Dim add1 As Object = getResultStr(decrytdata, "addr")

                If conn2.State = ConnectionState.Open Then conn2.Close()
                conn2.Open()
                ' The insert runs in a transaction. On any exception it is rolled back and the
                ' connection closed with no message, so the form keeps the fetched values but
                ' nothing is stored.
                Dim tran As SqlTransaction = conn2.BeginTransaction
                Try

                    Dim query As String = ""
                    query = "insert into tblgstDet (gstno ,LegalNm , TradeNm ,addln1 ,addln2 ,[State] ,cityNm ,GStatus ,PinCd ,STCd ) values (@gstno ,@LegalNm , @TradeNm ,@add1 ,@add2 ,@State ,@supcityNm ,@GStatus ,@BuyPinCd ,@STCd )"
                    Dim cmd As New SqlCommand(query, conn2)

                    ' Parameters bind by name, so the order of the AddWithValue calls does not
                    ' matter.
                    cmd.Parameters.AddWithValue("@GStatus", Trim(lblstatus.Text))
                    cmd.Parameters.AddWithValue("@TradeNm", Trim(txtName.Text))
                    cmd.Parameters.AddWithValue("@LegalNm", Trim(txtPrintNm.Text))
                    ' Val takes the leading numeric part of the selected value, for example "27"
                    ' becomes 27.
                    cmd.Parameters.AddWithValue("@STCd", Val(cmbadd3.SelectedValue))
                    cmd.Parameters.AddWithValue("@gstno", Trim(txtgstcd.Text))
                    cmd.Parameters.AddWithValue("@add1", Trim(txtbuyadd1.Text))
                    cmd.Parameters.AddWithValue("@add2", Trim(txtbuyadd2.Text))
                    cmd.Parameters.AddWithValue("@state", Trim(cmbadd3.Text))
                    ' City names are stored in upper case, here and in the shipping updates.
                    cmd.Parameters.AddWithValue("@supcityNm", UCase(Trim(txtsupCity.Text)))
                    cmd.Parameters.AddWithValue("@BuyPinCd", Trim(txtbuyPincd.Text))
                    cmd.Parameters.AddWithValue("@LedgLegalNm", Trim(txtPrintNm.Text))

                    cmd.Transaction = tran
                    cmd.ExecuteNonQuery()
                    tran.Commit()
                    If conn2.State = ConnectionState.Open Then conn2.Close()

                Catch ex As Exception

                    tran.Rollback()
                    If conn2.State = ConnectionState.Open Then conn2.Close()

                End Try
            End If

        End If


    End Sub

    ''' <summary>
    ''' Clears the ship-to fields, then fills them from the first tbl_saleDataMast row whose
    ''' invidnew equals cbtkn.Text. txtshipadd2 and cbshipstate are not cleared first, so they keep
    ''' earlier values when no row matches.
    ''' </summary>
    Public Sub shoinvadddet()
        txtshippincd.Text = ""
        txtshipgstcd.Text = ""
        txtshiptradenm.Text = ""
        txtShipadd.Text = ""
        txtshiplegalnm.Text = ""
        txtshipcity.Text = ""
        lblloctn.Text = ""
        If conn2.State = ConnectionState.Open Then conn2.Close()


        Dim sqlcmd3 As New SqlCommand("select * from  tbl_saleDataMast where [invidnew]=@invidnew")
        sqlcmd3.Connection() = conn2
        sqlcmd3.Parameters.AddWithValue("@invidnew", cbtkn.Text)
        conn2.Open()
        Dim reader3 As SqlDataReader = sqlcmd3.ExecuteReader
        If reader3.Read Then
            ' Each column has its own Try. A NULL column fails the conversion to text, so only
            ' that field is blanked and the rest still load.
            Try
                lblloctn.Text = reader3("destntn")
            Catch ex As Exception
                lblloctn.Text = ""
            End Try

            Try
                txtshippincd.Text = reader3("shippincd")
            Catch ex As Exception
                txtshippincd.Text = ""
            End Try
            Try
                txtshiplegalnm.Text = reader3("ShipLegalNm")
            Catch ex As Exception
                txtshiplegalnm.Text = ""
            End Try
            Try
                txtShipadd.Text = reader3("ShippAdd1")
            Catch ex As Exception
                txtShipadd.Text = ""
            End Try
            Try
                txtshipadd2.Text = reader3("ShippAdd2")
            Catch ex As Exception
                txtshipadd2.Text = ""
            End Try
            Try
                txtshipcity.Text = reader3("Shipcity")
            Catch ex As Exception
                txtshipcity.Text = ""
            End Try
            Try
                txtshiptradenm.Text = reader3("ShipTradeNm")
            Catch ex As Exception
                txtshiptradenm.Text = ""
            End Try
            Try
                ' The stored state name must match a combo item exactly, or the selection becomes
                ' -1.
                cbshipstate.SelectedIndex = cbshipstate.FindStringExact(reader3("shipstatenm"))
            Catch ex As Exception
                cbshipstate.SelectedIndex = -1
            End Try
            Try
                txtshipgstcd.Text = reader3("shipgstno")
            Catch ex As Exception
                txtshipgstcd.Text = ""
            End Try
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()

    End Sub


    ''' <summary>
    ''' Any exception from shoinvadddet is swallowed, so buyer details still load even if the
    ''' ship-to load fails.
    ''' </summary>
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        Try
            shoinvadddet()
        Catch ex As Exception
        End Try


        ' The subquery finds the invoice's supfrm and selects that supplier row. The aliases match
        ' the column names read below. More than one invoice row with the same invidnew makes the
        ' subquery raise an error.
        Dim n As String = "select GSTCd,GSTStCd, SupFrm,prnm as LedgLegalNm,addln1 as add1,addln2 as add2,city as supcity,pincd as BuyPinCd,mobno,bstate as add3,emailoff  from  tblsupdet2 where supfrm=(select supfrm from tbl_saledatamast where invidnew=@invidnew)"

        Dim sqlcmd As New SqlCommand(n)
        sqlcmd.Connection() = conn2
        ' conn2 is opened without a state check, so this relies on shoinvadddet having closed it.
        conn2.Open()
        sqlcmd.Parameters.AddWithValue("@invidnew", cbtkn.Text)
        Dim reader3 As SqlDataReader = sqlcmd.ExecuteReader
        If reader3.Read Then

            Try
                txtEmailOff.Text = reader3("emailoff")
            Catch ex As Exception
                txtEmailOff.Text = ""
            End Try


            Try
                txtgstcd.Text = reader3("GSTCd")
            Catch ex As Exception
                txtgstcd.Text = ""
            End Try
            Try
                txtGstStCd.Text = reader3("GSTStCd")
            Catch ex As Exception
                ' The numeric 0 is converted and shown as the text "0".
                txtGstStCd.Text = 0
            End Try
            ' SupFrm has no Try, so a NULL supplier name throws out of the handler with conn2
            ' still open.
            txtName.Text = reader3("SupFrm")
            Try
                txtPrintNm.Text = reader3("LedgLegalNm")
            Catch ex As Exception
                txtPrintNm.Text = ""
            End Try


            Try
                txtbuyadd1.Text = reader3("add1")
            Catch ex As Exception
                txtbuyadd1.Text = ""
            End Try
            Try
                txtbuyadd2.Text = reader3("add2")
            Catch ex As Exception
                txtbuyadd2.Text = ""
            End Try
            Try
                txtsupCity.Text = reader3("supcity")
            Catch ex As Exception
                txtsupCity.Text = ""
            End Try


            Try
                txtbuyPincd.Text = reader3("BuyPinCd")
            Catch ex As Exception
                txtbuyPincd.Text = ""
            End Try

            Try
                txtMobile.Text = reader3("mobno")
            Catch ex As Exception
                txtMobile.Text = ""
            End Try

            Try
                cmbadd3.SelectedIndex = cmbadd3.FindStringExact(reader3("add3"))
            Catch ex As Exception
                cmbadd3.SelectedIndex = -1
            End Try


        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()

        If conn2.State = ConnectionState.Open Then conn2.Close()

    End Sub

    ''' <summary>
    ''' Saves the edited ship-to details into both the shipping master and the current invoice
    ''' record.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
            MsgBox("Select Buyer")
            Exit Sub
        End If
        ' Only emptiness is checked; a GST number made of spaces passes and is stored trimmed as
        ' empty.
        If txtshipgstcd.Text.Length = 0 Then
            MsgBox("Enter GST No")
            Exit Sub
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Dim tramt As SqlTransaction = Nothing
        conn2.Open()
        tramt = conn2.BeginTransaction
        Try

            Dim query2 As String = ""
            ' Rows are matched on lblloctn, set by shoinvadddet, and on the legal name as
            ' currently typed. Editing the legal name therefore matches no row, and the update
            ' silently changes nothing.
            query2 = "update tblshipsupdet set ShipStCd=@ShipStCd,shippincd=@shippincd,ShippAdd2=@ShippAdd2,ShipStNm=@ShipStNm,shipgstno=@shipgstno, ShipTradeNm=@ShipTradeNm,ShippAdd1=@ShippAdd1 ,Shipcity=@Shipcity where destntn=@destntn and shiplegalnm=@shplegalnm"
            Dim cmd2 As New SqlCommand(query2, conn2)
            cmd2.Parameters.AddWithValue("@ShippAdd2", Trim(txtshipadd2.Text))
            cmd2.Parameters.AddWithValue("@ShipStNm", Trim(cbshipstate.Text))
            cmd2.Parameters.AddWithValue("@shipgstno", Trim(txtshipgstcd.Text))
            cmd2.Parameters.AddWithValue("@shplegalnm", Trim(txtshiplegalnm.Text))
            cmd2.Parameters.AddWithValue("@ShipStCd", Val(cbshipstate.SelectedValue))
            cmd2.Parameters.AddWithValue("@shippincd", Trim(txtshippincd.Text))
            cmd2.Parameters.AddWithValue("@ShipLegalNm", Trim(txtshiplegalnm.Text))
            cmd2.Parameters.AddWithValue("@ShippAdd1", Trim(txtShipadd.Text))
            cmd2.Parameters.AddWithValue("@Shipcity", UCase(Trim(txtshipcity.Text)))
            cmd2.Parameters.AddWithValue("@ShipTradeNm", Trim(txtshiptradenm.Text))
            cmd2.Parameters.AddWithValue("@destntn", Trim(lblloctn.Text))
            cmd2.Transaction = tramt
            cmd2.ExecuteNonQuery()


            Dim query As String = ""
            ' Only invoices whose irnnostr is still NULL are updated. For others this affects zero
            ' rows and the success message still appears.
            query = "update tbl_saledatamast set shipstatenm=@ShipStNm,shipgstno=@shipgstno, ShipLegalNm=@ShipLegalNm ,ShipTradeNm=@ShipTradeNm,ShippAdd1=@ShippAdd1 ,ShippAdd2=@ShippAdd2 ,Shipcity=@Shipcity ,shippincd=@shippincd ,ShipStCd=@ShipStCd  where  invidnew=@tokenno  and irnnostr is null "
            Dim cmd As New SqlCommand(query, conn2)

            ' Each SqlCommand has its own parameter collection, so the values are added again for
            ' this statement.
            cmd.Parameters.AddWithValue("@ShipStNm", Trim(cbshipstate.Text))
            cmd.Parameters.AddWithValue("@shipgstno", Trim(txtshipgstcd.Text))
            cmd.Parameters.AddWithValue("@tokenno", cbtkn.Text)

            cmd.Parameters.AddWithValue("@ShipStCd", Val(cbshipstate.SelectedValue))
            cmd.Parameters.AddWithValue("@shippincd", Trim(txtshippincd.Text))
            cmd.Parameters.AddWithValue("@ShipLegalNm", Trim(txtshiplegalnm.Text))
            cmd.Parameters.AddWithValue("@ShippAdd1", Trim(txtShipadd.Text))
            cmd.Parameters.AddWithValue("@ShippAdd2", Trim(txtshipadd2.Text))
            cmd.Parameters.AddWithValue("@Shipcity", UCase(Trim(txtshipcity.Text)))
            cmd.Parameters.AddWithValue("@ShipTradeNm", Trim(txtshiptradenm.Text))

            cmd.Transaction = tramt
            cmd.ExecuteNonQuery()


            ' Both updates commit together. An exception in either rolls back both and shows its
            ' message.
            tramt.Commit()
            If conn2.State = ConnectionState.Open Then conn2.Close()

            MsgBox("Shipping Details Modified Successfully")
        Catch ex As Exception
            tramt.Rollback()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
