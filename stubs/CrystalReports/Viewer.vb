' Stands in for the Crystal Reports Windows Forms viewer (CrystalDecisions.Windows.Forms): shows the laid-out
' pages of its ReportSource one under the other in a scrolling panel.
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree = 1
        ParameterPanel = 2
    End Enum

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly pageBox As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(0, 0)}
        Private source As Object
        Private zoomLevel As Integer = 100

        Public Sub New()
            AutoScroll = True
            BackColor = SystemColors.AppWorkspace
            Controls.Add(pageBox)
        End Sub

        ''' <summary>
        ''' Only stored: nothing here reads this or ToolPanelView. The real viewer uses them to
        ''' choose the view and the side panel.
        ''' </summary>
        Public Property ActiveViewIndex As Integer
        Public Property ToolPanelView As ToolPanelViewType

        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(value As Object)
                Dim old = TryCast(source, ReportDocument)
                If old IsNot Nothing Then RemoveHandler old.DataSourceChanged, AddressOf OnDataChanged
                source = value
                Dim doc = TryCast(source, ReportDocument)
                If doc IsNot Nothing Then AddHandler doc.DataSourceChanged, AddressOf OnDataChanged
                RefreshReport()
            End Set
        End Property

        ' 1 fits the page width, 2 shows the whole page, any other value is a percentage.
        Public Sub Zoom(zoomLevel As Integer)
            Me.zoomLevel = zoomLevel
            RefreshReport()
        End Sub

        Public Sub RefreshReport()
            Dim doc = TryCast(source, ReportDocument)
            Dim old = pageBox.Image
            ' Anything but a ReportDocument shows no page, including a report file path, which the
            ' real viewer would open.
            pageBox.Image = If(doc Is Nothing, Nothing, doc.Render().ToBitmap(PixelsPerPoint()))
            If old IsNot Nothing Then old.Dispose()
        End Sub

        Private Function PixelsPerPoint() As Single
            Dim room As Size = ClientSize - New Size(SystemInformation.VerticalScrollBarWidth + 4, 4)
            Select Case zoomLevel
                Case 1 : Return Math.Max(room.Width, 100) / Global.CrystalDecisions.ReportSource.ReportPages.PageWidth
                Case 2 : Return Math.Max(room.Height, 100) / Global.CrystalDecisions.ReportSource.ReportPages.PageHeight
                Case Else : Return zoomLevel / 100.0F * 96.0F / 72.0F
            End Select
        End Function

        Private Sub OnDataChanged(sender As Object, e As EventArgs)
            RefreshReport()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If zoomLevel = 1 OrElse zoomLevel = 2 Then RefreshReport()
        End Sub

    End Class

End Namespace
