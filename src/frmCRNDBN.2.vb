' Loads the credit/debit note form's reference data and header details from SQL Server. It fills
' the location, buyer, material and tax dropdowns, copies the seller's own registration details
' into the Our* fields, and shows the highest stored invoice number. It also shows the rate of the
' chosen material. All of this runs from the Load handler, which wraps each step in its own Try so
' that one failing query does not stop the steps after it. The routines share the form-level
' connections conn and conn2, plus the command cmd2 and reader dr. Each routine closes its
' connection before and after use so the next routine finds it closed.
Imports System.Data.SqlClient
Imports RestSharp
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports QRCoder
Imports EInvoicing.ExtraClass

Partial Public Class frmCRNDBN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills cmbloctn with location names, using the name as both the display text and the value,
    ''' so SelectedValue is the name itself. If the query returns no rows, the DataSource is not
    ''' replaced and the combo keeps whatever it already held.
    ''' </summary>
    Public Sub bindComboloctn()
        ' Starting from a closed connection lets SqlDataAdapter.Fill open and close it on its own.
        ' If Fill is given an open connection, it leaves that connection open.
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim selectSQL As String = "SELECT [locnnm] FROM [tblmatloctn] ORDER BY locnnm"
        Dim cmd1 As New SqlCommand(selectSQL, conn)
        Dim da1 = New SqlDataAdapter(cmd1)
        Dim ds1 As New DataTable("Publishers3")
        da1.Fill(ds1)

        Dim ItemCount2 As Integer
        ItemCount2 = ds1.Rows.Count

        If ItemCount2 > 0 Then
            With cmbloctn
                .DataSource = ds1
                .DisplayMember = "locnnm"
                .ValueMember = "locnnm"
            End With
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub

    ''' <summary>
    ''' Fills cmbBuyer with supfrm names from tblsupdet2, keyed by sno, so SelectedValue is the
    ''' row's sno rather than its name.
    ''' </summary>
    Public Sub bindComboStates()
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim selectSQL As String = "SELECT [supfrm],sno FROM [tblsupdet2] ORDER BY supfrm"
        Dim cmd1 As New SqlCommand(selectSQL, conn)
        Dim da1 = New SqlDataAdapter(cmd1)
        Dim ds1 As New DataTable("Publishers3")
        da1.Fill(ds1)

        Dim ItemCount2 As Integer
        ItemCount2 = ds1.Rows.Count

        If ItemCount2 > 0 Then
            With cmbBuyer
                .DataSource = ds1
                .DisplayMember = "supfrm"
                .ValueMember = "sno"
            End With
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub

    ''' <summary>
    ''' Fills cmbMatrl with material names keyed by sno. shomatrt later passes that sno to its rate
    ''' query.
    ''' </summary>
    Public Sub bindComboMtrl()
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim selectSQL As String = "SELECT [matnm],sno FROM [tblmat2] ORDER BY matnm"
        Dim cmd1 As New SqlCommand(selectSQL, conn)
        Dim da1 = New SqlDataAdapter(cmd1)
        Dim ds1 As New DataTable("Publishers3")
        da1.Fill(ds1)

        Dim ItemCount2 As Integer
        ItemCount2 = ds1.Rows.Count

        If ItemCount2 > 0 Then
            With cmbMatrl
                .DataSource = ds1
                .DisplayMember = "matnm"
                .ValueMember = "sno"
            End With
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub

    ''' <summary>
    ''' Only tax names containing "GST" are listed, for example "CGST" or "IGST 18%"; names without
    ''' that text never appear in cmbTax.
    ''' </summary>
    Public Sub bindComboTax()
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim selectSQL As String = "SELECT [taxnm],sno FROM [tblTaxMast] where taxnm like '%GST%' ORDER BY taxnm"
        Dim cmd1 As New SqlCommand(selectSQL, conn)
        Dim da1 = New SqlDataAdapter(cmd1)
        Dim ds1 As New DataTable("Publishers3")
        da1.Fill(ds1)

        Dim ItemCount2 As Integer
        ItemCount2 = ds1.Rows.Count

        If ItemCount2 > 0 Then
            With cmbTax
                .DataSource = ds1
                .DisplayMember = "taxnm"
                .ValueMember = "sno"
            End With
        End If
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub

    ''' <summary>
    ''' Re-enables the main form's debit/credit note menu entry when this form closes.
    ''' </summary>
    Private Sub EnterSale_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmMain.DebitCreditNoteToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads the first row of tblEInvMast into the Our* fields. Each field has its own Try, so a
    ''' NULL column, whose DBNull cannot be assigned as text, becomes "" without losing the other
    ''' fields. If the table is empty, every field keeps its previous value. Any other failure
    ''' closes conn2 and shows the error text.
    ''' </summary>
    Public Sub loadcompdata()
        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmd2 = New SqlCommand("select  OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast", conn2)
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read() Then
                Try
                    OurGStNo = dr.Item("OurGStNo")
                Catch ex As Exception
                    OurGStNo = ""
                End Try

                Try
                    OurLegalNm = dr.Item("OurLegalNm")
                Catch ex As Exception
                    OurLegalNm = ""
                End Try

                Try
                    OurAdd1 = dr.Item("OurAdd1")
                Catch ex As Exception
                    OurAdd1 = ""
                End Try

                Try
                    OurAdd2 = dr.Item("OurAdd2")
                Catch ex As Exception
                    OurAdd2 = ""
                End Try

                Try
                    OurLoc = dr.Item("OurLoc")
                Catch ex As Exception
                    OurLoc = ""
                End Try

                Try
                    OurPh = dr.Item("OurPh")
                Catch ex As Exception
                    OurPh = ""
                End Try

                Try
                    OurEmail = dr.Item("OurEmail")
                Catch ex As Exception
                    OurEmail = ""
                End Try

                Try
                    OurPinCd = dr.Item("OurPinCd")
                Catch ex As Exception
                    OurPinCd = ""
                End Try

                Try
                    OurStCd = dr.Item("OurStCd")
                Catch ex As Exception
                    OurStCd = ""
                End Try
            End If
            If conn2.State = ConnectionState.Open Then conn2.Close()
        Catch ex As Exception
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same query and assignments as loadcompdata but swallows outer errors silently. Load
    ''' calls both, so the second read overwrites the first with the same row.
    ''' </summary>
    Public Sub ourgstdet()
        Try
            If conn2.State = ConnectionState.Open Then conn2.Close()
            cmd2 = New SqlCommand("select  OurGStNo ,OurLegalNm ,OurAdd1 ,OurAdd2 ,OurLoc ,OurPinCd,OurStCd ,OurPh ,OurEmail from tblEInvMast ", conn2)
            conn2.Open()
            dr = cmd2.ExecuteReader()
            If dr.Read() Then
                Try
                    OurGStNo = dr.Item("OurGStNo")
                Catch ex As Exception
                    OurGStNo = ""
                End Try

                Try
                    OurLegalNm = dr.Item("OurLegalNm")
                Catch ex As Exception
                    OurLegalNm = ""
                End Try

                Try
                    OurAdd1 = dr.Item("OurAdd1")
                Catch ex As Exception
                    OurAdd1 = ""
                End Try

                Try
                    OurAdd2 = dr.Item("OurAdd2")
                Catch ex As Exception
                    OurAdd2 = ""
                End Try

                Try
                    OurLoc = dr.Item("OurLoc")
                Catch ex As Exception
                    OurLoc = ""
                End Try

                Try
                    OurPh = dr.Item("OurPh")
                Catch ex As Exception
                    OurPh = ""
                End Try

                Try
                    OurEmail = dr.Item("OurEmail")
                Catch ex As Exception
                    OurEmail = ""
                End Try

                Try
                    OurPinCd = dr.Item("OurPinCd")
                Catch ex As Exception
                    OurPinCd = ""
                End Try
                Try
                    OurStCd = dr.Item("OurStCd")
                Catch ex As Exception
                    OurStCd = ""
                End Try
            End If
            If conn2.State = ConnectionState.Open Then conn2.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows MAX(invidnew) from tbl_saledatamast in lbllastinv. On an empty table MAX returns NULL,
    ''' the DBNull assignment throws, and the inner Catch leaves the label blank.
    ''' </summary>
    Public Sub maxinvid()
        ' Cleared first so the label stays empty if opening the connection or running the query
        ' fails.
        lbllastinv.Text = ""
        Try
            Dim com As New SqlClient.SqlCommand
            com.CommandText = "select max(invidnew) from  tbl_saledatamast"
            com.Connection = conn
            ' Open is not guarded here, so if conn is already open it throws and the outer Catch
            ' swallows it. The Close after the Try still runs either way.
            conn.Open()
            com.Parameters.AddWithValue("@sno", Val(cmbMatrl.SelectedValue))
            Dim reader As SqlClient.SqlDataReader
            reader = com.ExecuteReader()
            If reader.Read Then
                Try
                    lbllastinv.Text = reader.Item(0)
                Catch ex As Exception
                    lbllastinv.Text = ""
                End Try
            End If
        Catch ex As Exception
        End Try
        If conn.State = ConnectionState.Open Then conn.Close()
    End Sub

    ''' <summary>
    ''' Each step sits in its own Try so a failure skips only that step. Within a step, the combo is
    ''' bound before the routine that follows it; if binding throws, that routine is skipped.
    ''' shomatrt, for example, needs cmbMatrl bound before it can read SelectedValue.
    ''' </summary>
    Private Sub EnterSale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            maxinvid()
        Catch ex As Exception
        End Try
        Try
        Catch ex As Exception
        End Try

        Try
            ourgstdet()
        Catch ex As Exception
        End Try

        Try
            bindComboSHIPStates()
        Catch ex As Exception
        End Try
        Try
            loadcompdata()
        Catch ex As Exception
        End Try
        Try
            ' Throws when cbfy has no items; the Catch keeps the load going with nothing selected.
            cbfy.SelectedIndex = 0
        Catch ex As Exception

        End Try

        Try
            ' A failing bind skips sholoctndet, while an error inside sholoctndet is caught by the
            ' inner Try and does not count as a bind failure.
            bindComboloctn()
            Try
                sholoctndet()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        Try
            bindComboStates()
            shobal()
        Catch ex As Exception
        End Try

        Try
            bindComboMtrl()
            shomatrt()
        Catch ex As Exception
        End Try

        Try
            bindComboTax()
            taxrt()
        Catch ex As Exception
        End Try

        Try
            bindgridsales()
        Catch ex As Exception
        End Try

        Try
            ' Same guard as for cbfy: an empty cmbWt leaves no selection instead of aborting the
            ' load.
            cmbWt.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Try
            shotaxdet()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The rate is refreshed both on click and on selection change, so tbrt follows the combo
    ''' however the user picks an item.
    ''' </summary>
    Private Sub cmbMatrl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMatrl.Click
        shomatrt()
    End Sub

    Private Sub cmbMatrl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMatrl.SelectedIndexChanged
        shomatrt()
    End Sub

    ''' <summary>
    ''' Looks up rt for the selected material's sno. ISNULL turns a NULL rate into 0, so a material
    ''' with no stored rate shows 0. If no row matches, for example when there is no selection and
    ''' Val gives 0, tbrt keeps its previous text.
    ''' </summary>
    Public Sub shomatrt()
        Try
            Dim com As New SqlClient.SqlCommand
            com.CommandText = "select isnull(rt,0) as Rt from  tblmat2 where [sno]=@sno"
            com.Connection = conn
            ' As in maxinvid, an already-open conn makes Open throw. That error is swallowed, tbrt
            ' is left unchanged, and shomatrt2 still runs.
            conn.Open()
            com.Parameters.AddWithValue("@sno", Val(cmbMatrl.SelectedValue))
            Dim reader As SqlClient.SqlDataReader
            reader = com.ExecuteReader()
            If reader.Read Then
                Try
                    tbrt.Text = reader.Item("rt")
                Catch ex As Exception
                    tbrt.Text = 0
                End Try
            End If
        Catch ex As Exception
        End Try
        If conn.State = ConnectionState.Open Then conn.Close()
        ' shomatrt2 is called after conn is closed and whether or not the lookup succeeded, so it
        ' sees whatever rate tbrt currently shows.
        shomatrt2()
    End Sub

End Class
