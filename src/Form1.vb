' Holds the designer side of a Windows Forms form. It declares controls with WithEvents so event
' handlers can attach to them. It also declares form-level ADO.NET readers, commands, a binding
' source, a data adapter and one SQL connection, which every method of the class can share. The
' constructor builds the controls first, and Dispose releases the component container before the
' base form.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents txtirnno As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtackno As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents cbirn As ComboBox
    Friend WithEvents dgitems As DataGridView
    Friend WithEvents txtloctn As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Button4 As Button
    Friend WithEvents txtGstStCd As TextBox
    Friend WithEvents txtPinCd As TextBox
    Friend WithEvents txtadd2 As TextBox
    Friend WithEvents txtAdd1 As TextBox
    Friend WithEvents txtLegNm As TextBox
    Friend WithEvents txtGstNo As TextBox

    Dim dr As SqlDataReader
    Dim drinvtyp As SqlDataReader
    Dim DataReader As SqlDataReader
    Dim cmd1 As SqlCommand
    Dim cmdsql As SqlCommand
    Dim cmd2 As SqlCommand
    Dim cmd As SqlCommand
    Dim cmd3 As SqlCommand
    Dim cmd2invtyp As SqlCommand
    Dim bindingSource1 As New BindingSource()
    Dim dataAdapter As New SqlDataAdapter
    ''' <summary>
    ''' Built from connstr when the form is created but not opened here, so each method that uses it
    ''' must open and close it.
    ''' </summary>
    Dim conn2 As New SqlClient.SqlConnection(connstr)
    Dim msg, title As String
    Dim style As MsgBoxStyle
    Dim response As MsgBoxResult

    ''' <summary>
    ''' InitializeComponent runs first so the control fields are assigned before any handler reads
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
