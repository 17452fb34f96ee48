''' <summary>
''' The main window's menu openers, on the default instance the program runs: each screen opens,
''' its item is disabled, and closing the screen enables the item again.
''' </summary>
Public Class MenuTests
    Public Sub New()
        UseProgramDatabase()
        ' userrole is not set here, because each test sets the role it needs.
        General.username = "admin" : General.isactiveuser = "yes"
    End Sub

    <Fact>
    Public Sub DesignerDisabledItemsAreOpenToEveryUser()
        General.userrole = "user"
        Using f As New frmMain
            f.Show()
            Assert.True(f.LedgerStatementToolStripMenuItem.Enabled)
            Assert.True(f.EinvoiceReportToolStripMenuItem.Enabled)
            Assert.True(f.EnterReceivingToolStripMenuItem.Enabled)
            Assert.True(f.ViewCancelledToolStripMenuItem.Enabled)
            ' With the plain "user" role, each of these items is enabled once the window is shown.
            Assert.True(f.Form1ToolStripMenuItem.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub EachOpenerOpensItsScreenAgainAfterItCloses()
        General.userrole = "admin"
        ' The openers are exercised on the program's default frmMain instance from My.Forms, not
        ' on a new one, and their screens are looked up among its MDI children.
        Dim m As frmMain = Global.EInvoicing.My.MyProject.Forms.frmMain
        m.Show()
        Dim openers = {(m.PaymengtsToolStripMenuItem, GetType(CashRec)), (m.ReportToolStripMenuItem, GetType(CashRecRep)),
                       (m.ViewCancelledToolStripMenuItem, GetType(VwSalesCan)), (m.DebitCreditNoteToolStripMenuItem, GetType(frmCRNDBN)),
                       (m.RePrintReGenerateInvToolStripMenuItem, GetType(Form1)), (m.BulkRePrintToolStripMenuItem, GetType(FrmMaster))}
        For Each o In openers
            ' Each opener runs twice. The second pass proves that the item re-enabled by the close
            ' really opens its screen again.
            For i = 1 To 2
                Answer(Sub() o.Item1.PerformClick())
                ' Single fails if the click opened no child of that type or more than one.
                Dim child = m.MdiChildren.Single(Function(c) c.GetType() Is o.Item2)
                Assert.False(o.Item1.Enabled)
                Answer(Sub() child.Close())
                ' The screen's type name is the failure message, so a failing opener is named.
                Assert.True(o.Item1.Enabled, o.Item2.Name)
            Next
        Next
        m.Hide()
    End Sub
End Class
