' Declares a Windows Forms form's controls and keeps its database and working state at form level.
' It holds SQL commands, readers, a data adapter beside a binding source, and two connections, so
' all of them live as long as the form. The constructor builds the controls, and Dispose releases
' the component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCRNDBN
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents tbTaxRt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents cmbTax As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents tbrt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cmbMatrl As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmbBuyer As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Label26 As Label
    Friend WithEvents rbcrn As RadioButton
    Friend WithEvents rbdbn As RadioButton
    Friend WithEvents txtcrdrrem As TextBox
    Friend WithEvents Label27 As Label

    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of System.IO.Stream)

    Dim dr As SqlClient.SqlDataReader
    Dim cmd1, cmd2, cmd, cmd3 As SqlClient.SqlCommand
    Dim cmd6 As SqlClient.SqlCommand
    Dim cmdsql, cmdsql2, cmdsqlveh As SqlClient.SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlClient.SqlDataAdapter
    Dim trdtId As String
    Dim vatrate As Double
    Dim fy As String
    Dim nowyr, nowyr1 As Object
    ''' <summary>
    ''' Both connections are created from General.connstr when the form is constructed, but creating
    ''' them does not open them.
    ''' </summary>
    Dim conn2 As New SqlClient.SqlConnection(General.connstr)
    Dim conn As New SqlClient.SqlConnection(General.connstr)
    Dim errint As Double = 0
    Dim vchtyp As String = ""
    Dim msg As String, title As String, timelt As Object, wtlimit As Object
    Dim style As MsgBoxStyle, response As MsgBoxResult
    Dim dostr As Integer = 0
    Dim DataReader As SqlClient.SqlDataReader
    Dim DataReader2 As SqlClient.SqlDataReader
    Dim DataReaderveh As SqlClient.SqlDataReader
    Dim dttime As Date
    ''' <summary>
    ''' value2 has no As clause, so it is typed Object.
    ''' </summary>
    Dim value2
    Dim valdt As Double = 0
    Dim unikvchno As Double = 0
    'Weighing machine variables
    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer
    Dim SQL As String

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every control field above is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the components throws.
        Try
            ' When disposing is False, the call comes from finalization, so the managed component
            ' container is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
