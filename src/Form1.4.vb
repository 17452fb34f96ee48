' Lets a user pick a sale invoice that has no IRN yet, edit its buyer details, and request an
' e-invoice IRN through invoice_api_test; it also lists the invoices already e-invoiced on a
' chosen date. shotokens fills cbtkn with the pending invoices, and shoirn fills cbirn with the
' day's e-invoiced ones and shows the IRN and ack number of the first. cmdmod_Click writes the
' edited buyer details to tblsupdet2 and tbl_saledatamast in one transaction. Button1_Click loads
' the invoice type, our company details and the invoice totals into fields of General, then calls
' generate_IRN_QR and refreshes both lists. Every method shares conn2 and closes it before and
' after each use, because a command cannot open a connection that is already open.
Imports System.Runtime.Remoting.Messaging
Imports System.Data.SqlClient
Imports RestSharp
Imports System.Text.Encoding
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Math
Imports OpenCvSharp.Dnn
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An invoice that already has an IRN matches no row in the sale update because of the irnnostr
    ''' is null filter, so its stored buyer details stay as they are.
    ''' </summary>
    Private Sub cmdmod_Click(sender As Object, e As EventArgs) Handles cmdmod.Click
        If Trim(txtName.Text) = "" Or Trim(txtName.Text) = " " Then
            MsgBox("Buyer Name is Must")
            Exit Sub
        End If

        If txtName.Text = "" Then
            MsgBox("Please enter Name")
            Exit Sub
        End If
        ' The transaction begins on a freshly opened connection, and both commands must be given
        ' tn before they execute, because SqlClient rejects commands on a connection with a
        ' pending transaction unless they are enlisted in it.
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Dim tn As SqlClient.SqlTransaction = Nothing
        conn2.Open()
        tn = conn2.BeginTransaction

        Try
            Dim str As String = ""
            str = "update  tbl_saledatamast set  emailoff=@emailoff,  GSTCd=@GSTCd,GSTStCd=@GSTStCd, SupFrm=@SupFrm,prnm=@prnm,addln1=@addln1,addln2=@addln2,city=@city,pincd=@pincd,mobno=@mobno,bstate=@bstate where invidnew=@invidnew  and irnnostr is null"

            Dim cmd As New SqlCommand(str, conn2)
            ' The invoice is matched on cbtkn.Text, the displayed token (invidnew, which shotokens
            ' aliases as tokenno), and not on SelectedValue.
            cmd.Parameters.AddWithValue("@invidnew", Trim(cbtkn.Text))
            cmd.Parameters.AddWithValue("@emailoff", Trim(txtEmailOff.Text))
            ' Val turns an empty or non-numeric selection into 0, so the state code is stored as 0
            ' rather than the update failing.
            cmd.Parameters.AddWithValue("@GSTStCd", Val(cmbadd3.SelectedValue))
            cmd.Parameters.AddWithValue("@GSTCd", Trim(txtgstcd.Text))
            cmd.Parameters.AddWithValue("@supfrm", Trim(txtName.Text))
            cmd.Parameters.AddWithValue("@prnm", Trim(txtPrintNm.Text))
            cmd.Parameters.AddWithValue("@addln1", Trim(txtbuyadd1.Text))
            cmd.Parameters.AddWithValue("@addln2", Trim(txtbuyadd2.Text))

            cmd.Parameters.AddWithValue("@add3", Trim(cmbadd3.Text))
            cmd.Parameters.AddWithValue("@bstate", Trim(cmbadd3.Text))
            cmd.Parameters.AddWithValue("@city", UCase(Trim(txtsupCity.Text)))
            cmd.Parameters.AddWithValue("@pincd", Trim(txtbuyPincd.Text))
            cmd.Parameters.AddWithValue("@mobno", Trim(txtMobile.Text))
            cmd.Parameters.AddWithValue("@LedgLegalNm", Trim(txtPrintNm.Text))



            Dim str2 As String = ""
            ' Runs before the sale update in the same transaction, so the subquery reads the SupFrm
            ' value stored in tbl_saledatamast for this invoice before it is changed.
            str2 = "update  tblsupdet2 set emailoff=@emailoff,GSTStatus=@GSTStatus,  GSTCd=@GSTCd,GSTStCd=@GSTStCd, SupFrm=@SupFrm,prnm=@prnm,addln1=@addln1,addln2=@addln2,city=@city,pincd=@pincd,mobno=@mobno,bstate=@bstate where   [supfrm]=(select supfrm from tbl_saledatamast where invidnew=@invidnew)"

            Dim cmd2 As New SqlCommand(str2, conn2)
            cmd2.Parameters.AddWithValue("@emailoff", Trim(txtEmailOff.Text))
            cmd2.Parameters.AddWithValue("@invidnew", Trim(cbtkn.Text))

            ' The status comes from txtGstStCd while the stored GSTStCd comes from cmbadd3. A
            ' blank GST code gives "No". Otherwise a state code of 5 gives "Intra" and any other
            ' gives "Inter"; for example "05" goes through Val to 5 and gives "Intra".
            If txtgstcd.Text.Length = 0 Then
                cmd2.Parameters.AddWithValue("@GSTStatus", "No")
            ElseIf Val(txtGstStCd.Text) = "5" Then
                cmd2.Parameters.AddWithValue("@GSTStatus", "Intra")
            ElseIf Val(txtGstStCd.Text) <> "5" Then
                cmd2.Parameters.AddWithValue("@GSTStatus", "Inter")
            End If

            cmd2.Parameters.AddWithValue("@GSTStCd", Val(cmbadd3.SelectedValue))
            cmd2.Parameters.AddWithValue("@GSTCd", Trim(txtgstcd.Text))
            cmd2.Parameters.AddWithValue("@supfrm", Trim(txtName.Text))
            cmd2.Parameters.AddWithValue("@prnm", Trim(txtPrintNm.Text))
            cmd2.Parameters.AddWithValue("@addln1", Trim(txtbuyadd1.Text))
            cmd2.Parameters.AddWithValue("@addln2", Trim(txtbuyadd2.Text))

            cmd2.Parameters.AddWithValue("@add3", Trim(cmbadd3.Text))
            cmd2.Parameters.AddWithValue("@bstate", Trim(cmbadd3.Text))
            cmd2.Parameters.AddWithValue("@city", UCase(Trim(txtsupCity.Text)))
            cmd2.Parameters.AddWithValue("@pincd", Trim(txtbuyPincd.Text))
            cmd2.Parameters.AddWithValue("@mobno", Trim(txtMobile.Text))
            cmd2.Parameters.AddWithValue("@LedgLegalNm", Trim(txtPrintNm.Text))
            cmd2.Transaction = tn
            cmd2.ExecuteNonQuery()

            cmd.Transaction = tn
            cmd.ExecuteNonQuery()

            tn.Commit()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox("Modified Successfully")
        Catch ex As Exception
            tn.Rollback()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub

    ''' <summary>
    ''' The date is passed as a string formatted "dd/MMM/yy" with the invariant culture, so the
    ''' month abbreviation does not depend on the machine's locale.
    ''' </summary>
    Sub shoirn()
        If conn2.State = ConnectionState.Open Then conn2.Close()


        Dim qry As String
        qry = "SELECT    (tokenno),snoinv FROM  vw_saledatamast  where  einvgen is not null and acknostr is not null and invdt=@invdt  order by snoinv desc  "
        Dim cmd As SqlCommand = New SqlCommand(qry, conn2)
        cmd.Parameters.AddWithValue("@invdt", DateTimePicker1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
        Dim dt1 As DataTable = New DataTable("Publishers7")
        ' Fill opens and closes conn2 itself when the connection is closed, which is why no
        ' explicit Open is needed here.
        da.Fill(dt1)
        Dim iResult As Integer = dt1.Rows.Count
        If iResult > 0 Then
            cbirn.DataSource = dt1
            cbirn.DisplayMember = "tokenno"
            cbirn.ValueMember = "snoinv"
            cbirn.Enabled = True
        Else
            cbirn.SelectedIndex = -1
            cbirn.Enabled = False
            ' With no rows the IRN and ack boxes are cleared and the method returns here.
            txtirnno.Text = ""
            txtackno.Text = ""
            Exit Sub


        End If
        cbirn.DropDownStyle = ComboBoxStyle.DropDownList
        Try
            ' Because rows are ordered by snoinv descending, index 0 selects the highest-numbered
            ' invoice. If that fails, the error is swallowed and the selection stays as it is.
            cbirn.SelectedIndex = 0
        Catch ex As Exception
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmd2 = New SqlCommand("select irnnostr,acknostr from tbl_saledatamast where snosale =@invno ", conn2)
            ' cbirn's value is the view's snoinv, matched here against snosale in the sale table.
            cmd2.Parameters.AddWithValue("@invno", Val(cbirn.SelectedValue))
            conn2.Open()
            dr = cmd2.ExecuteReader
            If dr.Read Then
                Try
                    ' A NULL column cannot convert to String and throws, so each box is read in
                    ' its own Try; a NULL ack number then blanks only that box and not the IRN.
                    txtackno.Text = dr(1)
                Catch ex As Exception
                    txtackno.Text = ""
                End Try
                Try
                    txtirnno.Text = dr(0)
                Catch ex As Exception
                    txtirnno.Text = ""
                End Try
            End If
        Catch ex As SqlException
            txtackno.Text = ""
            txtirnno.Text = ""
            MsgBox(ex.Message)
        Catch ex As Exception
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub
    ''' <summary>
    ''' Only e-invoice sales with a 15-character GST code, no IRN and no justrem are listed. ISNULL
    ''' turns a missing code into 0, length 1, so such invoices are excluded.
    ''' </summary>
    Sub shotokens()
        If conn2.State = ConnectionState.Open Then conn2.Close()


        Dim qry As String
        qry = "SELECT    invidnew as tokenno,snosale as snoinv FROM  tbl_saledatamast  where  einvyn='y' and  len(isnull(gstcd,0) )=15 and  irnnostr is null   and justrem is null   order by snosale desc"
        Dim cmd As SqlCommand = New SqlCommand(qry, conn2)
        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
        Dim dt1 As DataTable = New DataTable("Publishers7")
        da.Fill(dt1)
        Dim iResult As Integer = dt1.Rows.Count
        If iResult > 0 Then
            cbtkn.DataSource = dt1
            cbtkn.DisplayMember = "tokenno"
            cbtkn.ValueMember = "snoinv"
            cbtkn.Enabled = True
        Else
            ' With no eligible rows the combo box is disabled, and its earlier DataSource is not
            ' replaced.
            cbtkn.SelectedIndex = -1
            cbtkn.Enabled = False
            Exit Sub


        End If
        cbtkn.DropDownStyle = ComboBoxStyle.DropDownList
        Try
            cbtkn.SelectedIndex = 0
        Catch ex As Exception
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub


    ''' <summary>
    ''' Returns a DataSet with a "SalesData" table holding every view row of the selected invoice,
    ''' numbered by RowSno in snosale order. It is the payload that generate_IRN_QR hands to
    ''' auth_token.
    ''' </summary>
    Private Function GetSalesData()
        Dim ds As New DataSet()
        Dim str As String = "SELECT ROW_NUMBER() OVER (ORDER BY snosale) AS RowSno,* from [vw_saledatamast] where snoinv=@tokenno"
        Dim cmd As New SqlCommand(str, conn2)
        Dim da As New SqlDataAdapter(cmd)
        cmd.Parameters.AddWithValue("@tokenno", cbtkn.SelectedValue)
        da.Fill(ds, "SalesData")
        da.Dispose()
        cmd.Dispose()
        Return ds
    End Function
    ''' <summary>
    ''' Both branches make the same call, so the result is whatever auth_token returns;
    ''' Button1_Click shows it as the ack number.
    ''' </summary>
    Public Function generate_IRN_QR() As String
        Dim ackno As String = ""
        Dim dt1 As New DataTable
        ' General.invtyp must be set before this call: invoice_api_test sends it as the document
        ' type, for invoices and for credit/debit notes alike.
        If General.invtyp = "INV" Then
            Dim obj As New invoice_api_test
            ackno = obj.auth_token(General.PWdLsc, GetSalesData())

        Else
            Dim objCDN As New invoice_api_test
            ackno = objCDN.auth_token(General.PWdLsc, GetSalesData())

        End If
        Return ackno
    End Function


    ''' <summary>
    ''' The order matters. The invoice type, company fields and totals must all be in General before
    ''' generate_IRN_QR runs, because only General.PWdLsc and the sales DataSet are passed to it
    ''' directly.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If conn2.State = ConnectionState.Open Then conn2.Close()

        Try

            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmd2invtyp = New SqlCommand("select  invtyp from tbl_saledatamast where snosale=@snosale ", conn2)
            cmd2invtyp.Parameters.AddWithValue("@snosale", cbtkn.SelectedValue)
            conn2.Open()
            drinvtyp = cmd2invtyp.ExecuteReader
            ' If no row is found, General.invtyp keeps the value from the previous invoice; a NULL
            ' invtyp becomes "".
            If drinvtyp.Read Then
                Try
                    General.invtyp = drinvtyp("invtyp")
                Catch ex As Exception
                    General.invtyp = ""
                End Try
            End If
            If conn2.State = ConnectionState.Open Then conn2.Close()
        Catch ex As Exception
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()

        ' General.snoinv is set before the confirmation prompt, so it changes even when the user
        ' then declines.
        General.snoinv = cbtkn.SelectedValue
        msg = "Do you want to Generate IRN?" ' Define message.
        style = vbYesNoCancel + vbQuestion    ' Define buttons.
        title = "MsgBox Demonstration"    ' Define title.
        ' Display message.
        response = MsgBox(msg, style, title)
        ' Only Yes continues; both No and Cancel leave the handler.
        If response = vbYes Then    'User chose Yes.
            MsgBox("Started Wait for Next Message")
        Else    ' User chose No.
            Exit Sub
        End If

        If dgitems.Rows.Count = 0 Then
            MsgBox("Enter Company data First")
            Exit Sub
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()

        Try

            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmd2 = New SqlCommand("select  OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast ", conn2)
            conn2.Open()
            dr = cmd2.ExecuteReader
            ' Only the first row of tblEInvMast is read. Each NULL column becomes "" on its own,
            ' and an error anywhere in the lookup is swallowed, leaving the fields of General as
            ' they were.
            If dr.Read Then
                Try
                    General.OurGStNo = dr("OurGStNo")
                Catch ex As Exception
                    General.OurGStNo = ""
                End Try
                Try
                    General.OurLegalNm = dr("OurLegalNm")
                Catch ex As Exception
                    General.OurLegalNm = ""
                End Try
                Try
                    General.OurAdd1 = dr("OurAdd1")
                Catch ex As Exception
                    General.OurAdd1 = ""
                End Try
                Try
                    General.OurAdd2 = dr("OurAdd2")
                Catch ex As Exception
                    General.OurAdd2 = ""
                End Try
                Try
                    General.OurLoc = dr("OurLoc")
                Catch ex As Exception
                    General.OurLoc = ""
                End Try
                Try
                    General.OurPh = dr("OurPh")
                Catch ex As Exception
                    General.OurPh = ""
                End Try
                Try
                    General.OurEmail = dr("OurEmail")
                Catch ex As Exception
                    General.OurEmail = ""
                End Try
                Try
                    General.OurPinCd = dr("OurPinCd")
                Catch ex As Exception
                    General.OurPinCd = ""
                End Try
                Try
                    General.OurStCd = dr("OurStCd")
                Catch ex As Exception
                    General.OurStCd = ""
                End Try
            End If
            If conn2.State = ConnectionState.Open Then conn2.Close()
        Catch ex As Exception
        End Try
        If conn2.State = ConnectionState.Open Then conn2.Close()
        ' The totals are reset before the query so that values from a previous invoice cannot leak
        ' into this one.
        General.totsalewt = 0
        General.InvIGSTAmt = 0
        General.InvTcsTAmt = 0
        General.InvCGSTAmt = 0
        General.InvSGSTAmt = 0
        General.totInvAmtwithTax = 0
        General.totInvAssVal = 0
        If conn2.State = ConnectionState.Open Then conn2.Close()
        ' SUM with no matching rows still returns one row of NULLs, so dr.Read succeeds and each
        ' Try below sets its total to 0. When nothing is selected, Val gives 0 and the query
        ' filters on snoinv=0. The GST amounts are rounded to 2 decimals in SQL.
        cmd2 = New SqlCommand("select sum(tcsamtit) as InvTcsAmt,sum(amtaftd) as amtaftd,sum(beftcsamt) as amtafttax,sum(unetwt) as TotWt,round(sum(igstamt),2) as InvIGSTAmt,round(sum(cgstamt),2) as InvCGSTAmt,round(sum(sgstamt),2)as InvSGSTAmt from [vw_saledatamast] where snoinv=" & Val(cbtkn.SelectedValue) & "", conn2)
        conn2.Open()
        dr = cmd2.ExecuteReader
        If dr.Read Then
            Try
                General.InvTcsTAmt = dr("InvTcsAmt")
            Catch ex As Exception
                General.InvTcsTAmt = 0
            End Try
            Try
                General.totInvAssVal = dr("amtaftd")
            Catch ex As Exception
                General.totInvAssVal = 0
            End Try
            Try
                General.totInvAmtwithTax = dr("amtafttax")
            Catch ex As Exception
                General.totInvAmtwithTax = 0
            End Try
            Try
                General.totsalewt = dr("TotWt")
            Catch ex As Exception
                General.totsalewt = 0
            End Try
            Try
                General.InvIGSTAmt = dr("InvIGSTAmt")
            Catch ex As Exception
                General.InvIGSTAmt = 0
            End Try
            Try
                General.InvCGSTAmt = dr("InvCGSTAmt")
            Catch ex As Exception
                General.InvCGSTAmt = 0
            End Try
            Try
                General.InvSGSTAmt = dr("InvSGSTAmt")
            Catch ex As Exception
                General.InvSGSTAmt = 0
            End Try

        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            Dim ack As String
            ack = generate_IRN_QR()

            MsgBox("Generated IRN Now Click Refresh,Ack No:-" & ack)

            ' Both lists are reloaded from the database after generation, so they show the state
            ' it left behind.
            shotokens()
            shoirn()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Closing this form re-enables the main form's menu item, so the form can be opened again from
    ''' there.
    ''' </summary>
    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmMain.RePrintReGenerateInvToolStripMenuItem.Enabled = True
    End Sub
End Class
