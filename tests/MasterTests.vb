''' <summary>
''' The master screens and Change Password, through their own buttons, against the SQL Server
''' stand-in. Every row a test makes has a name of its own.
''' </summary>
Public Class MasterTests
    ''' <summary>
    ''' The name suffix is eight uppercase hex characters from a fresh GUID. xUnit builds a new
    ''' instance for each test, so each test gets its own suffix. That keeps "Buyer " &amp; u and
    ''' the other names apart from rows left by earlier tests and runs, since nothing here deletes
    ''' what it inserts.
    ''' </summary>
    Private ReadOnly u As String = Guid.NewGuid().ToString("N").Substring(0, 8).ToUpper()

    Public Sub New()
        UseProgramDatabase()
        ' Every test runs as admin with the admin role. Tests that need another user overwrite
        ' General.username themselves.
        General.username = "admin" : General.userrole = "admin" : General.isactiveuser = "yes"
    End Sub

    ''' <summary>
    ''' Makes cell 0 of the first row whose column col holds value the current cell. First throws if
    ''' the grid did not list such a row, and that fails the test.
    ''' </summary>
    Private Shared Sub SelectRow(g As DataGridView, col As Integer, value As String)
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(col).Value) = value).Cells(0)
    End Sub

    ''' <summary>
    ''' Inserts a buyer for admin straight into tblsupdet2, with credit limit 5000 and state code 5.
    ''' It returns the name so a test can find the row in the grid.
    ''' </summary>
    Private Function NewBuyer() As String
        Sql("insert into tblsupdet2 (Username,supfrm,crlt,bstate,GSTStCd,opbal,closingbal) values ('admin',@p0,5000,'Uttarakhand',5,0,0)", "Buyer " & u)
        Return "Buyer " & u
    End Function

    <Fact>
    Public Sub BuyerIsAddedToTheUsersListOnlyWithAName()
        Using f As New BuyerMaster
            f.Show()
            ' Saving with an empty name is refused with that single box. The valid save then
            ' follows on the same form.
            Assert.Equal({"Buyer Name is Must"}, Answer(Sub() f.btnSave.PerformClick()))
            f.txtName.Text = "Buyer " & u
            f.txtgstcd.Text = "05AAACR5055K1Z7"
            f.cmbState.SelectedIndex = f.cmbState.FindStringExact("Uttarakhand")
            Assert.Equal({"Created Successfully"}, Answer(Sub() f.btnSave.PerformClick()))
            ' The buyer just created is shown as the first grid row, and column 1 holds the name.
            Assert.Equal("Buyer " & u, f.DataGridView1.Rows(0).Cells(1).Value)
        End Using
        ' The test never sets GSTStatus, so the "Within" read here comes from the screen's own
        ' save for an Uttarakhand buyer.
        Assert.Equal("Within", Sql("select GSTStatus from tblsupdet2 where supfrm=@p0 and username='admin'", "Buyer " & u))
    End Sub

    <Fact>
    Public Sub ModifyingABuyerKeepsItsCreditLimit()
        Dim name = NewBuyer()
        Using f As New BuyerMaster
            f.Show()
            SelectRow(f.DataGridView1, 1, name)
            ' Setting CurrentCell in code does not fill the fields. shodet is called directly to
            ' load the selected buyer before the modify.
            f.shodet()
            f.txtCity.Text = "Roorkee"
            Assert.Equal({"Modified Successfully"}, Answer(Sub() f.cmdmod.PerformClick()))
        End Using
        ' The credit limit of 5000 from NewBuyer must survive the modify. The city typed as
        ' "Roorkee" is stored uppercased as "ROORKEE".
        Assert.Equal(5000.0, CDbl(Sql("select crlt from tblsupdet2 where supfrm=@p0", name)))
        Assert.Equal("ROORKEE", Sql("select city from tblsupdet2 where supfrm=@p0", name))
    End Sub

    <Fact>
    Public Sub ShipToIsAddedThenModifiedWithPinAndStateCode()
        Dim name = NewBuyer()
        ' "Site" gets the ship-to details. "Bare" never has a ship-to row and is used at the end
        ' to show that switching location clears the fields.
        Sql("insert into tblmatloctn (locnnm,stateTyp) values (@p0,'Outer')", "Site " & u)
        Sql("insert into tblmatloctn (locnnm,stateTyp) values (@p0,'Outer')", "Bare " & u)
        Using f As New BuyerMaster
            f.Show()
            SelectRow(f.DataGridView1, 1, name)
            f.shodet()
            f.cmbloctn.SelectedIndex = f.cmbloctn.FindStringExact("Site " & u)
            f.txtshipgstcd.Text = "09AAGCS4567H1Z2"
            f.txtshipadd2.Text = "Block B"
            ' Button1 saves the shipping details. Without a ship state selected it refuses with
            ' this box and saves nothing.
            Assert.Equal({"Select SHip State"}, Answer(Sub() f.Button1.PerformClick()))
            f.cbshipstate.SelectedIndex = f.cbshipstate.FindStringExact("Uttarakhand")
            f.txtshippincd.Text = "248001"
            Assert.Equal({"Shipping Details Saved Successfully"}, Answer(Sub() f.Button1.PerformClick()))
            f.cbshipstate.SelectedIndex = f.cbshipstate.FindStringExact("Uttar Pradesh")
            f.txtshippincd.Text = "247001"
            ' Button2 modifies the existing ship-to row of the same location, here changing its
            ' state and pin.
            Assert.Equal({"Shipping Details Modified Successfully"}, Answer(Sub() f.Button2.PerformClick()))
            ' A location without a ship-to row keeps nothing of the one shown before.
            f.cmbloctn.SelectedIndex = f.cmbloctn.FindStringExact("Bare " & u)
            Assert.Equal("", f.txtshipadd2.Text)
            Assert.NotEqual("Uttar Pradesh", f.cbshipstate.Text)
        End Using
        Assert.Equal("247001", Sql("select ShipPinCd from tblshipsupdet where destntn=@p0", "Site " & u))
        ' The stored row holds the second save's pin, 247001, and state code 9, not the first
        ' save's 248001.
        Assert.Equal(9, CInt(Sql("select ShipStCd from tblshipsupdet where destntn=@p0", "Site " & u)))
    End Sub

    <Fact>
    Public Sub GstinLookUpFillsBuyerAndShipToFromTheCache()
        Dim gstin = "05" & u & "ABCDE"
        ' Seeds tblgstDet with one row for the built GSTIN. The lookups below fill the form from
        ' it: trade name "T " & u, state Uttarakhand, pin 248001.
        Sql("insert into tblgstDet (gstno,LegalNm,TradeNm,Addln1,AddLn2,[State],CityNm,GStatus,PinCd,STCd) values (@p0,'L " & u & "','T " & u & "','A1','A2','Uttarakhand','DEHRADUN','Active','248001',5)", gstin)
        Using f As New BuyerMaster
            f.Show()
            f.txtgstcd.Text = gstin
            ' The state is cleared first so the assertion below shows that the lookup itself set
            ' it.
            f.cmbState.SelectedIndex = -1
            Answer(Sub() f.Button3.PerformClick())
            ' Button3 fills the buyer name from the trade name, not the legal name "L " & u.
            Assert.Equal("T " & u, f.txtName.Text)
            Assert.Equal("Uttarakhand", f.cmbState.Text)
            f.txtshipgstcd.Text = gstin
            ' Button4 does the same lookup for the ship-to GSTIN, filling the ship pin and ship
            ' state.
            Answer(Sub() f.Button4.PerformClick())
            Assert.Equal("248001", f.txtshippincd.Text)
            Assert.Equal("Uttarakhand", f.cbshipstate.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MaterialMasterListsAndAddsADeliveryLocation()
        ' The material is inserted before the form opens so the grid loaded at Show must list it;
        ' column 2 holds the name.
        Sql("insert into tblmat2 (matnm,rt,HSNCd,MinId) values (@p0,0,'2517',1)", "Grit " & u)
        Using f As New MaterialMaster
            f.Show()
            Assert.Contains(f.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(2).Value) = "Grit " & u)
            ' cmdloctn with an empty location name is refused with that box alone.
            Assert.Equal({"Location Name is Must"}, Answer(Sub() f.cmdloctn.PerformClick()))
            f.txtloctn.Text = "Site " & u
            ' The intra option is stored as the stateTyp "Within", as the query after the form
            ' closes confirms.
            f.rbIntra.Checked = True
            Assert.Equal({"Created Successfully"}, Answer(Sub() f.cmdloctn.PerformClick()))
            Assert.Contains(f.dgloctn.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(0).Value) = "Site " & u)
        End Using
        Assert.Equal("Within", Sql("select stateTyp from tblmatloctn where locnnm=@p0", "Site " & u))
    End Sub

    <Fact>
    Public Sub MaterialMasterChangesALocationsSaleType()
        Sql("insert into tblmatloctn (locnnm,stateTyp) values (@p0,'Outer')", "Site " & u)
        Using f As New MaterialMaster
            f.Show()
            ' The location starts as "Outer". In dgloctn, column 0 holds the location name.
            SelectRow(f.dgloctn, 0, "Site " & u)
            f.rbIntra.Checked = True
            ' Button1 rewrites the selected location's sale type from the option now checked,
            ' turning "Outer" into "Within".
            Assert.Equal({"Modified Successfully"}, Answer(Sub() f.Button1.PerformClick()))
        End Using
        Assert.Equal("Within", Sql("select stateTyp from tblmatloctn where locnnm=@p0", "Site " & u))
    End Sub

    <Fact>
    Public Sub EnterTaxListsTaxesAndShowsOne()
        Sql("insert into tblTaxMast (TaxNm,TaxRt) values (@p0,18)", "GST " & u)
        Using f As New TaxMaster
            f.Show()
            SelectRow(f.DataGridView1, 1, "GST " & u)
            ' shodet loads the selected tax: a rate stored as 18 comes back into tbrt as the text
            ' "18".
            f.shodet()
            Assert.Equal("GST " & u, f.txtRtNm.Text)
            Assert.Equal("18", f.tbrt.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GstMasterSavesThenChangesTheUsersCompany()
        ' The username is unique to this test, so the count below sees only rows this test made.
        General.username = "gst" & u
        Using f As New FrmGStMasters
            f.Show()
            f.txtemailId.Text = "a@b.in" : f.txtphno.Text = "99" : f.txtGstStCd.Text = "05" : f.txtloctn.Text = "Dehradun"
            f.txtPinCd.Text = "248001" : f.txtadd2.Text = "A2" : f.txtAdd1.Text = "A1" : f.txtLegNm.Text = "Co " & u
            f.txtGstNo.Text = "05AABCD1234E1Z"
            ' The 14-character number gets the confirmation box, answered Yes, and is then
            ' refused. The 15-character number that follows is accepted.
            Assert.Equal({"Are you sure to Save?", "Enter Valid GST No"}, Answer(Sub() f.Button4.PerformClick()))
            f.txtGstNo.Text = "05AABCD1234E1Z5"
            Assert.Equal({"Are you sure to Save?", "Saved Successfully"}, Answer(Sub() f.Button4.PerformClick()))
            f.txtphno.Text = "88"
            ' A second save for the same user changes the existing row rather than adding one. The
            ' count stays 1 and the phone becomes "88".
            Assert.Equal({"Are you sure to Save?", "Saved Successfully"}, Answer(Sub() f.Button4.PerformClick()))
        End Using
        Assert.Equal(1, CInt(Sql("select count(*) from tblEInvMast where username=@p0", "gst" & u)))
        Assert.Equal("88", Sql("select OurPh from tblEInvMast where username=@p0", "gst" & u))
    End Sub

    <Fact>
    Public Sub ChangePasswordChangesTheLoggedInUsersPassword()
        ' Inserts a user whose password is stored as the plain text "old1". General.username is
        ' then set to that user, as after a login.
        Sql("insert into tblusersac2 (username,pwd,userrole,isactive) values (@p0,'old1','user','yes')", "pw" & u)
        General.username = "pw" & u
        Using f As New frmCreateUser
            f.Show()
            f.txtpwd1.Text = "new1" : f.txtpwd2.Text = "new2"
            ' Two different new passwords are refused with a single box, before any confirmation.
            Assert.Equal({"Check Password"}, Answer(Sub() f.Button1.PerformClick()))
            f.txtpwd2.Text = "new1"
            ' Matching passwords bring a confirmation, answered Yes, and then the success box.
            Assert.Equal({"Sure to Change Password?", "Password Changed Successfully"}, Answer(Sub() f.Button1.PerformClick()))
        End Using
        ' After the change, the old password no longer logs in and the new one does.
        Assert.False(General.checklogin("pw" & u, "old1"))
        Assert.True(General.checklogin("pw" & u, "new1"))
        ' The new password is stored hashed, and the stored text itself does not log in.
        Dim stored = CStr(Sql("select pwd from tblusersac2 where username=@p0", "pw" & u))
        Assert.StartsWith("pbkdf2$", stored)
        Assert.False(General.checklogin("pw" & u, stored))
    End Sub

    <Fact>
    Public Sub SaveCompanyDetailsStoresOneRowForTheUser()
        ' frmCreateUser's company details are saved per username. A name unique to this test makes
        ' the stored row this test's own.
        General.username = "co" & u
        Using f As New frmCreateUser
            f.Show()
            f.txtemailId.Text = "a@b.in" : f.txtphno.Text = "99" : f.txtGstStCd.Text = "05" : f.txtloctn.Text = "Dehradun"
            f.txtPinCd.Text = "248001" : f.txtadd2.Text = "A2" : f.txtAdd1.Text = "A1" : f.txtLegNm.Text = "Co " & u
            f.txtGstNo.Text = "05AABCD1234E1Z5"
            Assert.Equal({"Saved Successfully"}, Answer(Sub() f.Button4.PerformClick()))
            ' A second save for the same user is refused with "Cannot Enter", so only one row is
            ' stored. FrmGStMasters instead updates.
            Assert.Equal({"Cannot Enter"}, Answer(Sub() f.Button4.PerformClick()))
        End Using
        Assert.Equal("Co " & u, Sql("select OurLegalNm from tblEInvMast where username=@p0", "co" & u))
    End Sub
End Class
