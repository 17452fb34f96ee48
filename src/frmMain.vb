' Acts as the MDI parent window. Its menu opens the application's screens as child windows, sets
' which menu items are enabled by the user's role, and adds any missing settings entries at load.
' Most menu handlers follow one pattern: create the form, make this window its MdiParent, show it,
' then disable the menu item so that item cannot open a second copy. No later code here enables
' those items again. Sale In and Enter Sale exclude each other by scanning the open children. The
' two connection fields serve only updtmachnm, which writes this machine's name against the user
' in one transaction.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Configuration

Public Class frmMain
    Dim dr As SqlDataReader, cmd1, cmd2, cmd, cmd3, cmd6, cmdsql, cmdsql2, cmdsqlveh As SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlDataAdapter
    Private trdtId As String
    Private vatrate As Double, fy As String
    Dim nowyr, nowyr1
    ''' <summary>
    ''' Both connections are built from the shared connstr when the form is created and live as long
    ''' as the form. updtmachnm closes conn2 if it is open and does its own work on conn.
    ''' </summary>
    Dim conn2 As New SqlConnection(connstr), conn As New SqlConnection(connstr)

    Private Sub EnterBuyerMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnterBuyerMasterToolStripMenuItem.Click
        ' The form is shown non-modally inside this window. Disabling the menu item afterwards
        ' means this click path can open only one Buyer Master.
        Dim BuyerMaster = New BuyerMaster()
        BuyerMaster.MdiParent = Me
        BuyerMaster.Show()
        EnterBuyerMasterToolStripMenuItem.Enabled = False
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

    Private Sub WindowsToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Stores this computer's name in MachNm of the tblusersac2 row whose username matches the
    ''' shared username value. The update runs inside a transaction on conn, and success is reported
    ''' in a message box. conn must be closed on entry: Open and BeginTransaction run before the
    ''' Try, so a failure there reaches the caller instead of the message box.
    ''' </summary>
    Public Sub updtmachnm()
        If conn2.State = ConnectionState.Open Then conn2.Close()
        Dim SQLTrans As SqlTransaction = Nothing

        ' This opens conn, which is closed again once the update ends.
        conn.Open()
        SQLTrans = conn.BeginTransaction
        Try
            Dim mname, cmd5Str As String
            ' Environment.MachineName gives this computer's NetBIOS name, which is the value
            ' stored for the user.
            mname = System.Environment.MachineName
            cmd5Str = ""
            ' Both values are sent as parameters, so a user name containing quotes stays data and
            ' does not change the statement. If no row matches, zero rows change and the success
            ' message still appears.
            cmd5Str = "update tblusersac2 " & _
                                 "set MachNm=@MachNm " & _
                                 "where username=@username "
            Dim cmd5 = New SqlClient.SqlCommand(cmd5Str, conn)
            cmd5.Parameters.AddWithValue("@MachNm", mname)
            cmd5.Parameters.AddWithValue("@username", username)
            ' SqlClient rejects a command on a connection with a pending transaction unless the
            ' command's Transaction is set, so this enlistment is required.
            cmd5.Transaction = SQLTrans
            cmd5.ExecuteNonQuery()
            SQLTrans.Commit()
            MsgBox("Token Removed Successfully")
            If conn.State = ConnectionState.Open Then conn.Close()

        Catch ex As Exception
            ' Rollback has its own Try so that a second failure, such as a Rollback after Commit
            ' already ran, is ignored and the first error's message is still shown.
            Try
                SQLTrans.Rollback()
            Catch
            End Try
            If conn.State = ConnectionState.Open Then conn.Close()
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This item is set again by the role check below, so its final state depends only on
        ' userrole.
        DebitCreditNoteToolStripMenuItem.Enabled = False
        ' Runs before the role checks, so the Settings entries exist whatever the role.
        EnsureCpPlusAndWeighbridgeMenus()
        ' Only these three items depend on the role. The items the designer disables are open to
        ' every user; their screens check the admin role themselves where it matters.
        LedgerStatementToolStripMenuItem.Enabled = True
        EinvoiceReportToolStripMenuItem.Enabled = True
        EnterReceivingToolStripMenuItem.Enabled = True
        ViewCancelledToolStripMenuItem.Enabled = True
        Form1ToolStripMenuItem.Enabled = True
        ' Any other role, including an empty one, leaves user creation, the buyer master and
        ' debit/credit notes disabled.
        If userrole = "admin" Then
            CreateUserToolStripMenuItem.Enabled = True
            EnterBuyerMasterToolStripMenuItem.Enabled = True
            DebitCreditNoteToolStripMenuItem.Enabled = True
        Else
            CreateUserToolStripMenuItem.Enabled = False
            EnterBuyerMasterToolStripMenuItem.Enabled = False
            DebitCreditNoteToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub MaterialMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MaterialMasterToolStripMenuItem.Click
        Dim MaterialMaster = New MaterialMaster()
        MaterialMaster.MdiParent = Me
        MaterialMaster.Show()
        MaterialMasterToolStripMenuItem.Enabled = False
    End Sub

    Private Sub EnterSaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnterSaleToolStripMenuItem.Click
    End Sub

    Private Sub EnterTaxToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnterTaxToolStripMenuItem.Click
        Dim TaxMaster = New TaxMaster()
        TaxMaster.MdiParent = Me
        TaxMaster.Show()
        EnterTaxToolStripMenuItem.Enabled = False
    End Sub

    Private Sub ViewSalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewSalesToolStripMenuItem.Click
    End Sub

    Private Sub EnterReceivingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnterReceivingToolStripMenuItem.Click

    End Sub

    Private Sub ViewCancelledToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewCancelledToolStripMenuItem.Click
        Dim VwSalesCan = New VwSalesCan()
        VwSalesCan.MdiParent = Me
        VwSalesCan.Show()
        ViewCancelledToolStripMenuItem.Enabled = False
    End Sub

    Private Sub PaymengtsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PaymengtsToolStripMenuItem.Click
        Dim CashRec = New CashRec()
        CashRec.MdiParent = Me
        CashRec.Show()
        PaymengtsToolStripMenuItem.Enabled = False
    End Sub

    Private Sub ReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportToolStripMenuItem.Click
        Dim CashRecRep = New CashRecRep()
        CashRecRep.MdiParent = Me
        CashRecRep.Show()
        ReportToolStripMenuItem.Enabled = False
    End Sub

    Private Sub CreateUserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateUserToolStripMenuItem.Click
        Dim frmCreateUser = New frmCreateUser()
        frmCreateUser.MdiParent = Me
        frmCreateUser.Show()
        CreateUserToolStripMenuItem.Enabled = False

    End Sub

    Private Sub ViewSalesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ViewSalesToolStripMenuItem1.Click
        Dim VwSales = New VwSales()
        VwSales.MdiParent = Me
        VwSales.Show()
        ViewSalesToolStripMenuItem1.Enabled = False


    End Sub

    Private Sub LedgerStatementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LedgerStatementToolStripMenuItem.Click
        Dim VwStatmnt = New VwStatmnt()
        VwStatmnt.MdiParent = Me
        VwStatmnt.Show()
        LedgerStatementToolStripMenuItem.Enabled = False
    End Sub

    Private Sub ClosingBalanceToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Form1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Form1ToolStripMenuItem.Click
    End Sub

    Private Sub EinvoiceReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EinvoiceReportToolStripMenuItem.Click
        Dim VwEInvRep = New VwEInvRep()
        VwEInvRep.MdiParent = Me
        VwEInvRep.Show()
        EinvoiceReportToolStripMenuItem.Enabled = False

    End Sub

    Private Sub DebitCreditNoteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DebitCreditNoteToolStripMenuItem.Click
        Dim frmCRNDBN = New frmCRNDBN()
        frmCRNDBN.MdiParent = Me
        frmCRNDBN.Show()
        DebitCreditNoteToolStripMenuItem.Enabled = False
    End Sub

    Private Sub RePrintReGenerateInvToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RePrintReGenerateInvToolStripMenuItem.Click
        Dim Form1 = New Form1()
        Form1.MdiParent = Me
        Form1.Show()
        RePrintReGenerateInvToolStripMenuItem.Enabled = False
    End Sub

    Private Sub BulkRePrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BulkRePrintToolStripMenuItem.Click
        Dim FrmMaster = New FrmMaster()
        FrmMaster.MdiParent = Me
        FrmMaster.Show()
        BulkRePrintToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Finds the top-level Settings menu, creating and appending one if there is none. It then adds
    ''' the CP Plus camera, weighbridge API and GST master entries, each only when no item with that
    ''' text exists. Running it again adds nothing, because every entry is checked by text first.
    ''' </summary>
    Private Sub EnsureCpPlusAndWeighbridgeMenus()
        Dim settingsMenu As ToolStripMenuItem = Nothing
        For Each item As ToolStripItem In MenuStrip1.Items
            ' Ampersands are stripped before the case-insensitive compare, so a designer caption
            ' such as &Settings still matches. The first match wins.
            If TypeOf item Is ToolStripMenuItem AndAlso String.Equals(item.Text.Replace("&", ""), "Settings", StringComparison.OrdinalIgnoreCase) Then
                settingsMenu = DirectCast(item, ToolStripMenuItem)
                Exit For
            End If
        Next

        If settingsMenu Is Nothing Then
            settingsMenu = New ToolStripMenuItem("Settings")
            MenuStrip1.Items.Add(settingsMenu)
        End If

        ' The check compares the caption as written. A designer item whose text differs, even only
        ' by an & mnemonic, does not count, and a second entry is added.
        If Not HasDropDownItem(settingsMenu, "CP Plus Camera Setting") Then
            Dim cpPlusMenuItem As New ToolStripMenuItem("CP Plus Camera Setting")
            ' Items added here are wired with AddHandler. Designer items reach the same handler
            ' through its Handles clause, so either item opens the same form.
            AddHandler cpPlusMenuItem.Click, AddressOf CpPlusCameraSettingMenu_Click
            settingsMenu.DropDownItems.Add(cpPlusMenuItem)
        End If

        If Not HasDropDownItem(settingsMenu, "Weighbridge API Master") Then
            Dim weighbridgeApiMenuItem As New ToolStripMenuItem("Weighbridge API Master")
            AddHandler weighbridgeApiMenuItem.Click, AddressOf WeighbridgeApiSettingsMenu_Click
            settingsMenu.DropDownItems.Add(weighbridgeApiMenuItem)
        End If

        If Not HasDropDownItem(settingsMenu, "GST Master") Then
            Dim gstMasterMenuItem As New ToolStripMenuItem("GST Master")
            AddHandler gstMasterMenuItem.Click, AddressOf GstMasterMenu_Click
            settingsMenu.DropDownItems.Add(gstMasterMenuItem)
        End If
    End Sub

    ''' <summary>
    ''' Looks only at the direct children of parent, not nested submenus. The comparison is ordinal
    ''' and ignores case, so "gst master" matches "GST Master". An empty dropdown gives False.
    ''' </summary>
    Private Function HasDropDownItem(parent As ToolStripMenuItem, text As String) As Boolean
        For Each item As ToolStripItem In parent.DropDownItems
            If String.Equals(item.Text, text, StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub CpPlusCameraSettingMenu_Click(sender As Object, e As EventArgs) Handles CPPlusCameraSettingToolStripMenuItem.Click
        ' Opens modally with this window as owner. Using disposes the form once the dialog closes,
        ' so each click builds a fresh one.
        Using frm As New CpPlusCameraSettingsForm()
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub WeighbridgeApiSettingsMenu_Click(sender As Object, e As EventArgs) Handles WeighbridgeAPISettingsToolStripMenuItem.Click
        Using frm As New WeighbridgeApiSettingsForm()
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub GstMasterMenu_Click(sender As Object, e As EventArgs) Handles GSTMasterToolStripMenuItem.Click
        ' Unlike the other menu handlers, this one leaves its menu item enabled and does not look
        ' for an open copy, so each click opens another GST master window.
        Dim frmGstMaster As New FrmGStMasters()
        frmGstMaster.MdiParent = Me
        frmGstMaster.Show()
    End Sub

    ''' <summary>
    ''' Keeps Sale In and Enter Sale mutually exclusive. If Enter Sale is open, this click brings it
    ''' forward, explains why and opens nothing.
    ''' </summary>
    Private Sub SaleInToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaleInToolStripMenuItem.Click
        Dim openEnterSale As Form = FindOpenMdiChild(GetType(EnterSale))
        If openEnterSale IsNot Nothing Then
            openEnterSale.Activate()
            MessageBox.Show("Please close Enter Sale before opening Sale In.")
            Return
        End If

        ' An existing Sale In window is brought forward instead of creating a second one. This
        ' applies when the menu item has been enabled again while the form is still open.
        Dim openSaleIn As Form = FindOpenMdiChild(GetType(SaleIn))
        If openSaleIn IsNot Nothing Then
            openSaleIn.Activate()
            Return
        End If

        Dim SaleIn = New SaleIn()
        SaleIn.MdiParent = Me
        SaleIn.Show()
        SaleInToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Mirrors Sale In: this item opens Enter Sale, and refuses while a Sale In window is open.
    ''' </summary>
    Private Sub SaleOutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaleOutToolStripMenuItem.Click
        Dim openSaleIn As Form = FindOpenMdiChild(GetType(SaleIn))
        If openSaleIn IsNot Nothing Then
            openSaleIn.Activate()
            MessageBox.Show("Please close Sale In before opening Enter Sale.")
            Return
        End If

        Dim openEnterSale As Form = FindOpenMdiChild(GetType(EnterSale))
        If openEnterSale IsNot Nothing Then
            openEnterSale.Activate()
            Return
        End If

        Dim EnterSale = New EnterSale()
        EnterSale.MdiParent = Me
        EnterSale.Show()
        SaleOutToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns the first open child whose runtime type is exactly formType. A subclass does not
    ''' match, and disposed children are skipped. Returns Nothing when no such child is open.
    ''' </summary>
    Private Function FindOpenMdiChild(formType As Type) As Form
        For Each childForm As Form In MdiChildren
            If childForm IsNot Nothing AndAlso (Not childForm.IsDisposed) AndAlso childForm.GetType() Is formType Then
                Return childForm
            End If
        Next

        Return Nothing
    End Function

    Private Sub PortTestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortTestToolStripMenuItem.Click
        ' Uses the same open-and-disable pattern as the other single-copy screens.
        Dim PortTest = New PortTest()
        PortTest.MdiParent = Me
        PortTest.Show()
        PortTestToolStripMenuItem.Enabled = False
    End Sub

    Private Sub CancelSaleTokenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelSaleTokenToolStripMenuItem.Click
        Dim justtkn = New JustTkn()
        justtkn.MdiParent = Me
        justtkn.Show()
        CancelSaleTokenToolStripMenuItem.Enabled = False
    End Sub

End Class
