' Stands in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): a report that takes the
' program's DataSet, lays out its vw_prQrCodeEinvDet rows (ReportPages) and prints them or writes a PDF.
Imports System.Drawing.Printing
Imports CrystalDecisions.ReportSource

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Private data As DataSet

        ' Raised when new data arrives, so a viewer showing this report redraws it.
        Friend Event DataSourceChanged As EventHandler

        ' The heading printed at the top of every page; the program's report classes give their own.
        Protected Overridable ReadOnly Property Title As String
            Get
                Return "Tax Invoice"
            End Get
        End Property

        Public Overridable Sub SetDataSource(dataSet As DataSet)
            data = dataSet
            RaiseEvent DataSourceChanged(Me, EventArgs.Empty)
        End Sub

        ' The laid-out pages of the bound data (none before SetDataSource).
        Friend Function Render() As ReportPages
            Dim table As DataTable = Nothing
            If data IsNot Nothing Then
                table = data.Tables("vw_prQrCodeEinvDet")
                If table Is Nothing AndAlso data.Tables.Count > 0 Then table = data.Tables(0)
            End If
            Return New ReportPages(table, Title)
        End Function

        ' Prints to the default printer. The copies are drawn as pages of one job; startPageN = endPageN = 0 prints all.
        Public Overridable Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            Dim pages As ReportPages = Render()
            Dim first As Integer = If(startPageN > 0, startPageN - 1, 0)
            Dim last As Integer = If(endPageN > 0, Math.Min(endPageN, pages.Count), pages.Count) - 1
            Dim order As New List(Of Integer)
            If collated Then
                For c As Integer = 1 To Math.Max(nCopies, 1)
                    For p As Integer = first To last : order.Add(p) : Next
                Next
            Else
                For p As Integer = first To last
                    For c As Integer = 1 To Math.Max(nCopies, 1) : order.Add(p) : Next
                Next
            End If
            If order.Count = 0 Then Return
            Using doc As New PrintDocument()
                doc.DocumentName = Title
                Dim n As Integer = 0
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        pages.Draw(e.Graphics, order(n), e.PageBounds)
                        n += 1
                        e.HasMorePages = n < order.Count
                    End Sub
                doc.Print()
            End Using
        End Sub

        Public Overridable Sub ExportToDisk(formatType As CrystalDecisions.Shared.ExportFormatType, fileName As String)
            If formatType <> CrystalDecisions.Shared.ExportFormatType.PortableDocFormat Then
                Throw New NotSupportedException("Only PortableDocFormat export is available.")
            End If
            Render().WritePdf(fileName)
        End Sub

        ' Lets go of the report's data; the report shows no pages until SetDataSource is called again.
        Public Overridable Sub Close()
            data = Nothing
        End Sub

    End Class

    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace
