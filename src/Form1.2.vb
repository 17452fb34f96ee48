' Runs a Windows form for e-invoice data in SQL Server: it saves the seller's own details to
' tblEInvMast, fills two state combo boxes, and for the invoice chosen in cbirn shows its IRN and
' acknowledgement numbers, its QR image and a Crystal report. Every database call goes through the
' shared connection conn2, which fillconndata creates, so Form1_Load must call it before any
' method touches conn2. Most methods close conn2 before and after use, so each starts from a
' closed connection. The shared field snoinv, set from cbtkn or Button5, picks the invoice shoinv
' reports on, while shoirnno and shoqrcode read cbirn directly.
Imports System.Data.SqlClient
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only the first table of GetSalesData's result is read; with no rows the loop body never
        ' runs and both boxes keep their text.
        Dim ds = GetSalesData()

        ' Loop through the rows of the first table
        For Each row As DataRow In ds.tables(0).rows
            ' Each pass reads row 0, so the boxes end up showing the first row's counterrt and
            ' GSTAdd2 whatever the row count.
            TextBox2.Text = ds.Tables(0).Rows(0)("counterrt")
            TextBox1.Text = ds.Tables(0).Rows(0)("GSTAdd2")
        Next
    End Sub

    Private Sub cbtkn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtkn.SelectedIndexChanged
        Try
            ' The conversion can throw, for example while cbtkn is still being bound; the error is
            ' swallowed, snoinv keeps its last value and the display still refreshes below.
            snoinv = cbtkn.SelectedValue
        Catch ex As Exception

        End Try


        shoirn()
        ' shoirnno reads cbirn rather than snoinv, so it shows cbirn's invoice, which need not be
        ' the one picked in cbtkn.
        shoirnno()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        shotokens()
        shoirn()
    End Sub
    Sub fillconndata()
        ' Only builds the connection object; callers open and close it themselves.
        conn2 = New SqlConnection(connstr)

    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        msg = "Are you Sure to Remove Existing Details if Any?" ' Define message.
        ' The constants add to 1 + 2 + 32 = 35, which is vbYesNoCancel (3) plus the question icon,
        ' so the box offers Yes, No and Cancel.
        style = vbOKCancel + vbAbortRetryIgnore + vbQuestion ' Define buttons.
        title = "MsgBox Demonstration" ' Define title.
        ' Display message.
        response = MsgBox(msg, style, title)
        ' No and Cancel stop here; Yes carries on to validation and saving.
        If response = vbYes Then ' User chose Yes.

        ElseIf response = vbCancel Or response = vbNo Then ' User chose No or Cancel.
            Exit Sub
        End If

        ' The save is refused whenever the grid holds more than one row.
        If dgitems.Rows.Count > 1 Then
            MsgBox("Cannot Enter") : Exit Sub
        End If
        ' The checks run in this order and only the first failure is reported; lengths use the
        ' untrimmed text while Trim catches blanks, so six spaces pass the email length test but
        ' fail on Trim.
        If txtemailId.Text.Length < 6 Or Trim(Me.txtemailId.Text) = "" Then
            MsgBox("Enter Email")
            Exit Sub
        ElseIf txtphno.Text.Length = 0 Or Trim(Me.txtphno.Text) = "" Then
            MsgBox("Enter Phone No")
            Exit Sub
        ElseIf txtGstStCd.Text.Length = 0 Or Trim(Me.txtGstStCd.Text) = "" Then
            MsgBox("Enter GST State Code")
            Exit Sub
        ElseIf txtloctn.Text.Length = 0 Or Trim(Me.txtloctn.Text) = "" Then
            MsgBox("Enter Location")
            Exit Sub
        ElseIf txtPinCd.Text.Length < 6 Or Trim(Me.txtPinCd.Text) = "" Then
            MsgBox("Enter Pin Code")
            Exit Sub
        ElseIf txtadd2.Text.Length = 0 Or Trim(Me.txtadd2.Text) = "" Then
            MsgBox("Enter Address2")
            Exit Sub
        ElseIf txtAdd1.Text.Length = 0 Or Trim(Me.txtAdd1.Text) = "" Then
            MsgBox("Enter Address")
            Exit Sub
        ElseIf txtLegNm.Text.Length = 0 Or Trim(Me.txtLegNm.Text) = "" Then
            MsgBox("Enter Our Legal Name")
            Exit Sub
        ElseIf txtGstNo.Text.Length <> 15 Or Trim(Me.txtGstNo.Text) = "" Then
            MsgBox("Enter GST No")
            Exit Sub
        End If

        Dim trans As SqlTransaction = Nothing
        ' Closing first lets the transaction start on a freshly opened connection even if an
        ' earlier call left conn2 open.
        If conn2.State = ConnectionState.Open Then conn2.Close()
        conn2.Open()
        trans = conn2.BeginTransaction()
        Try
            Dim sqlstr As String = ""
            ' Upsert keyed on Username: an existing row for the user is updated in place,
            ' otherwise a new row is inserted.
            sqlstr = "IF EXISTS (    SELECT 1     FROM dbo.tblEInvMast     WHERE Username=@Username )BEGIN    UPDATE dbo.tblEInvMast    SET         OurStateNm=@OurStateNm,        OurGStNo=@OurGStNo,        OurLegalNm=@OurLegalNm,        OurAdd1=@OurAdd1,        OurAdd2=@OurAdd2,        OurLoc=@OurLoc,        OurPinCd=@OurPinCd,        OurStCd=@OurStCd,        OurPh=@OurPh,        OurEmail=@OurEmail     WHERE Username=@Username END ELSE BEGIN    INSERT INTO dbo.tblEInvMast    (        Username,        OurStateNm,        OurGStNo,        OurLegalNm,        OurAdd1,        OurAdd2,        OurLoc,        OurPinCd,        OurStCd,        OurPh,        OurEmail    )    VALUES    (        @Username,        @OurStateNm,        @OurGStNo,        @OurLegalNm,        @OurAdd1,  @OurAdd2, @OurLoc,@OurPinCd, @OurStCd, @OurPh, @OurEmail) END"
            Dim chksql2 As New SqlCommand(sqlstr, conn2)
            chksql2.Transaction = trans
            ' Username and the state name come from shared fields, not from the form; parameters
            ' bind by name, so the order they are added in does not matter.
            chksql2.Parameters.AddWithValue("@Username", username)

            chksql2.Parameters.AddWithValue("@OurStateNm", ourstnm)

            chksql2.Parameters.AddWithValue("@OurStCd", Trim(txtGstStCd.Text))
            chksql2.Parameters.AddWithValue("@OurPh", Trim(txtphno.Text))
            chksql2.Parameters.AddWithValue("@OurEmail", Trim(txtemailId.Text))
            chksql2.Parameters.AddWithValue("@OurLoc", Trim(txtloctn.Text))
            chksql2.Parameters.AddWithValue("@OurPinCd", Trim(txtPinCd.Text))
            chksql2.Parameters.AddWithValue("@OurAdd1", Trim(txtAdd1.Text))
            chksql2.Parameters.AddWithValue("@OurAdd2", Trim(txtadd2.Text))
            chksql2.Parameters.AddWithValue("@OurGStNo", Trim(txtGstNo.Text))
            chksql2.Parameters.AddWithValue("@OurLegalNm", Trim(txtLegNm.Text))
            chksql2.ExecuteNonQuery()
            trans.Commit()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox("Saved Successfully")
        Catch ex As Exception
            ' Rollback undoes the upsert, and the Exit Sub below skips the grid refresh.
            trans.Rollback()
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
            Exit Sub
        End Try
        Try

            dgitems.DataSource = bindingSource1

            ' Lists every row of tblEInvMast, not only the current user's, into dgitems through
            ' bindingSource1.
            GetData("select  OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast ")

        Catch ex As Exception
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fill opens conn2 itself when it is closed and closes it again afterwards. Only SqlException
    ''' is caught here, so other errors reach the caller's handler.
    ''' </summary>
    Private Sub GetData(ByVal selectCommand As String)
        Try
            ' Create the DataAdapter and DataTable.
            dataAdapter = New SqlDataAdapter(selectCommand, conn2)

            ' The builder derives insert, update and delete commands for dataAdapter from the
            ' select, which needs the query to return a key column for updates and deletes.
            Dim builder As SqlCommandBuilder = New SqlCommandBuilder(dataAdapter)

            Dim table As DataTable = New DataTable
            ' Invariant culture keeps sorting and comparisons in the bound table independent of
            ' the machine's regional settings.
            table.Locale = System.Globalization.CultureInfo.InvariantCulture

            dataAdapter.Fill(table)

            bindingSource1.DataSource = table

            dgitems.AutoResizeColumns(
                DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        Catch ex As SqlException
            MsgBox(ex.Message)
        End Try
    End Sub
    Sub bindComboStates()
        If conn2.State = ConnectionState.Open Then conn2.Close()

        Dim qury As String = "SELECT [statenm],statecd FROM [tblstates] ORDER BY [statenm]"
        Dim cmd3 As New SqlCommand(qury, conn2)
        Dim dataadapter3 As New SqlDataAdapter(cmd3)
        ' Each combo gets its own DataTable, so moving the selection in one does not move the
        ' other.
        Dim ds3 As New DataTable("Publishers3")
        dataadapter3.Fill(ds3)
        Dim cntr As Integer = ds3.Rows.Count
        ' With no states the combo stays unbound and keeps any earlier list.
        If cntr > 0 Then
            cmbadd3.DataSource = ds3
            cmbadd3.DisplayMember = "statenm"
            ' The state name is displayed while SelectedValue returns statecd.
            cmbadd3.ValueMember = "statecd"
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub
    Sub bindShipComboStates()
        If conn2.State = ConnectionState.Open Then conn2.Close()

        Dim qury As String = "SELECT [statenm],statecd FROM [tblstates] ORDER BY [statenm]"
        Dim cmd3 As New SqlCommand(qury, conn2)
        Dim dataadapter3 As New SqlDataAdapter(cmd3)
        Dim ds3 As New DataTable("Publishers3")
        dataadapter3.Fill(ds3)
        Dim cntr As Integer = ds3.Rows.Count
        If cntr > 0 Then
            cbshipstate.DataSource = ds3
            cbshipstate.DisplayMember = "statenm"
            cbshipstate.ValueMember = "statecd"
        End If
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If OurBillStateNm = "Uttarakhand" Then
            rbUk.Checked = True
        End If
        ' conn2 must exist before the two bind calls below use it.
        Call fillconndata()

        bindShipComboStates()

        bindComboStates()
        Try

            ' rbUk ends up checked whatever state name was tested above.
            rbUk.Checked = True
        Catch ex As Exception

        End Try

        Try

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Both calls look up the invoice by cbirn.SelectedValue.
    ''' </summary>
    Private Sub cbirn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbirn.SelectedIndexChanged
        shoirnno()

        shoqrcode()
    End Sub
    Sub shoirnno()

        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmd2 = New SqlCommand("select  irnnostr, acknostr from tbl_saledatamast where snosale =@invno ", conn2)
            ' Val turns the selected value into a number, so "42" gives 42 and text without
            ' leading digits gives 0.
            cmd2.Parameters.AddWithValue("@invno", Val(Me.cbirn.SelectedValue))
            conn2.Open()
            dr = cmd2.ExecuteReader
            ' With no matching row, both boxes keep the previous invoice's numbers.
            If dr.Read Then
                ' Each column is read in its own Try, so a NULL in one, which fails the string
                ' conversion, blanks only that box.
                Try
                    Me.txtackno.Text = dr(1)
                Catch ex As Exception
                    txtackno.Text = ""
                End Try
                Try
                    Me.txtirnno.Text = dr(0)
                Catch ex As Exception
                    txtirnno.Text = ""
                End Try


            End If

        Catch ex As SqlException
            ' Database errors clear both numbers and are shown; any other error is swallowed
            ' silently.
            txtackno.Text = ""
            txtirnno.Text = ""
            MsgBox(ex.Message)
        Catch ex As Exception
        End Try

        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub
    Sub shoqrcode()

        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmd2 = New SqlCommand("select strqrc from tbl_einvDet where snoinv =@invno ", conn2)
            cmd2.Parameters.AddWithValue("@invno", Val(Me.cbirn.SelectedValue))
            conn2.Open()
            dr = cmd2.ExecuteReader
            ' Clearing before the read means a missing row or a failed decode leaves no QR from
            ' the previous invoice.
            PictureBox1.Image = Nothing
            If dr.Read Then
                Try
                    ' A NULL or non-binary QR column fails the cast, leaving the picture box
                    ' empty.
                    Dim qrCodeData As Byte() = DirectCast(dr(0), Byte())
                    ' The stream is left open because Image.FromStream needs it for as long as the
                    ' image is in use.
                    Dim ms As New MemoryStream(qrCodeData)
                    PictureBox1.Image = Image.FromStream(ms)
                Catch ex As Exception
                End Try

            End If

        Catch ex As Exception

        End Try

        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' shoinv reads only the shared snoinv, so it must be set from cbirn before that call.
        snoinv = Val(Me.cbirn.SelectedValue)

        shoinv()
        shoirnno()
        shoqrcode()
    End Sub
    Sub shoinv()

        Dim rpt As New EInvP()

        Dim adap As SqlDataAdapter

        Dim ds As New DataSet1()
        ' Constraints are off so view rows that break DataSet1's keys or null rules load instead
        ' of throwing.
        ds.EnforceConstraints = False
        adap = New SqlDataAdapter("Select  * from vw_prQrCodeEinvDet where snoinv=@snoinv", conn2)
        adap.SelectCommand.Parameters.AddWithValue("@snoinv", snoinv)

        ' The timeout is 500 seconds, allowing a slow view to finish.
        adap.SelectCommand.CommandTimeout = 500

        ' The rows go into the DataSet1 table of that name, or into a new table if none exists.
        adap.Fill(ds, "vw_prQrCodeEinvDet")
        rpt.SetDataSource(ds)
        Me.CrystalReportViewer1.ReportSource = rpt
        CrystalReportViewer1.Zoom(1)
        ' Refreshing after the source and zoom are set renders the report with the new data.
        CrystalReportViewer1.RefreshReport()


    End Sub
End Class
