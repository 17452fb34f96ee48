' Records money received from or paid to a ledger party as rows in tblbanktranssale, and shows
' that party's stored closing balance from tblsupdet2 and its transaction history. On load the two
' ledger combos are filled and the balance and grid for the selected party are shown; changing the
' party refreshes both. Clicking a grid row copies that entry into the editors, which the Save,
' modify (Button1) and remove (Button2) handlers then act on. Each write runs in its own
' transaction on conn and then reloads the grid and balance. Pressing Enter moves focus from field
' to field in entry order.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports RestSharp
Imports Newtonsoft.Json.Linq
Imports System.Math

Imports System.Data.OleDb

Imports System.Net.Mail
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports EInvoicing.TaxProCls
Imports System.Globalization
Public Class CashRec
    Dim m_currentPageIndex As Integer
    Dim m_streams As IList(Of Stream)
    ''' <summary>
    ''' Shared reader for the single-row lookups in shobal and shoinvdet; it is not closed on its
    ''' own but ends when conn2 is closed at the start or end of the next lookup.
    ''' </summary>
    Dim dr As SqlDataReader
    Dim cmd1, cmd2, cmd, cmd3, cmd6 As SqlCommand
    Dim cmdsql, cmdsql2, cmdsqlveh As SqlCommand
    Private bindingSource1 As New BindingSource()
    Private dataAdapter As New SqlDataAdapter
    Dim vatrate As Double
    Dim fy As String
    Dim nowyr, nowyr1
    ''' <summary>
    ''' conn2 is kept for reader-based lookups, so an open reader there never holds up conn, which
    ''' the grid, combos and transactional writes use.
    ''' </summary>
    Dim conn2 As New SqlConnection(connstr)
    Dim conn As New SqlConnection(connstr)
    Dim errint As Double = 0
    Dim vchtyp As String = ""
    ''' <summary>
    ''' msg, style, title and response are reused by the three confirmation dialogs; each handler
    ''' sets them afresh before showing its box.
    ''' </summary>
    Dim msg As String
    Dim title As String
    Dim timelt
    Dim wtlimit
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult
    Dim dostr As Integer = 0
    Dim DataReader As SqlDataReader
    Dim DataReader2 As SqlDataReader
    Dim DataReaderveh As SqlDataReader
    Dim dttime As Date
    Dim value2
    Dim valdt As Double = 0
    Dim unikvchno As Double = 0
    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer
    Dim SQL As String

    ''' <summary>
    ''' Any change of party, including one raised while the combo is being bound, refreshes the
    ''' balance label and the grid; a grid failure is swallowed and leaves the old rows showing.
    ''' </summary>
    Private Sub cmbBuyer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBuyer.SelectedIndexChanged
        shobal()
        Try
            bindgridsales()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fills dg1 with every entry for the selected party, newest first by SnoTr. Column 0 is SnoTr,
    ''' which the modify, remove and row-load code read from CurrentRow.Cells(0).
    ''' </summary>
    Sub bindgridsales()

        ' conn is left closed because SqlDataAdapter.Fill opens a closed connection itself and
        ' closes it again when done.
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        Dim str As String
        str = " SELECT   tblbanktranssale.SnoTr,     tblbanktranssale.TrDt, tblbanktranssale.EntryDt, tblbanktranssale.InAmt,tblbanktranssale.OutAmt, tblbanktranssale.Remarks, tblbanktranssale.ModePay, tblsupdet2.supfrm FROM            tblbanktranssale INNER JOIN                          tblsupdet2 ON tblbanktranssale.LedgNo = tblsupdet2.sno  where tblbanktranssale.ledgno=@ledgno order by tblbanktranssale.snotr desc"
        Using cmd As New SqlCommand(str, conn)
            cmd.CommandType = CommandType.Text
            cmd.Parameters.AddWithValue("@ledgno", cmbBuyer.SelectedValue)
            Using da As New SqlDataAdapter(cmd)
                Using dtb As New DataTable
                    da.Fill(dtb)
                    ' The grid binds to dtb, which the Using block disposes when it ends.
                    dg1.DataSource = dtb
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Shows the stored closing balance of the selected party, rounded to 2 places, as an absolute
    ''' amount with a side tag. For example, -150.5 shows "Cr Rs/- 150.5" and 200 shows "Dr Rs/-
    ''' 200". Zero counts as Cr.
    ''' </summary>
    Sub shobal()
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        Try
            ' ISNULL turns a missing balance into 0, so a party with no balance shows "Cr Rs/- 0"
            ' rather than failing.
            cmd2 = New SqlCommand("select round(isnull(closingbal,0),2) as ClosingBal from tblsupdet2  where sno=@buyno", conn2)
            cmd2.Parameters.AddWithValue("@buyno", Trim(cmbBuyer.SelectedValue))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            ' If no row matches, the label keeps its previous text.
            If dr.Read() Then
                Try
                    lblclbal.Text = Math.Abs(dr(0))
                    If Val(dr(0)) > 0 Then
                        lblclbal.Text = lblclbal.Text
                        lblclbal.Text = "Dr Rs/- " & lblclbal.Text

                    Else
                        lblclbal.Text = lblclbal.Text
                        lblclbal.Text = "Cr Rs/- " & lblclbal.Text
                    End If

                Catch ex As Exception
                    ' Used when the value can't be formatted, for example if the conversion fails.
                    lblclbal.Text = 0
                End Try
            End If
        Catch ex As Exception

        End Try
        ' Closing conn2 here also ends dr, so the next lookup can open a new reader on it.
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
    End Sub

    Private Sub CashRec_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Turns the main form's menu entry back on when this form closes.
        frmMain.PaymengtsToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Admins also get the other-ledger check box and the modify and remove buttons; other users
    ''' can only add entries.
    ''' </summary>
    Private Sub CashRec_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If userrole = "admin" Then
            chkLedg.Visible = True
            Button1.Visible = True
            Button2.Visible = True

        Else
            chkLedg.Visible = False
            Button1.Visible = False
            Button2.Visible = False
        End If

        ' Each step has its own Try, so one failure does not stop the later ones. The ledger lists
        ' must be bound before shobal and bindgridsales run, because both read
        ' cmbBuyer.SelectedValue.
        Try
            bindComboledg2()
        Catch ex As Exception
        End Try
        Try
            ' Sets the first payment mode as the default. This needs the combo to already hold
            ' items, since it is not filled from data here.
            cbTyp.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Try
            bindComboStates()
        Catch ex As Exception
        End Try

        ' Setting cmbBuyer's DataSource can raise SelectedIndexChanged before ValueMember is set,
        ' when SelectedValue may not yet be a sno. These explicit calls run once the binding is
        ' complete.
        Try
            shobal()
        Catch ex As Exception
        End Try
        Try
            bindgridsales()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Fills cmbledg2, the target ledger used when an entry is moved to another party. It gets its
    ''' own DataTable even though the query matches bindComboStates, so selecting in one combo does
    ''' not move the other's position.
    ''' </summary>
    Sub bindComboledg2()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        Dim strsql As String = "SELECT [supfrm],sno FROM [tblsupdet2] ORDER BY supfrm"
        Dim cmdsql As New SqlCommand(strsql, conn)
        Dim adaptersql As New SqlDataAdapter(cmdsql)
        Dim datasql As New DataTable("Publishers3")
        adaptersql.Fill(datasql)
        Dim iCount As Integer
        iCount = datasql.Rows.Count
        ' With no ledger rows the combo is left unbound and keeps its previous list.
        If iCount > 0 Then
            cmbledg2.DataSource = datasql
            cmbledg2.DisplayMember = "supfrm"
            cmbledg2.ValueMember = "sno"

        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub
    ''' <summary>
    ''' Fills the main party combo cmbBuyer, with supfrm shown and sno as the value. With an empty
    ''' table nothing is bound and SelectedIndex stays -1, which blocks saving.
    ''' </summary>
    Sub bindComboStates()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        Dim strsql As String = "SELECT [supfrm],sno FROM [tblsupdet2] ORDER BY supfrm"
        Dim cmdsql As New SqlCommand(strsql, conn)
        Dim adaptersql As New SqlDataAdapter(cmdsql)
        Dim datasql As New DataTable("Publishers3")
        adaptersql.Fill(datasql)
        Dim iCount As Integer
        iCount = datasql.Rows.Count
        If iCount > 0 Then
            cmbBuyer.DataSource = datasql
            cmbBuyer.DisplayMember = "supfrm"
            cmbBuyer.ValueMember = "sno"

        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    Private Sub cmbBuyer_KeyUp(sender As Object, e As KeyEventArgs) Handles cmbBuyer.KeyUp
        ' KeyValue.ToString gives "13" for Enter, and VB converts it to a number for the
        ' comparison. Enter refreshes the balance and moves on to the date.
        If e.KeyValue.ToString = 13 Then
            Try
                shobal()
            Catch ex As Exception

            End Try
            dtp1.Focus()
        End If
    End Sub

    Private Sub dtp1_KeyUp(sender As Object, e As KeyEventArgs) Handles dtp1.KeyUp
        ' Enter chain: date, amount, payment mode, remarks, then the Save button.
        If e.KeyValue.ToString = 13 Then

            txtamt.Focus()
        End If
    End Sub

    Private Sub txtamt_KeyUp(sender As Object, e As KeyEventArgs) Handles txtamt.KeyUp
        If e.KeyValue.ToString = 13 Then

            cbTyp.Focus()
        End If
    End Sub

    Private Sub cbTyp_KeyUp(sender As Object, e As KeyEventArgs) Handles cbTyp.KeyUp
        If e.KeyValue.ToString = 13 Then

            txtrem.Focus()
        End If
    End Sub

    Private Sub txtrem_KeyUp(sender As Object, e As KeyEventArgs) Handles txtrem.KeyUp
        If e.KeyValue.ToString = 13 Then

            btnSave.Focus()
        End If
    End Sub

    Private Sub btnSave_KeyUp(sender As Object, e As KeyEventArgs) Handles btnSave.KeyUp
        ' Enter on the Save button only refreshes the balance and returns focus to the party
        ' combo, ready for the next entry.
        If e.KeyValue.ToString = 13 Then
            Try
                shobal()
            Catch ex As Exception

            End Try
            cmbBuyer.Focus()
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' Val gives 0 for empty or non-numeric text, so those are rejected. Text such as "12abc"
        ' passes as 12.
        If Val(txtamt.Text) = 0 Then
            MsgBox("Enter Amount")
            Exit Sub

        End If

        ' Or evaluates both sides, which is harmless here because both are plain property reads.
        If cmbBuyer.SelectedIndex = -1 Or cbTyp.SelectedIndex = -1 Then
            MsgBox("Select Buyer and Payment Mode")
            Exit Sub
        End If

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        msg = "Sure to Save Receiving ?"   ' Define message.
        style = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question       ' Define buttons.
        title = "MsgBox Demonstration"   ' Define title.
        ' Display message.
        response = MsgBox(msg, style, title)

        ' Only Yes saves. No, Cancel and closing the box leave everything as it is.
        If response = MsgBoxResult.Yes Then
            Dim transaction As SqlClient.SqlTransaction = Nothing
            conn.Open()
            transaction = conn.BeginTransaction
            Try
                'sales amount saving
                Dim sqlstr As String = ""
                sqlstr = "insert into tblbanktranssale (LedgNo,OutAmt,InAmt,TrDt,Remarks,ModePay) values (@LedgNo,@OutAmt,@InAmt,@TrDt,@Remarks,@ModePay)"
                Dim cmd As New SqlClient.SqlCommand(sqlstr, conn)
                ' An entry has only one non-zero side: OutAmt when Payment is chosen, otherwise
                ' InAmt. shoinvdet relies on this to pick the radio button back.
                If rbpay.Checked = True Then
                    cmd.Parameters.AddWithValue("@OutAmt", Val(txtamt.Text))
                    cmd.Parameters.AddWithValue("@InAmt", 0)
                Else
                    cmd.Parameters.AddWithValue("@InAmt", Val(txtamt.Text))
                    cmd.Parameters.AddWithValue("@OutAmt", 0)
                End If

                ' The date is sent as text in "dd/MMM/yy" form, with the invariant culture's English
                ' month abbreviation, whatever the machine's culture.
                cmd.Parameters.AddWithValue("@TrDt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
                ' The party sno goes in as a Double from Val. A SelectedValue that is not numeric
                ' would become 0.
                cmd.Parameters.AddWithValue("@LedgNo", Val(cmbBuyer.SelectedValue))
                cmd.Parameters.AddWithValue("@Remarks", Trim(txtrem.Text))
                cmd.Parameters.AddWithValue("@ModePay", Trim(cbTyp.Text))
                cmd.Transaction = transaction
                cmd.ExecuteNonQuery()

                ' Once committed, the connection is closed before any dialog is shown, so no
                ' connection stays open while the user reads it.
                transaction.Commit()
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                If rbpay.Checked = True Then
                    MsgBox("Payment Saved Successfully")
                Else
                    MsgBox("Receiving Saved Successfully")
                End If

                ' The amount and remarks are cleared and the mode reset for the next entry, while
                ' the party and date are kept. The reload then shows the new row at the top of the
                ' grid.
                txtamt.Text = ""
                txtrem.Text = ""
                cbTyp.SelectedIndex = 0
                bindgridsales()
                shobal()
            Catch ex As Exception
                ' A committed transaction has no connection left and is not rolled back.
                If transaction.Connection IsNot Nothing Then transaction.Rollback()
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                MsgBox(ex.Message)
            End Try
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    Private Sub dg1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg1.CellContentClick
        shoinvdet()
    End Sub

    ''' <summary>
    ''' Rewrites the grid's current row (SnoTr from column 0) with the editor values. When chkLedg
    ''' is ticked the entry is moved to the party in cmbledg2. The same checks and confirmation as
    ''' Save apply.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Val(txtamt.Text) = 0 Then
            MsgBox("Enter Amount")
            Exit Sub

        End If

        If cmbBuyer.SelectedIndex = -1 Or cbTyp.SelectedIndex = -1 Then
            MsgBox("Select Buyer and Payment Mode")
            Exit Sub
        End If

        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        msg = "Sure to Modify Receiving ?"   ' Define message.
        style = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question       ' Define buttons.
        title = "MsgBox Demonstration"   ' Define title.
        ' Display message.
        response = MsgBox(msg, style, title)
        If response = MsgBoxResult.Yes Then   ' User chose Yes.
            Dim transaction As SqlClient.SqlTransaction = Nothing
            conn.Open()
            transaction = conn.BeginTransaction
            Try
                Dim sqlstr As String = ""
                sqlstr = "update tblbanktranssale set LedgNo=@ledgno,OutAmt=@OutAmt,InAmt=@InAmt,TrDt=@TrDt,Remarks=@Remarks,ModePay=@ModePay where snotr=@snotr"
                Dim cmd As New SqlClient.SqlCommand(sqlstr, conn)
                ' Uses the grid's current row, which may differ from the row last loaded into the
                ' editors if the selection moved by keyboard.
                cmd.Parameters.AddWithValue("@snotr", Val(dg1.CurrentRow.Cells(0).Value))
                If rbpay.Checked = True Then
                    cmd.Parameters.AddWithValue("@OutAmt", Val(txtamt.Text))
                    cmd.Parameters.AddWithValue("@InAmt", 0)
                Else
                    cmd.Parameters.AddWithValue("@InAmt", Val(txtamt.Text))
                    cmd.Parameters.AddWithValue("@OutAmt", 0)
                End If

                cmd.Parameters.AddWithValue("@TrDt", dtp1.Value.ToString("dd/MMM/yy", CultureInfo.InvariantCulture))
                ' chkLedg is only visible to admins, but its Checked value is read here whatever
                ' its visibility.
                If chkLedg.Checked = True Then
                    cmd.Parameters.AddWithValue("@LedgNo", Val(cmbledg2.SelectedValue))
                Else
                    cmd.Parameters.AddWithValue("@LedgNo", Val(cmbBuyer.SelectedValue))
                End If

                cmd.Parameters.AddWithValue("@Remarks", Trim(txtrem.Text))
                cmd.Parameters.AddWithValue("@ModePay", Trim(cbTyp.Text))
                cmd.Transaction = transaction
                cmd.ExecuteNonQuery()


                Dim sql2 As String = ""
                ' Writes prnm to itself, which changes no value but still updates the party's row
                ' inside the same transaction as the entry update.
                sql2 = "update tblsupdet2 set prnm=prnm where sno=@sno "
                Dim cmd2 As New SqlClient.SqlCommand(sql2, conn)
                ' The parameter uses cmbBuyer, the original party, even when the entry was moved
                ' to cmbledg2.
                cmd2.Parameters.AddWithValue("@sno ", cmbBuyer.SelectedValue)
                cmd2.Transaction = transaction
                cmd2.ExecuteNonQuery()

                ' Both statements commit together; if either fails, the Catch rolls both back.
                transaction.Commit()
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                If rbpay.Checked = True Then
                    MsgBox("Payment Modified Successfully")
                Else
                    MsgBox("Receiving Modified Successfully")
                End If

                txtamt.Text = ""
                txtrem.Text = ""
                cbTyp.SelectedIndex = 0
                bindgridsales()
                shobal()
            Catch ex As Exception
                ' A committed transaction has no connection left and is not rolled back.
                If transaction.Connection IsNot Nothing Then transaction.Rollback()
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                MsgBox(ex.Message)
            End Try
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub
    ''' <summary>
    ''' Copies the grid's current entry into the editors. Each field is set in its own Try, so a
    ''' NULL or unconvertible value leaves that editor as it was and the rest still load.
    ''' </summary>
    Sub shoinvdet()
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        Try
            cmd2 = New SqlCommand("SELECT   * from tblbanktranssale where snotr=@tkn", conn2)
            cmd2.Parameters.AddWithValue("@tkn", Val(dg1.CurrentRow.Cells(0).Value))
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read() Then
                Try
                    ' FindStringExact returns -1 for an unknown mode, which clears the combo's
                    ' selection and makes Save and modify ask for a payment mode.
                    cbTyp.SelectedIndex = cbTyp.FindStringExact(dr("ModePay"))
                Catch ex As Exception

                End Try
                Try
                    dtp1.Value = dr("TrDt")
                Catch ex As Exception
                End Try
                Try
                    ' Shows whichever side is non-zero: InAmt first, falling back to OutAmt when
                    ' InAmt is 0.
                    txtamt.Text = dr("InAmt")
                    If Val(txtamt.Text) = 0 Then
                        txtamt.Text = dr("OutAmt")
                    End If

                Catch ex As Exception

                End Try

                ' This comparison has no Try of its own. A NULL InAmt throws here, jumps to the
                ' outer Catch and skips loading the remarks.
                If dr("inAmt") > 0 Then
                    rbReceive.Checked = True
                    rbpay.Checked = False
                ElseIf dr("OutAmt") > 0 Then
                    rbReceive.Checked = False
                    rbpay.Checked = True
                End If
                Try
                    txtrem.Text = dr("Remarks")
                Catch ex As Exception
                End Try

            End If
        Catch ex As Exception

        End Try
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
        If conn2.State = ConnectionState.Open Then
            conn2.Close()
        End If
    End Sub

    ''' <summary>
    ''' Click and CellContentClick can both fire for the same click; loading the row twice gives the
    ''' same result.
    ''' </summary>
    Private Sub dg1_Click(sender As Object, e As EventArgs) Handles dg1.Click
        shoinvdet()
    End Sub

    ''' <summary>
    ''' Shows the target-ledger picker only while moving an entry is requested; the modify handler
    ''' reads the same flag.
    ''' </summary>
    Private Sub chkLedg_CheckedChanged(sender As Object, e As EventArgs) Handles chkLedg.CheckedChanged
        If chkLedg.Checked = False Then
            Label4.Visible = False
            cmbledg2.Visible = False
        Else
            Label4.Visible = True
            cmbledg2.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Deletes the grid's current entry after confirmation, with no amount or party checks. The
    ''' editors are not cleared afterwards.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        msg = "Sure to Remove Entry ?"   ' Define message.
        style = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question       ' Define buttons.
        title = "MsgBox Demonstration"   ' Define title.
        ' Display message.
        response = MsgBox(msg, style, title)

        If response = MsgBoxResult.Yes Then
            Dim transaction As SqlClient.SqlTransaction = Nothing
            conn.Open()
            transaction = conn.BeginTransaction
            Try
                Dim sqlstr As String = ""
                sqlstr = "delete from tblbanktranssale where  snotr=@snotr"
                Dim cmd As New SqlClient.SqlCommand(sqlstr, conn)
                cmd.Parameters.AddWithValue("@snotr", Val(dg1.CurrentRow.Cells(0).Value))
                cmd.Transaction = transaction
                cmd.ExecuteNonQuery()

                transaction.Commit()
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                ' The wording follows the Payment radio button, which reflects the last loaded
                ' entry, not a value from the deleted row.
                If rbpay.Checked = True Then
                    MsgBox("Payment Removed Successfully")
                Else
                    MsgBox("Receiving Removed Successfully")
                End If
                bindgridsales()
                shobal()
            Catch ex As Exception
                ' A committed transaction has no connection left and is not rolled back.
                If transaction.Connection IsNot Nothing Then transaction.Rollback()
                If conn.State = ConnectionState.Open Then
                    conn.Close()
                End If
                MsgBox(ex.Message)
            End Try
        End If

        ' Also covers the paths where the user did not choose Yes; the connection was already
        ' closed before the dialog.
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub
End Class
