' Reprints generated e-invoices as PDF files. Button7 fills the party list with parties that have
' e-invoices (einvgen and acknostr set) dated in the range from dtp1 to dtp2. Button1 then fills
' the invoice list for the selected party, and Button8 exports every invoice in that list to a
' folder. All queries share conn2. Each handler closes conn2 first if it is open, so an explicit
' Open never fails on a connection that is already open.
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient

Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Globalization

Public Class FrmMaster
    Dim dr As SqlDataReader
    Dim drinvtyp As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    Dim cmd2invtyp As SqlCommand

    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlDataAdapter()
    ''' <summary>
    ''' Shared connection for all handlers. The SqlDataAdapter.Fill calls open and close it
    ''' themselves, and Button8 opens it explicitly only around its reader.
    ''' </summary>
    Dim conn2 As New SqlConnection(General.connstr)
    Dim msg As String
    Dim title As String
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        Dim sqlstr As String = "SELECT    distinct supfrm,buyno FROM  vw_saledatamast  where  einvgen is not null and acknostr is not null and invdt between @dtfrom  and @dtto  order by supfrm desc  "
        Dim cmd As New SqlCommand(sqlstr, conn2)
        ' Dates are sent as text, so 5 March 2024 becomes "05/Mar/24". The invariant culture keeps
        ' the month abbreviation in English whatever the machine's locale is.
        cmd.Parameters.AddWithValue("@dtfrom", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
        cmd.Parameters.AddWithValue("@dtto", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
        Dim sda99 As New SqlDataAdapter(cmd)
        Dim dt2 As New DataTable("Publishers7")
        sda99.Fill(dt2)

        Dim dr2 As Integer = dt2.Rows.Count

        ' If no rows match, the party list is disabled and the handler returns before it changes
        ' the style or selects anything.
        If dr2 > 0 Then
            cbparty.DataSource = dt2
            cbparty.DisplayMember = "supfrm"
            cbparty.ValueMember = "buyno"
            cbparty.Enabled = True
        Else
            cbparty.SelectedIndex = -1
            cbparty.Enabled = False
            Exit Sub
        End If

        cbparty.DropDownStyle = ComboBoxStyle.DropDownList
        ' Selecting the first party makes SelectedValue a buyno, which Button1 needs. Any error
        ' from setting the index is ignored.
        Try
            cbparty.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If

        Dim sqlstr As String = "SELECT    distinct invno,snoinv FROM  vw_saledatamast  where  einvgen is not null and acknostr is not null and buyno=@buyno and invdt between @dtfrom  and @dtto  order by snoinv desc  "
        Dim cmd As New SqlCommand(sqlstr, conn2)
        ' SelectedValue is the buyno of the party chosen from the list that Button7 fills, so
        ' Button7 has to run first.
        cmd.Parameters.AddWithValue("@buyno", cbparty.SelectedValue)
        cmd.Parameters.AddWithValue("@dtfrom", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
        cmd.Parameters.AddWithValue("@dtto", dtp2.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
        Dim sda99 As New SqlDataAdapter(cmd)
        Dim dt2 As New DataTable("Publishers7")
        sda99.Fill(dt2)

        Dim dr2 As Integer = dt2.Rows.Count

        If dr2 > 0 Then
            cbirn.DataSource = dt2
            cbirn.DisplayMember = "invno"
            cbirn.ValueMember = "snoinv"
            cbirn.Enabled = True
        Else
            ' The old list is cleared, so Save to PDF has no invoice of another party to walk.
            cbirn.DataSource = Nothing
            cbirn.SelectedIndex = -1
            cbirn.Enabled = False
            Exit Sub
        End If

        cbirn.DropDownStyle = ComboBoxStyle.DropDownList
        Try
            ' The first invoice is selected by default, and an error from setting the index is
            ' ignored.
            cbirn.SelectedIndex = 0
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If

        ' 🔹 Ask user for folder
        Dim folderDlg As New FolderBrowserDialog()
        folderDlg.Description = "Select folder to save invoice PDFs"

        If folderDlg.ShowDialog() = DialogResult.OK Then
            Dim folderPath As String = folderDlg.SelectedPath

            ' The loop walks every entry in the invoice list. Setting SelectedIndex makes
            ' SelectedValue and Text refer to that entry.
            For i As Integer = 0 To cbirn.Items.Count - 1
                cbirn.SelectedIndex = i   ' select each row

                ' Val turns a non-numeric value into 0, so such an entry queries snoinv 0.
                Dim snoinv As Integer = CInt(Val(cbirn.SelectedValue))   ' use SNOINV
                ' Text shows the display member, invno, which is used only in the file name.
                Dim invno As String = cbirn.Text

                ' 🔹 Step 1: Get invtyp
                Dim invtyp As String = ""
                If conn2.State = ConnectionState.Open Then
                    conn2.Close()
                End If

                cmdsql = New SqlCommand("SELECT invtyp FROM vw_prQrCodeEinvDet WHERE snoinv=@snoinv", conn2)
                cmdsql.Parameters.AddWithValue("@snoinv", snoinv)
                ' The reader needs an open connection. The connection is closed again before the
                ' adapter's Fill, which manages the connection on its own.
                conn2.Open()
                DataReader = cmdsql.ExecuteReader()
                If DataReader.Read() Then
                    invtyp = DataReader("invtyp").ToString()
                End If
                conn2.Close()

                ' 🔹 Step 2: Decide which report to load
                Dim myReportDocument As ReportClass
                ' invtyp stays empty when the view has no row for this snoinv. Every value except
                ' "INV", including empty, selects EInvPCDN.
                If invtyp = "INV" Then
                    myReportDocument = New EInvP()
                Else
                    myReportDocument = New EInvPCDN()
                End If

                ' 🔹 Step 3: Get data
                Dim ds As New DataSet1()
                ' With constraints off, view rows that break the typed DataSet's keys or
                ' nullability do not make Fill throw.
                ds.EnforceConstraints = False

                Dim dadret As New SqlDataAdapter("SELECT * FROM vw_prQrCodeEinvDet WHERE snoinv=@snoinv", conn2)
                dadret.SelectCommand.Parameters.AddWithValue("@snoinv", snoinv)
                dadret.SelectCommand.CommandTimeout = 500
                ' The table name passed here must match the table in DataSet1 that the report
                ' reads.
                dadret.Fill(ds, "vw_prQrCodeEinvDet")
                dadret.Dispose()

                ' 🔹 Step 4: Set data
                myReportDocument.SetDataSource(ds)

                ' 🔹 Step 5: Create filename including invno
                Dim filename As String = "EINV_" & invno.Replace("/", "-") & "_PrintDate_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".pdf"
                ' Slashes are replaced, so invoice AB/12 gives a name that starts
                ' "EINV_AB-12_PrintDate_". The timestamp, down to the second, keeps new exports
                ' from reusing the names of earlier ones.
                Dim filepath As String = Path.Combine(folderPath, filename)

                ' 🔹 Step 6: Export to PDF
                myReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, filepath)
                ' Each report is closed and disposed inside the loop, so only one report document
                ' is held at a time.
                myReportDocument.Close()
                myReportDocument.Dispose()
            Next

            ' The message appears only after the whole list is exported. Cancelling the folder
            ' dialog skips both the export and the message.
            MsgBox("Done")
        End If
    End Sub

    Private Sub FrmMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub


    Private Sub FrmMaster_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The menu item on frmMain is enabled again here, when this form closes.
        frmMain.BulkRePrintToolStripMenuItem.Enabled = True
    End Sub
End Class
