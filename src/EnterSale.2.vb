' Holds the form's data-access fields and its setup and teardown: field initializers run when an
' EnterSale is created, before InitializeComponent builds the controls, and Dispose frees the
' designer components before the base form.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class EnterSale
    Inherits System.Windows.Forms.Form

    Private currentPortWeightText As String = String.Empty
    Private bindingSource1 As New BindingSource()

    Private dataAdapter As New SqlDataAdapter()
    ''' <summary>
    ''' Both connections are built from the same connstr value but are only constructed here, not
    ''' opened.
    ''' </summary>
    Dim conn2 As SqlConnection = New SqlConnection(connstr)
    Dim conn As SqlConnection = New SqlConnection(connstr)
    
    Dim errint As Double = 0
    Dim vchtyp As String = ""
    Dim dostr As Integer = 0
    Dim valdt As Double = 0
    Dim unikvchno As Double = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes MyBase.Dispose run even if disposing the component list throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
