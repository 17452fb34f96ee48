' Declares the controls and form-level state of a sale-entry form: ship-to address text boxes,
' camera and saved-image picture boxes, weighbridge and camera buttons, a serial port with a
' timer, plus fields for report page streams, image compression limits and reusable SQL commands
' and readers. As a partial class, every field here is shared with the rest of EnterSale.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.Runtime.CompilerServices
Imports Microsoft.Reporting.WinForms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class EnterSale
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtshipcity As TextBox
    Friend WithEvents txtShipadd As TextBox
    Friend WithEvents txtshiptradenm As TextBox
    Friend WithEvents txtshiplegalnm As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents txtshipstcd As TextBox
    Friend WithEvents LBLSTATUS As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtshipadd2 As TextBox
    Friend WithEvents lbllastinv As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Button5 As Button
    Friend WithEvents enterSaleCameraBox1 As PictureBox
    Friend WithEvents enterSaleCameraBox2 As PictureBox
    Friend WithEvents saleInSavedImageBox1 As PictureBox
    Friend WithEvents saleInSavedImageBox2 As PictureBox
    Friend WithEvents btnWeighbridgeApiTest As Button
    Friend WithEvents btnCpPlusCameraMaster As Button
    Friend WithEvents btnWeighbridgeApiMaster As Button
    Friend WithEvents btnGetWeight As Button
    Friend WithEvents btnRestartPort As Button
    Friend WithEvents txtkwt2 As TextBox
    Friend WithEvents txtkaantawt As TextBox
    Friend WithEvents textbox2 As TextBox
    Friend WithEvents tmrread As Timer
    Friend WithEvents SerialPort1 As IO.Ports.SerialPort
    Friend WithEvents Label26 As Label
    Friend WithEvents cbtkn As ComboBox
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button

    ''' <summary>
    ''' These hold an index and a list of streams as form state, so their values persist between
    ''' method calls instead of resetting each time.
    ''' </summary>
    Private m_currentPageIndex As Integer
    Private m_streams As IList(Of System.IO.Stream)

    Private saleCameraPanel As CpPlusCameraPanel
    ''' <summary>
    ''' There are two resize profiles. The first is 320x180 (16:9) at JPEG quality 30, and the
    ''' second is 1024x768 (4:3) at quality 70. The quality values are Long, matching the Int64
    ''' value that an EncoderParameter for JPEG quality takes.
    ''' </summary>
    Private Const ApiImageMaxWidth As Integer = 320
    Private Const ApiImageMaxHeight As Integer = 180
    Private Const ApiImageJpegQuality As Long = 30
    Private Const PositronImageMaxWidth As Integer = 1024
    Private Const PositronImageMaxHeight As Integer = 768
    Private Const PositronImageJpegQuality As Long = 70

    ''' <summary>
    ''' The commands and readers are fields, not locals, so every method of the form shares them. An
    ''' open reader keeps its connection busy until it is closed.
    ''' </summary>
    Dim dr As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    Dim cmd6 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmdsql2 As SqlCommand
    Dim cmdsqlveh As SqlCommand
    Dim trdtId As String
    Dim vatrate As Double
    ''' <summary>
    ''' Only fy is String here. nowyr and nowyr1 have no As clause, so they are typed Object. The
    ''' same holds for value2 below.
    ''' </summary>
    Dim fy As String, nowyr, nowyr1
    ''' <summary>
    ''' The As String clause covers both msg and title, while timelt and wtlimit are Object.
    ''' </summary>
    Dim msg, title As String, timelt, wtlimit As Object
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult
    Dim DataReader As SqlDataReader
    Dim DataReader2 As SqlDataReader
    Dim DataReaderveh As SqlDataReader

    Dim dttime As Date, value2

    Dim intCommPort As Integer
    Dim intBaud As Integer
    Dim intData As Integer

    Dim SQL As String
End Class
