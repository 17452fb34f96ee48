' Looks up buyer, material and tax details in SQL Server for the frmCRNDBN form and copies them
' into its labels, text boxes and the shared General fields. Choosing a buyer starts a fixed chain
' of lookups, and the Enter key moves focus from field to field, refreshing the buyer or rate
' lookups on the way. Lookups use the shared connections conn and conn2, opening one for each
' query and closing it afterwards only if it is still open. Most failures are swallowed, so a
' control that fails to load keeps its old value or falls back to 0 or an empty string.
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmCRNDBN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the rate for the selected material and buyer pair from vw_MatRtDet into tbrt, with a
    ''' NULL rate read as 0. Only the first row is used, and having no row or hitting any error
    ''' leaves tbrt unchanged.
    ''' </summary>
    Public Sub shomatrt2()
        Try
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

        ' The close sits outside the Try, so conn is released even after an exception, and the
        ' next Open on this shared connection does not fail.
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub
    ''' <summary>
    ''' A click and a change of selection both reload the tax rate, so tbTaxRt follows cmbTax even
    ''' when the same item is clicked again.
    ''' </summary>
    Private Sub cmbTax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTax.Click
        taxrt()
    End Sub

    Private Sub cmbTax_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTax.SelectedIndexChanged
        taxrt()
    End Sub
    Public Sub taxrt()
        Try
            ' If no tax row matches, tbTaxRt is left unchanged. It is set to 0 when the read or
            ' the query fails.
            Dim cmd As New SqlCommand("select isnull(taxrt,0)as TaxRt from  tblTaxMast where [sno]=@sno")
            cmd.Connection = conn
            conn.Open()
            ' Val turns the selected key into a number, and that number is matched against the sno
            ' column of tblTaxMast.
            cmd.Parameters.AddWithValue("@sno", Val(cmbTax.SelectedValue))
            Dim sdr As SqlDataReader = cmd.ExecuteReader
            If sdr.Read Then
                Try
                    tbTaxRt.Text = sdr("taxrt")
                Catch ex As Exception
                    tbTaxRt.Text = 0
                End Try
            End If

        Catch ex As SqlException
            ' Only database errors reset the rate and show a message. Any other exception falls to
            ' the empty handler below and leaves tbTaxRt as it was.
            tbTaxRt.Text = 0
            MsgBox(ex.Message)
        Catch ex As Exception

        End Try

        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub

    Private Sub cmbBuyer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBuyer.KeyUp
        ' The key code is turned into text and compared numerically with Keys.Enter (13), so only
        ' Enter moves on.
        If e.KeyValue.ToString = Keys.Enter Then

            Try
                ' Reloads the buyer's balance and GST details before focus moves to the material
                ' box.
                shobal()
            Catch ex As Exception

            End Try
            cmbMatrl.Focus()
        End If
    End Sub

    Private Sub cmbMatrl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMatrl.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            Try
                ' Here the material rate comes from shomatrt, not shomatrt2.
                shomatrt()
            Catch ex As Exception

            End Try
            tbrt.Focus()
        End If
    End Sub

    Private Sub tbrt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbrt.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            cmbTax.Focus()
        End If
    End Sub
    Private Sub cmbTax_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTax.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            Try
                taxrt()
            Catch ex As Exception

            End Try

            tbTaxRt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' From here, Enter moves through location, the ship-to name, address, city, state, PIN and GST
    ''' fields, then the weights and vehicle number, and ends on btnSave.
    ''' </summary>
    Private Sub tbtaxrt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbTaxRt.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            cmbloctn.Focus()
        End If
    End Sub
    Private Sub cmbloctn_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbloctn.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            txtshiplegalnm.Focus()
        End If
    End Sub
    Private Sub txtshiplegalnm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtshiplegalnm.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            txtshiptradenm.Focus()
        End If
    End Sub
    Private Sub txtshiptradenm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtshiptradenm.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            txtShipadd.Focus()
        End If
    End Sub
    Private Sub txtShipadd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtShipadd.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            txtshipcity.Focus()
        End If
    End Sub
    Private Sub txtshipcity_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtshipcity.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            cbshipstate.Focus()
        End If
    End Sub
    Private Sub cbshipstate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbshipstate.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            txtshippincd.Focus()
        End If
    End Sub
    Private Sub txtshippincd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtshippincd.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            txtshipgstcd.Focus()
        End If
    End Sub
    Private Sub txtshipgstcd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtshipgstcd.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            txtwt.Focus()
        End If
    End Sub
    Private Sub txtwt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtwt.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            txtemptwt.Focus()
        End If
    End Sub
    Private Sub txtemptwt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtemptwt.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            txtvehno.Focus()
        End If
    End Sub
    Private Sub txtvehno_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtvehno.KeyUp
        If e.KeyValue.ToString = Keys.Enter Then
            btnSave.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the buyer lookups in a fixed order: maxinvid, shosipdet, shomatrt, shobal, sholoctndet,
    ''' shotaxdet.
    ''' </summary>
    Private Sub cmbBuyer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBuyer.SelectedIndexChanged

        Try
            maxinvid()

        Catch ex As Exception

        End Try
        Try
            shosipdet()
        Catch ex As Exception

        End Try
        ' These three calls have no local Try, so an exception escaping one of them ends the
        ' handler before shotaxdet runs and before the GST-code toggle.
        shomatrt()
        shobal()
        sholoctndet()
        Try
            shotaxdet()
        Catch ex As Exception

        End Try
        Try
            ' The buyer GST code can be edited only when the trimmed buyer text is exactly "CASH
            ' SALES". Every other buyer gets the read-only code that shobal loads.
            If Trim(cmbBuyer.Text) = "CASH SALES" Then
                txtbuygstcd.Enabled = True
            Else
                txtbuygstcd.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Loads the selected buyer's row from tblsupdet2. It copies the contact and address fields
    ''' into General, and it fills the credit limit, GST status and codes, and the closing balance
    ''' shown in Dr or Cr form.
    ''' </summary>
    Public Sub shobal()
        ' conn2 is closed first in case an earlier caller left it open, since calling Open on an
        ' open connection throws.
        If conn2.State = ConnectionState.Open Then conn2.Close()
        ' Reset first, so a missing row or a failed query leaves the signed balance at 0 instead
        ' of the previous buyer's balance.
        lblclbal2.Text = 0
        Try
            cmd2 = New SqlCommand("select round(isnull(closingbal,0),2) as ClosingBal,isnull(gststcd,'07') as gststcd,isnull(gstcd,'') as GStCd,isnull(GSTStatus,'Outer') as GSTStatus,isnull(crlt,0)CrLt ,PrNm,supfrm ,GSTCd ,mobno,emailoff ,AddLn1,AddLn2 ,city,bstate ,pincd  from tblsupdet2  where sno=@buyno", conn2)
            ' The key is passed as trimmed text, unlike the numeric Val keys used by the other
            ' lookups.
            cmd2.Parameters.AddWithValue("@buyno", Trim(cmbBuyer.SelectedValue))

            conn2.Open()
            ' cmd2 and dr are shared fields, so the reader stays reachable after this method
            ' returns.
            dr = cmd2.ExecuteReader
            If dr.Read Then
                ' Each column has its own Try. A NULL column becomes an empty string, so no
                ' General value stays as it was for the previous buyer.
                Try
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
                    ' "GSTCd" matches the raw column exactly, so a NULL code gives "" here.
                    ' "gstcd" and "GSTCD" below resolve to the isnull column.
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
                    ' crlt resolves to the CrLt alias, which the query makes 0 when NULL. The
                    ' Catch covers a failed conversion.
                    lblcrlt.Text = dr("crlt")
                Catch ex As Exception
                    lblcrlt.Text = 0
                End Try


                Try
                    ' A NULL status arrives as 'Outer' from the query's isnull, and a NULL state
                    ' code arrives as the query's default.
                    lblgststatus.Text = dr("GSTStatus")

                Catch ex As Exception
                    lblgststatus.Text = ""

                End Try
                Try
                    ' Both names resolve to the isnull GST column, so the label and the ship-to
                    ' GST box get the same code, "" when none is stored.
                    lblgstcode.Text = dr("gstcd")
                    txtshipgstcd.Text = dr("GSTCD")

                Catch ex As Exception
                    lblgstcode.Text = ""
                    txtshipgstcd.Text = ""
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
                    ' dr(0) is ClosingBal rounded to 2 places. For -150.5, lblclbal2 shows
                    ' "-150.5" and lblclbal shows "Cr Rs/- 150.5". For 0, lblclbal shows "Cr Rs/-
                    ' 0", because only positive values are Dr. If Math.Abs fails, lblclbal2 keeps
                    ' the 0 set at the start.
                    lblclbal.Text = Math.Abs(dr(0))
                    lblclbal2.Text = dr(0)
                    If Val(dr(0)) > 0 Then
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

        Catch ex As SqlException
            MsgBox(ex.Message)
        Catch ex As Exception

        End Try
        ' Runs after both handlers, so conn2 is released whether the query worked, found no row or
        ' threw.
        If conn2.State = ConnectionState.Open Then conn2.Close()

    End Sub

End Class
