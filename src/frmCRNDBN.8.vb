' Handles modifying an existing credit or debit note sale, and loads the ship-to state list.
' btnMod_Click checks the form inputs, then in one transaction updates the grid-selected row of
' tbl_saleDataMast and replaces the matching tblshipsupdet ship-to row. It then offers printing
' and refreshes the grid. The shared connection conn is closed before and after each database
' step, and the msg, style, title and response fields are reused for every prompt. getResultStr
' and getPlainString pull single values out of flat key-value response text. bindComboSHIPStates
' binds tblstates to cbshipstate, whose SelectedValue later supplies ShipStCd.
Imports System.Data.SqlClient
Imports System.Data
Imports Newtonsoft

Imports System.Security.Cryptography.X509Certificates
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

Partial Public Class frmCRNDBN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs cheap input checks before asking for confirmation, then the remaining checks, then the
    ''' transaction. Each failed check shows a message and exits without touching the database.
    ''' </summary>
    Private Sub btnMod_Click(sender As Object, e As EventArgs) Handles btnMod.Click
        ' Trimming first means leading and trailing spaces do not count toward the 400-character
        ' limit.
        If Trim(txtcrdrrem.Text).Length > 400 Then
            MsgBox("Remarks Length Exceeds 400 Characters")
            Exit Sub
        End If

        If rbcrn.Checked = False And rbdbn.Checked = False Then
            MessageBox.Show("Error: Check whether Debit or Credit Note", "FINBOOK", MessageBoxButtons.OK)
            Exit Sub
        Else
            ' invtyp keeps this value even if a later check fails or the user declines the
            ' modification.
            If rbdbn.Checked = True Then
                invtyp = "DBN"
            ElseIf rbcrn.Checked = True Then
                invtyp = "CRN"
            End If
        End If
        ' Val returns 0 for blank text or text without a leading number, so "" and "abc" are both
        ' rejected, while "12kg" passes as 12.
        If Val(txtemptwt.Text) = 0 Then
            MsgBox("Enter Empty Weight")
            Exit Sub
        End If
        Try
            ' Any exception here, such as no current row or a cell value that cannot be trimmed,
            ' is treated as no selection.
            If Trim(DataGridView1.CurrentRow.Cells(0).Value) = "" Then
                MsgBox("Select Sale to Modify")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Select Sale to Modify")
            Exit Sub
        End Try
        If conn.State = ConnectionState.Open Then conn.Close()
        msg = "Sure to Modify Sale ?" 'Defining the message  
        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the YesNoCancel button set, so Yes can be
        ' returned. No and Cancel both skip the whole modification.
        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question    ' Defining the Style of MessageBox   
        title = "MsgBox Demonstration" ' Defining the Tilte of Message Box 
        response = MsgBox(msg, style, title) ' Defining the variable for the Mesaage box.                     
        If response = MsgBoxResult.Yes Then

            Try
                ' A SelectedIndex of -1 means no item is chosen in that combo.
                If (cmbBuyer.SelectedIndex = -1) Or (cmbMatrl.SelectedIndex = -1) Or cmbTax.SelectedIndex = -1 Then
                    MsgBox("Select Buyer/Tax/Material")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Select Buyer/Tax/Material")
                Exit Sub
            End Try
            Try
                If (cmbBuyer.Items.Count = 0) Or (cmbMatrl.Items.Count = 0) Or cmbTax.Items.Count = 0 Then
                    MsgBox("Select Buyer/Tax/Material")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Select Buyer/Tax/Material")
                Exit Sub
            End Try
            If Trim(txtvehno.Text) = "" Then
                MsgBox("Enter Veh No")
                Exit Sub
            End If
            Try
                If (Val(tbrt.Text) = 0) Or (Val(tbTaxRt.Text) = 0) Then
                    MsgBox("Enter Tax Rate/Material Rate")
                    Exit Sub
                End If
            Catch ex As Exception : MsgBox("Enter Tax Rate/Material Rate") : Exit Sub
            End Try
            If Val(txtwt.Text) = 0 Then
                MsgBox("Enter Weight")
                Exit Sub
            End If
            If conn.State = ConnectionState.Open Then conn.Close()
            ' One transaction covers the update, delete and insert, so the catch block's Rollback
            ' undoes all three together.
            Dim tr As SqlTransaction = Nothing
            conn.Open()
            tr = conn.BeginTransaction
            Try
                Dim Query As String = ""
                ' The irnnostr is null condition leaves rows that already have that value
                ' unchanged. Such a row is matched by snosale taken from grid column 10.
                Query = "update tbl_saleDataMast  set CrDrRem=@CrDrRem,shipstatenm=@shipstatenm,PrNm=@PrNm,supfrm=@supfrm ,GSTCd=@GSTCd ,mobno=@mobno,emailoff=@emailoff ,AddLn1=@AddLn1,AddLn2=@AddLn2 ,city=@city,bstate=@bstate ,pincd=@pincd,shipgstno=@shipgstno ,ShipLegalNm=@ShipLegalNm ,ShipTradeNm=@ShipTradeNm ,ShippAdd1=@ShippAdd1 ,ShipCity=@ShipCity ,destntn=@destntn ,ShipPinCd=@ShipPinCd ,ShipStCd=@ShipStCd ,deladd1=@deladd1,deladd2=@deladd2,loctn=@loctn,emptywt=@emptywt,grosswt=@grosswt,saletyp=@saletyp,saleunit=@saleunit,vehno=@vehno,InvoiceNo=@InvoiceNo,BuyNo=@BuyNo,TaxNo=@TaxNo,Taxrt=@Taxrt,MatNo=@MatNo,MatRt=@MatRt,SaleWt=@SaleWt,EntryBy=@EntryBy,sgstrt=@sgstrt ,cgstrt=@cgstrt ,igstrt=@igstrt ,saletypNew=@saletypNew ,roff=@roff ,gstdestncd=@gstdestncd ,PartyGstCd=@PartyGstCd  where snosale=@tkn  and irnnostr is  null"

                Dim Com As New SqlCommand(Query, conn)
                Com.Parameters.AddWithValue("@CrDrRem", Trim(txtcrdrrem.Text))
                Com.Parameters.AddWithValue("@shipstatenm", Trim(cbshipstate.Text))
                Com.Parameters.AddWithValue("@PrNm", General.PrNm)
                Com.Parameters.AddWithValue("@supfrm", General.supfrm)
                Com.Parameters.AddWithValue("@GSTCd", General.GSTCd)
                Com.Parameters.AddWithValue("@mobno", General.mobno)
                Com.Parameters.AddWithValue("@emailoff", General.emailoff)
                Com.Parameters.AddWithValue("@AddLn1", General.AddLn1)
                Com.Parameters.AddWithValue("@AddLn2", General.AddLn2)
                Com.Parameters.AddWithValue("@city", General.city)
                Com.Parameters.AddWithValue("@bstate", General.bstate)
                Com.Parameters.AddWithValue("@pincd", General.pincd)
                Com.Parameters.AddWithValue("@shipgstno", Trim(txtshipgstcd.Text))
                Com.Parameters.AddWithValue("@ShipStCd", Val(cbshipstate.SelectedValue))
                Com.Parameters.AddWithValue("@ShipPinCd", Trim(txtshippincd.Text))
                Com.Parameters.AddWithValue("@ShipLegalNm", Trim(txtshiplegalnm.Text))
                Com.Parameters.AddWithValue("@ShippAdd1", Trim(txtShipadd.Text))
                Com.Parameters.AddWithValue("@ShipCity", UCase(Trim(txtshipcity.Text)))
                Com.Parameters.AddWithValue("@ShipTradeNm", Trim(txtshiptradenm.Text))
                Com.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))
                ' deladd1 and deladd2 reuse the shipping address and city text, and deladd2 keeps
                ' the city's original case, unlike ShipCity.
                Com.Parameters.AddWithValue("@deladd1", Trim(txtShipadd.Text))
                Com.Parameters.AddWithValue("@deladd2", Trim(txtshipcity.Text))
                Com.Parameters.AddWithValue("@tkn", Val(DataGridView1.CurrentRow.Cells(10).Value))

                Com.Parameters.AddWithValue("@sgstrt", Trim(lblsgst.Text))
                Com.Parameters.AddWithValue("@cgstrt", Trim(lblcgst.Text))
                Com.Parameters.AddWithValue("@igstrt", Trim(lbligst.Text))
                Com.Parameters.AddWithValue("@saletypNew", Trim(lblsaletypLoctn.Text))
                Com.Parameters.AddWithValue("@roff", Val(lblroff.Text))
                Com.Parameters.AddWithValue("@gstdestncd", lblgststcd.Text)
                Com.Parameters.AddWithValue("@PartyGstCd", txtbuygstcd.Text)
                Com.Parameters.AddWithValue("@loctn", Trim(cmbloctn.Text))
                Com.Parameters.AddWithValue("@emptywt", Val(txtemptwt.Text))
                ' Gross weight is empty weight plus sale weight, for example 5000 + 12000 = 17000.
                Com.Parameters.AddWithValue("@grosswt", Val(txtemptwt.Text) + Val(txtwt.Text))
                Com.Parameters.AddWithValue("@saleunit", Trim(cmbWt.Text))
                Com.Parameters.AddWithValue("@saletyp", Trim(lblsaletypLoctn.Text))
                Com.Parameters.AddWithValue("@InvoiceNo", Trim(txtInvNo.Text))
                Com.Parameters.AddWithValue("@vehno", Trim(txtvehno.Text))
                Com.Parameters.AddWithValue("@EntryBy", username)
                Com.Parameters.AddWithValue("@BuyNo", Val(cmbBuyer.SelectedValue))
                Com.Parameters.AddWithValue("@TaxNo", Val(cmbTax.SelectedValue))
                Com.Parameters.AddWithValue("@Taxrt", Val(tbTaxRt.Text))
                Com.Parameters.AddWithValue("@MatNo", Val(cmbMatrl.SelectedValue))
                Com.Parameters.AddWithValue("@MatRt", Val(tbrt.Text))
                Com.Parameters.AddWithValue("@SaleWt", Val(txtwt.Text))


                ' A command on a connection with a pending transaction must have that transaction
                ' assigned, or ADO.NET throws when it executes.
                Com.Transaction = tr
                ' The affected-row count is not read, so the delete and insert below run whether
                ' or not a sale row matched.
                Com.ExecuteNonQuery()
                Dim Query3 As String = ""
                ' Deleting every row for this destination and buyer before the insert leaves
                ' exactly one ship-to row for that pair after commit.
                Query3 = "delete from tblshipsupdet where  destntn=@destntn and buyid=@buyid"

                Dim Com3 As New SqlCommand(Query3, conn)
                Com3.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))
                Com3.Parameters.AddWithValue("@buyid", Val(cmbBuyer.SelectedValue))
                Com3.Transaction = tr
                Com3.ExecuteNonQuery()

                Dim Query2 As String = ""
                Query2 = "insert into tblshipsupdet (ShipStNm,shipgstno,ShipLegalNm,ShipTradeNm,ShippAdd1,ShippAdd2,ShipCity,ShipPinCd,ShipStCd,destntn,buyid) values (@ShipStNm,@shipgstno,@ShipLegalNm,@ShipTradeNm,@ShippAdd1,@ShippAdd2,@ShipCity,@ShipPinCd,@ShipStCd,@destntn,@BuyId)"

                Dim Com2 As New SqlCommand(Query2, conn)
                Com2.Parameters.AddWithValue("@ShipStNm", Trim(cbshipstate.Text))
                Com2.Parameters.AddWithValue("@shipgstno", Trim(txtshipgstcd.Text))
                Com2.Parameters.AddWithValue("@BuyId", Val(cmbBuyer.SelectedValue))

                Com2.Parameters.AddWithValue("@ShipStCd", Val(cbshipstate.SelectedValue))
                Com2.Parameters.AddWithValue("@ShipPinCd", Trim(txtshippincd.Text))
                Com2.Parameters.AddWithValue("@ShipLegalNm", Trim(txtshiplegalnm.Text))
                Com2.Parameters.AddWithValue("@ShippAdd1", Trim(txtShipadd.Text))
                ' ShippAdd2 comes from txtshipadd2 here, while the sale row's deladd2 takes the
                ' city.
                Com2.Parameters.AddWithValue("@ShippAdd2", Trim(txtshipadd2.Text))
                Com2.Parameters.AddWithValue("@ShipCity", UCase(Trim(txtshipcity.Text)))
                Com2.Parameters.AddWithValue("@ShipTradeNm", Trim(txtshiptradenm.Text))
                Com2.Parameters.AddWithValue("@destntn", Trim(cmbloctn.Text))

                Com2.Transaction = tr
                Com2.ExecuteNonQuery()
                ' The commit happens before any printing, so a later print failure cannot undo the
                ' saved changes.
                tr.Commit()
                MsgBox("Sale Modified Successfully")
                If conn.State = ConnectionState.Open Then conn.Close()
                ' This inner Try shows print or refresh errors itself, so they never reach the
                ' outer catch and its Rollback.
                Try
                    msg = "Do you want to Print Invoice?" 'Defining the message  
                    style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question    ' Defining the Style of MessageBox   
                    title = "MsgBox Demonstration" ' Defining the Tilte of Message Box 
                    response = MsgBox(msg, style, title) ' Defining the variable for the Mesaage box.                     
                    ' Yes calls Run and then asks about the weight slip. Cancel skips Run but
                    ' still asks about the slip. No skips both prompts' actions.
                    If response = MsgBoxResult.Yes Then
                        Run()
                        msg = "Do you want to Print Wt Slip?" 'Defining the message  
                        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question    ' Defining the Style of MessageBox   
                        title = "MsgBox Demonstration" ' Defining the Tilte of Message Box 
                        response = MsgBox(msg, style, title) ' Defining the variable for the Mesaage box.                     
                        If response = MsgBoxResult.Yes Then
                            Run3()
                        ElseIf response = MsgBoxResult.Cancel Then
                        End If
                    ElseIf response = MsgBoxResult.Cancel Then
                        msg = "Do you want to Print Wt Slip?" 'Defining the message  
                        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question    ' Defining the Style of MessageBox   
                        title = "MsgBox Demonstration" ' Defining the Tilte of Message Box 
                        response = MsgBox(msg, style, title) ' Defining the variable for the Mesaage box.                     
                        If response = MsgBoxResult.Yes Then
                            Run3()
                        ElseIf response = MsgBoxResult.Cancel Then
                        End If
                    End If
                    txtvehno.Text = "" : txtwt.Text = "" : txtInvNo.Text = "" : txtemptwt.Text = "" : lblamt.Text = "" : lblgrosswt.Text = ""
                    bindgridsales()
                Catch ex As Exception : MsgBox(ex.Message)
                End Try
            Catch ex As Exception
                ' Return skips the field clearing below, so the entered values stay on the form
                ' for another attempt.
                tr.Rollback()
                If conn.State = ConnectionState.Open Then conn.Close()
                MsgBox(ex.Message)
                Return
            End Try
            ' This cleanup is reached only after the commit path finishes, with or without
            ' printing.
            If conn.State = ConnectionState.Open Then conn.Close()
            txtvehno.Text = "" : txtwt.Text = "" : txtInvNo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Fires on every change, including each keystroke and each assignment from code, so shotaxdet
    ''' runs repeatedly while a code is typed.
    ''' </summary>
    Private Sub txtbuygstcd_TextChanged(sender As Object, e As EventArgs) Handles txtbuygstcd.TextChanged
        shotaxdet()
    End Sub

    ''' <summary>
    ''' Returns an Object holding the text value found after tosearch, or Nothing when the scan
    ''' throws.
    ''' </summary>
    Public Function getResultStr(res As String, tosearch As String)
        Dim sr As String
        Try
            Dim substr As Object
            Dim str As Integer
            ' Worked example: res "irn":"123","ack":5 with tosearch irn keeps irn":"123" up to the
            ' first comma, or to the end for the last key. Stripping the key, colons and quotes
            ' then gives 123. A missing key throws, and the function returns Nothing.
            substr = res.Substring(res.IndexOf(tosearch))
            ' Because substr starts at the match, str is always 0 for a non-empty tosearch, and
            ' the next Substring length is simply the comma position.
            str = substr.IndexOf(tosearch)
            ' A value that itself contains a comma is cut at that comma.
            Dim raw = substr.Substring(str, If(substr.IndexOf(",") < 0, substr.Length, substr.IndexOf(",")))
            sr = raw
            ' Each replacement removes every occurrence, so "t":"10:30" searched for t gives 1030.
            ' Matching takes the first occurrence anywhere, even inside a longer key: searching no
            ' in "ackno":"7","no":"9" returns 7.
            sr = sr.Replace(Trim(tosearch), "")
            sr = sr.Replace(":", "")
            sr = sr.Replace("""", "")
        Catch ex As Exception

        End Try
        Return sr
    End Function
    ''' <summary>
    ''' Removing braces and brackets, including any inside values, flattens nested objects and
    ''' arrays into one comma-separated run. That is the shape getResultStr scans.
    ''' </summary>
    Public Function getPlainString(str As String)
        Dim s = str.Replace("{", "")
        s = s.Replace("}", "")
        s = s.Replace("[", "")
        s = s.Replace("]", "")
        ' The replacement is literal and case-sensitive, and it applies anywhere in the text,
        ' values included.
        s = s.Replace("stjCd", "esatacd")
        getPlainString = s
    End Function
    ''' <summary>
    ''' Fills cbshipstate from tblstates sorted by name, showing statenm and exposing statecd as the
    ''' selected value.
    ''' </summary>
    Public Sub bindComboSHIPStates()
        If conn.State = ConnectionState.Open Then conn.Close()
        Dim NewConStr As String = "SELECT [statenm],statecd FROM [tblstates] ORDER BY [statenm]"
        Dim cmd As SqlCommand = New SqlCommand(NewConStr, conn)
        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
        Dim dt As DataTable = New DataTable("Publishers3")
        ' When the connection is closed, Fill opens it and closes it again itself, so no explicit
        ' Open is needed.
        da.Fill(dt)
        Dim rowCount As Integer = dt.Rows.Count
        ' With no rows, the combo keeps whatever binding it had before.
        If rowCount > 0 Then
            ' The data source is set before the display and value members. After that,
            ' SelectedValue yields statecd, which btnMod_Click passes through Val as ShipStCd.
            cbshipstate.DataSource = dt
            cbshipstate.DisplayMember = "statenm"
            cbshipstate.ValueMember = "statecd"
        End If
        If conn.State = ConnectionState.Open Then conn.Close()

    End Sub

End Class
