' Fills the sale form's drop-down lists from SQL Server tables and loads the current user's
' company details into shared General fields. The four bind methods share one pattern. Each one
' closes the shared conn, builds a text query, and lets SqlDataAdapter.Fill open and close the
' connection while it loads a DataTable. That table then becomes a combo box's DataSource. Company
' details instead use the separate conn2 with the shared cmd2 and dr fields, and conn2 is closed
' in a Finally block. Closing the form releases the serial port and the camera panel, then
' re-enables the main menu's sale-out item.
Imports System.Data.SqlClient

Partial Public Class EnterSale
    Inherits System.Windows.Forms.Form

    Public Sub bindComboloctn()
        ' Making sure conn is closed means Fill opens it for this query and closes it again
        ' afterwards, so conn is left closed whether or not it was open on entry.
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        Dim query As String = "SELECT [locnnm] FROM [tblmatloctn] ORDER BY locnnm"

        Dim command As New SqlCommand

        With command
            .Connection = conn
            .CommandType = CommandType.Text
            .CommandText = query
        End With
        Dim da As New SqlDataAdapter(command)
        Dim dt As New DataTable("Publishers3")
        da.Fill(dt)

        ' If the query returns no rows, the combo keeps whatever data source it had before. The
        ' selection is cleared so that no location appears chosen until the user picks one.
        If dt.Rows.Count > 0 Then
            cmbloctn.DataSource = dt
            cmbloctn.DisplayMember = "locnnm"
            cmbloctn.ValueMember = "locnnm"
            cmbloctn.SelectedIndex = -1
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    Public Sub bindComboStates()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        Dim query As String = "SELECT [supfrm],sno FROM [tblsupdet2] where username=@username ORDER BY supfrm"

        Dim command As New SqlCommand

        With command
            .Connection = conn
            .CommandType = CommandType.Text
            .CommandText = query
            ' Only buyers stored under the current user are listed. A Nothing username is sent as
            ' an empty string, so it matches only rows saved with an empty username.
            .Parameters.AddWithValue("@username", If(General.username, ""))
        End With
        Dim da As New SqlDataAdapter(command)
        Dim dt As New DataTable("Publishers3")
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            cmbBuyer.DataSource = dt
            cmbBuyer.DisplayMember = "supfrm"
            ' SelectedValue gives the row's sno rather than the displayed name. Unlike cmbloctn,
            ' the selection is not reset to -1 after binding.
            cmbBuyer.ValueMember = "sno"
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub


    Public Sub bindComboMtrl()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        ' MinId is aliased as sno so this list uses the same value-member name as the buyer and
        ' tax lists.
        Dim query As String = "SELECT [matnm],MinId as sno FROM [tblmat2] ORDER BY matnm"

        Dim command As New SqlCommand

        With command
            .Connection = conn
            .CommandType = CommandType.Text
            .CommandText = query
        End With
        Dim da As New SqlDataAdapter(command)
        Dim dt As New DataTable("Publishers3")
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            cmbMatrl.DataSource = dt
            cmbMatrl.DisplayMember = "matnm"
            cmbMatrl.ValueMember = "sno"
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    Public Sub bindComboTax()
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        ' The LIKE pattern keeps every tax name that contains GST anywhere in it, for example at
        ' the start, middle or end.
        Dim query As String = "SELECT [taxnm],sno FROM [tblTaxMast] where taxnm like '%GST%' ORDER BY taxnm"

        Dim command As New SqlCommand

        With command
            .Connection = conn
            .CommandType = CommandType.Text
            .CommandText = query
        End With
        Dim da As New SqlDataAdapter(command)
        Dim dt As New DataTable("Publishers3")
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            cmbTax.DataSource = dt
            cmbTax.DisplayMember = "taxnm"
            cmbTax.ValueMember = "sno"
        End If
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub


    Private Sub EnterSale_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        tmrread.Enabled = False
        ' Errors while closing the port are swallowed. This lets the camera shutdown and the menu
        ' re-enable still run when the port fails to close.
        Try
            If SerialPort1.IsOpen Then
                SerialPort1.Close()
            End If
        Catch ex As Exception
        End Try
        StopSaleCameraPanel()
        frmMain.SaleOutToolStripMenuItem.Enabled = True
    End Sub

    Public Sub loadcompdata()
        Try
            '----------------- Company Details-------------
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
            ' This uses conn2 rather than conn, so it does not disturb the connection state the
            ' bind methods depend on.
            cmd2 = New SqlCommand("select  OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast   where username=@username", conn2)
            cmd2.Parameters.AddWithValue("@username", If(General.username, ""))

            conn2.Open()
            dr = cmd2.ExecuteReader()
            ' Only the first matching row is read. When no row matches, every General company
            ' field keeps its previous value.
            If dr.Read() Then
                Try
                    ' Each field has its own Try. A failed read or conversion, such as a DBNull
                    ' column, blanks only that one field instead of aborting the rest.
                    General.OurGStNo = dr.Item("OurGStNo")
                Catch ex As Exception
                    General.OurGStNo = ""
                End Try
                Try
                    General.OurLegalNm = dr.Item("OurLegalNm")
                Catch ex As Exception
                    General.OurLegalNm = ""
                End Try
                Try
                    General.OurAdd1 = dr.Item("OurAdd1")
                Catch ex As Exception
                    General.OurAdd1 = ""
                End Try
                Try
                    General.OurAdd2 = dr.Item("OurAdd2")
                Catch ex As Exception
                    General.OurAdd2 = ""
                End Try
                Try
                    General.OurLoc = dr.Item("OurLoc")
                Catch ex As Exception
                    General.OurLoc = ""
                End Try
                Try
                    General.OurPh = dr.Item("OurPh")
                Catch ex As Exception
                    General.OurPh = ""
                End Try
                Try
                    General.OurEmail = dr.Item("OurEmail")
                Catch ex As Exception
                    General.OurEmail = ""
                End Try
                Try
                    General.OurPinCd = dr.Item("OurPinCd")
                Catch ex As Exception
                    General.OurPinCd = ""
                End Try
                Try
                    General.OurStCd = dr.Item("OurStCd")
                Catch ex As Exception
                    General.OurStCd = ""
                End Try
            End If
        Catch ex As Exception
            ' Errors from opening the connection or running the query are shown to the user.
            ' Finally still closes conn2 in that case.
            MsgBox(ex.Message)
        Finally
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
        End Try
    End Sub

End Class
