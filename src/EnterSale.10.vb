Imports System.Data.SqlClient

Partial Public Class EnterSale

    ''' <summary>
    ''' Fills the form from the sale whose invoice number (InvIdNew) is typed in txtsnoinv, as
    ''' shoinvdet does for the grid's row. A value that cannot be read blanks only its own box.
    ''' </summary>
    Sub shoinvdetSearch()
        ' conn2 is closed first if an earlier call left it open, because Open below throws on a
        ' connection that is already open.
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Try
            ' The row must match the financial year in cbfy, the typed invoice number and the
            ' logged-in user name all at once, so other users' sales are not found.
            cmd2 = New SqlCommand("SELECT   * from vw_saledatamast where finyr=@finyr and  InvIdNew=@tkn and username=@username", conn2)
            cmd2.Parameters.AddWithValue("@finyr", cbfy.Text)
            cmd2.Parameters.AddWithValue("@tkn", Trim(txtsnoinv.Text))
            ' A Nothing value is sent as an empty string, because a parameter whose value is
            ' Nothing is treated as not supplied and the query fails.
            cmd2.Parameters.AddWithValue("@username", If(username, ""))
            conn2.Open()
            dr = cmd2.ExecuteReader
            ' Only the first matching row is read; when nothing matches, every box keeps its
            ' earlier value.
            If dr.Read() Then
                Try
                    ' FindStringExact gives -1 for text that is not in the list, which clears the
                    ' selection; a DBNull value throws instead, and then the combo keeps its
                    ' current selection.
                    cmbBuyer.SelectedIndex = cmbBuyer.FindStringExact(dr("supfrm"))
                Catch ex As Exception
                End Try
                Try
                    txtshipcity.Text = dr("deladd2")
                Catch ex As Exception
                    txtshipcity.Text = ""
                End Try
                Try
                    cmbMatrl.SelectedIndex = cmbMatrl.FindStringExact(dr("matnm"))
                Catch ex As Exception
                End Try
                Try
                    tbrt.Text = dr("matrt")
                Catch ex As Exception
                    tbrt.Text = ""
                End Try
                Try
                    cmbTax.SelectedIndex = cmbTax.FindStringExact(dr("TaxNm"))
                Catch ex As Exception
                End Try
                Try
                    tbTaxRt.Text = dr("taxrt")
                Catch ex As Exception
                    tbTaxRt.Text = ""
                End Try
                Try
                    txtemptwt.Text = dr("emptywt")
                Catch ex As Exception
                    txtemptwt.Text = ""
                End Try
                Try
                    txtwt.Text = dr("salewt")
                Catch ex As Exception
                    txtwt.Text = ""
                End Try
                Try
                    txtInvNo.Text = dr("invoiceno")
                Catch ex As Exception
                    txtInvNo.Text = ""
                End Try
                Try
                    cmbWt.SelectedIndex = cmbWt.FindStringExact(dr("saleunit"))
                Catch ex As Exception
                    ' Only the unit combo falls back when its value cannot be read, and it falls
                    ' back to the first item.
                    cmbWt.SelectedIndex = 0
                End Try
                Try
                    txtvehno.Text = dr("vehno")
                Catch ex As Exception
                    txtvehno.Text = ""
                End Try
            End If
        Catch ex As Exception
        End Try
        ' This close runs on both paths, because the catch above does not rethrow.
        If conn2.State = ConnectionState.Open Then conn2.Close()
    End Sub
End Class
