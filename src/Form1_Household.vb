' Looks up, prints and exports e-invoices, and keeps GST party details in step with a local table.
' The invoice type read from vw_prQrCodeEinvDet picks one of two Crystal reports, which are either
' printed for the selected invoice or exported to PDF for every entry in cbirn. For GST numbers,
' tblgstDet is read into the buyer or ship-to fields, and the ship-to button also queries a remote
' GST search service and stores its parsed answer. Every method shares the form-level connection
' conn2, so each closes it before opening it and closes it again when done.
Imports System.Data.SqlClient
Imports RestSharp
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        ' Val gives 0 for an empty or non-numeric value, so no invoice is selected and the queries
        ' below simply find no row.
        snoinv = Val(cbirn.SelectedValue)

        If conn2.State = ConnectionState.Open Then conn2.Close()
        ' conn2 is closed first because opening an already open connection throws, and the shared
        ' DataReader may still hold it.
        cmdsql = New SqlCommand("Select  invtyp from vw_prQrCodeEinvDet where snoinv=" & snoinv & "", conn2)
        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        invtypstr = ""
        If DataReader.Read Then
            Try
                ' A DBNull invtyp throws on assignment; the catch leaves invtypstr empty, which
                ' sends the invoice to the credit/debit note report below.
                invtypstr = DataReader("invtyp")
            Catch ex As Exception

            End Try
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
        ' Only the exact text "INV" selects EInvP; any other value, including no row at all, uses
        ' EInvPCDN.
        If invtypstr = "INV" Then
            Dim report As New EInvP
            Dim da As SqlDataAdapter
            Dim ds As DataSet1
            ds = New DataSet1()
            ' Rows from the view need not satisfy the typed dataset's keys or null rules, and with
            ' constraints on, Fill would throw a ConstraintException.
            ds.EnforceConstraints = False
            da = New SqlDataAdapter("Select  * from vw_prQrCodeEinvDet where snoinv=" & snoinv & "", conn2)
            da.SelectCommand.CommandTimeout = 500
            da.Fill(ds, "vw_prQrCodeEinvDet")
            da.Dispose()
            report.SetDataSource(ds)
            ' Prints three collated copies; start and end page 0 tell Crystal to print every page.
            report.PrintToPrinter(3, True, 0, 0)
            report.Close()
            report.Dispose()
        Else
            Dim report As New EInvPCDN
            Dim da As SqlDataAdapter
            Dim ds As DataSet1
            ds = New DataSet1()
            ds.EnforceConstraints = False
            da = New SqlDataAdapter("Select  * from vw_prQrCodeEinvDet where snoinv=" & snoinv & "", conn2)
            da.SelectCommand.CommandTimeout = 500
            da.Fill(ds, "vw_prQrCodeEinvDet")
            da.Dispose()
            report.SetDataSource(ds)
            report.PrintToPrinter(3, True, 0, 0)
            report.Close()
            report.Dispose()
        End If


    End Sub
    ''' <summary>
    ''' All three branch radio buttons call this, and each sets the same state names and colour. A
    ''' radio switch raises CheckedChanged on both the old and new button, so it runs twice per
    ''' switch.
    ''' </summary>
    Public Sub shobranchcolor()

        OurBillStateNm = ""
        ourstnm = "UK"
        OurBillStateNm = "Uttaranchal"
        Me.BackColor = Color.LightGray
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try

            ' Clearing the grid's DataSource before rebinding it to bindingSource1 makes the grid
            ' rebuild its columns from the data GetData loads.
            dgitems.DataSource = Nothing
        Catch ex As Exception

        End Try

        Try

            dgitems.DataSource = bindingSource1

            GetData("select  OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail,ourstate from tblEInvMast ")


        Catch ex As Exception

        End Try
        ' shotokens runs after the grid is rebound, even when the GetData call failed and its
        ' exception was swallowed.
        shotokens()
    End Sub
    Private Sub rbup_CheckedChanged(sender As Object, e As EventArgs) Handles rbup.CheckedChanged
        shobranchcolor()
    End Sub
    Private Sub rbUk_CheckedChanged(sender As Object, e As EventArgs) Handles rbUk.CheckedChanged
        shobranchcolor()
    End Sub

    Private Sub rbRaj_CheckedChanged(sender As Object, e As EventArgs) Handles rbRaj.CheckedChanged
        shobranchcolor()
    End Sub

    Private Sub dgitems_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgitems.CellContentClick

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        shoirn()

    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Dim folderPath As String
        Dim folderBrowser As New FolderBrowserDialog
        folderBrowser.Description = "Select folder to save invoice PDFs"
        If folderBrowser.ShowDialog() = DialogResult.OK Then
            folderPath = folderBrowser.SelectedPath

            For i As Integer = 0 To cbirn.Items.Count - 1
                ' Setting SelectedIndex is what makes SelectedValue and Text refer to the i-th
                ' invoice, so the loop leaves the last item selected.
                cbirn.SelectedIndex = i

                ' This local shadows the form-level snoinv that Button6 sets, so exporting leaves
                ' that value unchanged.
                Dim snoinv As Integer = CInt(Val(cbirn.SelectedValue))
                Dim cbirnTxt As String = cbirn.Text

                ' --- Fetch invoice type from view ---
                Dim invTyp As String = ""
                If conn2.State = ConnectionState.Open Then conn2.Close()
                cmdsql = New SqlCommand("SELECT invtyp FROM vw_prQrCodeEinvDet WHERE snoinv=" & snoinv, conn2)
                conn2.Open()
                DataReader = cmdsql.ExecuteReader()
                If DataReader.Read Then
                    invTyp = DataReader("invtyp").ToString()
                End If
                ' Closing the connection also ends the reader, so the adapter below can open conn2
                ' again for its own query.
                conn2.Close()

                ' --- Choose correct report ---
                Dim rpt As ReportClass
                If invTyp = "INV" Then
                    rpt = New EInvP()
                Else
                    rpt = New EInvPCDN()
                End If

                ' --- Fill dataset ---
                Dim ds As New DataSet1()
                ds.EnforceConstraints = False
                Dim da As New SqlDataAdapter("SELECT * FROM vw_prQrCodeEinvDet WHERE snoinv=" & snoinv, conn2)
                da.SelectCommand.CommandTimeout = 500
                da.Fill(ds, "vw_prQrCodeEinvDet")
                da.Dispose()

                rpt.SetDataSource(ds)

                ' --- Export to PDF ---
                Dim fileName As String = "EINV_" & cbirnTxt.ToString & "_PrintDate_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".pdf"
                Dim filePath As String = Path.Combine(folderPath, fileName)

                rpt.ExportToDisk(ExportFormatType.PortableDocFormat, filePath)
                rpt.Close()
                rpt.Dispose()

            Next

            ' Reached only after every item exports; an exception in any iteration ends the loop
            ' without this message.
            MsgBox("Done")
        End If


    End Sub


    ''' <summary>
    ''' Loads ship-to details from tblgstDet if the GST number is already stored, then always
    ''' queries the remote search service as well. It overwrites the fields with the service's
    ''' answer and inserts that answer as a new tblgstDet row.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim gstno As String

        gstno = txtshipgstcd.Text

        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlCommand("Select Count(*) from [tblgstDet] where gstno=@gstno", conn2)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then
            ' A count above zero means a local row exists; shogtstshipdet then fills the ship-to
            ' fields before the remote lookup replaces them.
            If DataReader(0) > 0 Then
                If conn2.State = ConnectionState.Open Then conn2.Close()
                Call shogtstshipdet()
            Else
                If conn2.State = ConnectionState.Open Then conn2.Close()
            End If
            If conn2.State = ConnectionState.Open Then conn2.Close()
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()


        ' The GST number is appended to the query string untrimmed, while the local check and the
        ' insert use the trimmed text.
        Dim client = New RestClient(System.Configuration.ConfigurationManager.AppSettings("GstSearchUrl") & "?gstin=" & gstno & "&action=TP")
        client.Timeout = -1
        Dim request = New RestRequest(Method.GET)
        request.AddHeader("ocp-apim-subscription-key", "YOUR_SUBSCRIPTION_KEY")
        request.AddHeader("Encryption", "Yes")
        request.AlwaysMultipartFormData = True
        Dim response As IRestResponse = client.Execute(request)
        If response.StatusCode.ToString = "OK" Then
            If response.Content <> "" Then
                Dim responsedata As ResponseData = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ResponseData)(response.Content)

                Dim statuscode As String = responsedata.status_cd
                ' A status_cd of 0 means the service rejected the number; CDbl throws if status_cd
                ' is empty or not numeric.
                If CDbl(statuscode) = 0 Then
                    MsgBox("InValid GST Number")
                    Exit Sub
                End If
                Dim encryptedString As String = responsedata.data

                ' The data field is Base64; its bytes are read as UTF-8 text holding the taxpayer
                ' record, which is then searched as flat text.
                Dim b As Byte() = System.Convert.FromBase64String(encryptedString)


                Dim keystr As String = System.Text.Encoding.UTF8.GetString(b)

                Dim plainstr = getPlainString(keystr)

                txtshiplegalnm.Text = getResultStr(plainstr, "lgnm")
                txtshiptradenm.Text = getResultStr(plainstr, "tradeNam")
                txtShipadd.Text = getResultStr(plainstr, "loc")
                ' The second address line joins the stj value with the first "st" found after
                ' "pradr", so the street comes from the principal address block rather than an
                ' earlier key. If "pradr" is absent, Substring(-1) throws.
                txtshipadd2.Text = getResultStr(plainstr, "stj") + ", " + getResultStr(plainstr.ToString.Substring(plainstr.ToString.IndexOf("pradr")), "st")
                Try
                    ' FindStringExact returns -1 when no state name matches, which clears the
                    ' selection.
                    cbshipstate.SelectedIndex = cbshipstate.FindStringExact(getResultStr(plainstr, "stcd"))
                Catch ex As Exception

                    cbshipstate.SelectedIndex = -1
                End Try

                txtshipcity.Text = getResultStr(plainstr, "loc")
                txtshippincd.Text = getResultStr(plainstr, "pncd")
                Dim ownnm As Object = getResultStr(plainstr, "addr")

                If conn2.State = ConnectionState.Open Then conn2.Close()
                conn2.Open()

                Dim transaction As SqlClient.SqlTransaction
                transaction = conn2.BeginTransaction

                Try

                    Dim sql As String = ""

                    sql = "insert into tblgstDet " & _
                    "(gstno ,LegalNm , TradeNm ,addln1 ,addln2 ,[State] ,cityNm ,GStatus ,PinCd ,STCd ) " + _
                    "values (@gstno ,@LegalNm , @TradeNm ,@add1 ,@add2 ,@State ,@supcityNm ,@GStatus ,@BuyPinCd ,@STCd )"

                    Dim cmd As New SqlClient.SqlCommand(sql, conn2)
                    cmd.Parameters.AddWithValue("@TradeNm", Trim(txtshiptradenm.Text))
                    cmd.Parameters.AddWithValue("@LegalNm", Trim(txtshiplegalnm.Text))
                    ' Val of an empty SelectedValue is 0, so STCd is stored as 0 when no state is
                    ' chosen.
                    cmd.Parameters.AddWithValue("@STCd", Val(cbshipstate.SelectedValue))
                    cmd.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
                    cmd.Parameters.AddWithValue("@add1", Trim(txtShipadd.Text))
                    cmd.Parameters.AddWithValue("@add2", Trim(txtshipadd2.Text))
                    cmd.Parameters.AddWithValue("@state", Trim(cbshipstate.Text))
                    cmd.Parameters.AddWithValue("@supcityNm", UCase(Trim(txtshipcity.Text)))
                    cmd.Parameters.AddWithValue("@BuyPinCd", Trim(txtshippincd.Text))
                    ' GStatus is stored empty, so shogtstdet shows no status for rows added here
                    ' until something else sets it.
                    cmd.Parameters.AddWithValue("@GStatus", "")
                    cmd.Transaction = transaction

                    cmd.ExecuteNonQuery()

                    transaction.Commit()


                    If conn2.State = ConnectionState.Open Then conn2.Close()

                Catch ex As Exception

                    ' Any insert failure is rolled back and swallowed, so the fields keep the
                    ' remote values even though nothing was saved.
                    transaction.Rollback()
                    If conn2.State = ConnectionState.Open Then conn2.Close()
                End Try


            End If
        End If

    End Sub
    ''' <summary>
    ''' Copies one tblgstDet row into the ship-to fields. Every column has its own Try so that a
    ''' DBNull value, which throws when assigned to Text, blanks only that field.
    ''' </summary>
    Public Sub shogtstshipdet()

        ' An empty GST number returns before any query, leaving the fields as they were.
        If txtshipgstcd.Text.Length = 0 Then Exit Sub

        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlCommand("Select * from [tblgstDet] where gstno=@gstno", conn2)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtshipgstcd.Text))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then

            Try
                txtshiplegalnm.Text = DataReader("LegalNm")
            Catch ex As Exception
                txtshiplegalnm.Text = ""
            End Try

            Try
                txtshiptradenm.Text = DataReader("TradeNm")
            Catch ex As Exception
                txtshiptradenm.Text = ""
            End Try

            Try
                txtShipadd.Text = DataReader("addln1")
            Catch ex As Exception
                txtShipadd.Text = ""
            End Try

            Try
                txtshipadd2.Text = DataReader("addln2")
            Catch ex As Exception
                txtshipadd2.Text = ""
            End Try

            Try
                cbshipstate.SelectedIndex = cbshipstate.FindStringExact(DataReader("State"))
            Catch ex As Exception
                cbshipstate.SelectedIndex = -1
            End Try

            Try
                txtshipcity.Text = DataReader("cityNm")
            Catch ex As Exception
                txtshipcity.Text = ""
            End Try

            Try
                txtshippincd.Text = DataReader("PinCd")
            Catch ex As Exception
                txtshippincd.Text = ""
            End Try

        End If

        If conn2.State = ConnectionState.Open Then conn2.Close()

    End Sub

    ''' <summary>
    ''' Returns the text between the first occurrence of tosearch, anywhere in key or value, and the
    ''' next comma, with the key, colons and quotes removed. For example, for lgnm":"ABC
    ''' LTD","tradeNam" it cuts lgnm":"ABC LTD", and the removals leave ABC LTD. A value holding a
    ''' comma is cut there and loses its own colons; if tosearch is not found, the exception leaves
    ''' the result Nothing.
    ''' </summary>
    Function getResultStr(res As String, tosearch As String)
        Dim result As String
        Try

            Dim fromkey As Object = res.Substring(res.IndexOf(tosearch))
            ' fromkey begins at tosearch, so startpos is always 0 and endpos doubles as the length
            ' to take.
            Dim startpos As Integer = fromkey.IndexOf(tosearch)
            Dim endpos As Integer = fromkey.IndexOf(",")
            ' The last key has no comma after it: its value runs to the end.
            If endpos < 0 Then endpos = fromkey.Length
            result = fromkey.Substring(startpos, endpos)
            result = result.Replace(Trim(tosearch), "")
            result = result.Replace(":", "")
            result = result.Replace("""", "")

        Catch ex As Exception

        End Try
        Return result
    End Function
    ''' <summary>
    ''' Strips JSON braces and brackets so getResultStr can treat the record as one comma-separated
    ''' list. Renaming stjCd keeps a search for "stj" from stopping at that key instead of stj.
    ''' </summary>
    Function getPlainString(str As String)
        Dim plainstr As String
        plainstr = str.Replace("{", "")
        plainstr = plainstr.Replace("}", "")
        plainstr = plainstr.Replace("[", "")
        plainstr = plainstr.Replace("]", "")
        plainstr = plainstr.Replace("stjCd", "esatacd")
        Return plainstr
    End Function

    ''' <summary>
    ''' Fills the buyer fields and GST status label from tblgstDet for txtgstcd, in the same
    ''' per-field way as shogtstshipdet, and also fills txtGstStCd.
    ''' </summary>
    Public Sub shogtstdet()

        If txtgstcd.Text.Length = 0 Then Exit Sub

        If conn2.State = ConnectionState.Open Then conn2.Close()
        cmdsql = New SqlCommand("Select * from [tblgstDet] where gstno=@gstno", conn2)
        cmdsql.Parameters.AddWithValue("@gstno", Trim(txtgstcd.Text))
        conn2.Open()
        DataReader = cmdsql.ExecuteReader
        If DataReader.Read Then

            Try
                txtPrintNm.Text = DataReader("LegalNm")
            Catch ex As Exception
                txtPrintNm.Text = ""
            End Try

            Try
                txtName.Text = DataReader("TradeNm")
            Catch ex As Exception
                txtName.Text = ""
            End Try

            Try
                txtbuyadd1.Text = DataReader("addln1")
            Catch ex As Exception
                txtbuyadd1.Text = ""
            End Try

            Try
                txtbuyadd2.Text = DataReader("addln2")
            Catch ex As Exception
                txtbuyadd2.Text = ""
            End Try

            Try
                cmbadd3.SelectedIndex = cmbadd3.FindStringExact(DataReader("State"))
            Catch ex As Exception
                cmbadd3.SelectedIndex = -1
            End Try

            Try
                txtsupCity.Text = DataReader("cityNm")
            Catch ex As Exception
                txtsupCity.Text = ""
            End Try

            Try
                txtbuyPincd.Text = DataReader("PinCd")
            Catch ex As Exception
                txtbuyPincd.Text = ""
            End Try

            Try
                txtGstStCd.Text = DataReader("STCd")
            Catch ex As Exception
                txtGstStCd.Text = ""
            End Try

            Try
                lblstatus.Text = DataReader("GStatus")
                ' The comparison is case-sensitive, so only lower-case "active" shows green; every
                ' other status, including empty, shows red.
                If lblstatus.Text = "active" Then
                    lblstatus.ForeColor = Color.Green
                Else
                    lblstatus.ForeColor = Color.Red
                End If
            Catch ex As Exception
                ' If GStatus is DBNull the label is blanked but keeps the colour it had before.
                lblstatus.Text = ""
            End Try

        End If

        If conn2.State = ConnectionState.Open Then conn2.Close()

    End Sub

End Class
