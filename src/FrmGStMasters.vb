' Loads the current user's seller details (GST number, legal name, address, location, pin, state
' code, phone, email) from dbo.tblEInvMast into the form's text boxes, and writes edits back. Both
' handlers share the one connection conn2, opening it and closing it again before they return.
' Saving requires an active user, a Yes to the confirmation prompt and every field check passing.
' It then upserts the row for the user in a transaction and, once committed, calls loadcompany().
Imports System.Data.SqlClient

Public Class FrmGStMasters
    Dim dr As SqlDataReader
    Dim drinvtyp As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim cmd1, cmdsql, cmd2, cmd, cmd3, cmd2invtyp As SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlDataAdapter()
    Dim conn2 As New SqlConnection(connstr)

    ' MsgBox Style Constants
    Dim msg As String
    Dim title As String
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult

    Private Sub FrmGStMasters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SqlConnection.Open throws if the connection is already open, so any state left open is
        ' closed first.
        If conn2.State = ConnectionState.Open Then conn2.Close()

        Try
            ' TOP 1 reads a single row even if several rows share the username. Which row comes
            ' back is not fixed, since there is no ORDER BY.
            Dim command = New SqlCommand("SELECT TOP 1 OurGStNo, OurLegalNm, OurAdd1, OurAdd2, OurLoc, OurPinCd, OurStCd, OurPh, OurEmail FROM dbo.tblEInvMast WHERE Username=@Username", conn2)

            command.Parameters.AddWithValue("@Username", username)

            conn2.Open()

            Dim reader = command.ExecuteReader

            ' With no row for the user, the boxes keep their existing text, and a later save takes
            ' the INSERT branch.
            If reader.Read Then

                ' Convert.ToString turns a DBNull column into an empty string, so null columns
                ' show as blank boxes rather than raising an error.
                txtGstNo.Text = Convert.ToString(reader("OurGStNo"))
                txtLegNm.Text = Convert.ToString(reader("OurLegalNm"))
                txtAdd1.Text = Convert.ToString(reader("OurAdd1"))
                txtadd2.Text = Convert.ToString(reader("OurAdd2"))
                txtloctn.Text = Convert.ToString(reader("OurLoc"))
                txtPinCd.Text = Convert.ToString(reader("OurPinCd"))
                txtGstStCd.Text = Convert.ToString(reader("OurStCd"))
                txtphno.Text = Convert.ToString(reader("OurPh"))
                txtemailId.Text = Convert.ToString(reader("OurEmail"))


            End If
            ' There is no Finally block here, so the success path closes the connection itself.
            If conn2.State = ConnectionState.Open Then conn2.Close()
        Catch ex As Exception
            ' Load errors are shown, so fields left blank or partly filled are not taken for the
            ' stored details.
            If conn2.State = ConnectionState.Open Then conn2.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Only the exact lowercase value "yes" lets the save go ahead.
        If Not isactiveuser = "yes" Then
            MsgBox("User Not Active")
            Exit Sub
        End If

        msg = "Are you sure to Save?"
        style = vbYesNoCancel Or vbQuestion
        title = "Confirmation"
        response = MsgBox(msg, style, title)

        ' No and Cancel both fall through and end the handler without saving.
        If response = vbYes Then
            'Email id
            If Trim(txtemailId.Text) = "" Or txtemailId.Text.Length < 6 Then
                MsgBox("Enter Valid Email")
                txtemailId.Focus()
                Exit Sub
            End If
            'Phone No
            If Trim(txtphno.Text) = "" Then
                MsgBox("Enter Phone No")
                txtphno.Focus()
                Exit Sub
            End If
            'Gst State code
            If Trim(txtGstStCd.Text) = "" Then
                MsgBox("Enter GST State Code")
                txtGstStCd.Focus()
                Exit Sub
            End If

            'Location
            If Trim(txtloctn.Text) = "" Then
                MsgBox("Enter Location")
                txtloctn.Focus()
                Exit Sub
            End If
            'Pin Code
            If Trim(txtPinCd.Text) = "" Or txtPinCd.Text.Length < 6 Then
                MsgBox("Enter Valid Pin Code")
                txtPinCd.Focus()
                Exit Sub
            End If
            'Add2
            If Trim(txtadd2.Text) = "" Then
                MsgBox("Enter Address2")
                txtadd2.Focus()
                Exit Sub
            End If
            If Trim(txtAdd1.Text) = "" Then
                MsgBox("Enter Address")
                txtAdd1.Focus()
                Exit Sub
            End If
            If Trim(txtLegNm.Text) = "" Then
                MsgBox("Enter Our Legal Name")
                txtLegNm.Focus()
                Exit Sub
            End If
            ' Exactly 15 characters are required, counted before trimming. "ABCDEFGHIJKLMN "
            ' passes but is stored as 14 characters.
            If Trim(txtGstNo.Text) = "" Or txtGstNo.Text.Length <> 15 Then
                MsgBox("Enter Valid GST No")
                txtGstNo.Focus()
                Exit Sub
            End If


            Dim tx As SqlTransaction = Nothing

            Try
                ' Opens only when closed, so BeginTransaction always gets an open connection.
                If conn2.State = ConnectionState.Closed Then conn2.Open()

                tx = conn2.BeginTransaction()
                Dim sql As String = ""


                ' A single batch picks the branch on the server. It updates every row for the
                ' username if any exists, otherwise it inserts one, so the load query finds a row
                ' next time.
                sql = "IF EXISTS(    SELECT 1     FROM dbo.tblEInvMast     WHERE Username=@Username) BEGIN    UPDATE dbo.tblEInvMast    SET        OurStateNm=@OurStateNm,        OurGStNo=@OurGStNo,        OurLegalNm=@OurLegalNm,        OurAdd1=@OurAdd1,        OurAdd2=@OurAdd2,        OurLoc=@OurLoc,        OurPinCd=@OurPinCd,        OurStCd=@OurStCd,        OurPh=@OurPh,        OurEmail=@OurEmail     WHERE Username=@Username END ELSE BEGIN    INSERT INTO dbo.tblEInvMast    (        Username,        OurStateNm,        OurGStNo,        OurLegalNm,        OurAdd1,        OurAdd2,        OurLoc,        OurPinCd,        OurStCd,        OurPh,        OurEmail    )    VALUES    (        @Username,        @OurStateNm,        @OurGStNo,        @OurLegalNm,        @OurAdd1,        @OurAdd2,        @OurLoc,        @OurPinCd,        @OurStCd,        @OurPh,        @OurEmail    ) END"
                Dim command2 As New SqlCommand(sql, conn2)
                command2.Transaction = tx

                command2.Parameters.AddWithValue("@Username", username)
                ' The state name comes from ourstnm, which this form neither shows nor edits.
                command2.Parameters.AddWithValue("@OurStateNm", ourstnm)
                command2.Parameters.AddWithValue("@OurGStNo", Trim(txtGstNo.Text))
                command2.Parameters.AddWithValue("@OurLegalNm", Trim(txtLegNm.Text))
                command2.Parameters.AddWithValue("@OurAdd1", Trim(txtAdd1.Text))
                command2.Parameters.AddWithValue("@OurAdd2", Trim(txtadd2.Text))
                command2.Parameters.AddWithValue("@OurLoc", Trim(txtloctn.Text))
                command2.Parameters.AddWithValue("@OurPinCd", Trim(txtPinCd.Text))
                command2.Parameters.AddWithValue("@OurStCd", Trim(txtGstStCd.Text))
                command2.Parameters.AddWithValue("@OurPh", Trim(txtphno.Text))
                command2.Parameters.AddWithValue("@OurEmail", Trim(txtemailId.Text))
                command2.ExecuteNonQuery()

                ' The commit comes before the refresh and the success message, so "Saved
                ' Successfully" only appears after the change is committed.
                tx.Commit()
                loadcompany()
                MsgBox("Saved Successfully")
            Catch ex As Exception
                ' tx is still Nothing when Open or BeginTransaction failed, so there is nothing to
                ' roll back in that case.
                If tx IsNot Nothing Then tx.Rollback()
                MsgBox(ex.Message)
            Finally
                ' Runs on success and on failure, returning conn2 to closed for the next load or
                ' save.
                If conn2.State = ConnectionState.Open Then conn2.Close()
            End Try

        End If
    End Sub
End Class
