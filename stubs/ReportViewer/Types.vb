' Stand-in for Microsoft ReportViewer (Microsoft.Reporting.WinForms): the small types the program uses.
Namespace Global.Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local = 0
        Remote = 1
    End Enum

    Public Delegate Function CreateStreamCallback(name As String, extension As String, encoding As System.Text.Encoding, mimeType As String, willSeek As Boolean) As Stream

    Public NotInheritable Class Warning
        Friend Property Code As String
        Friend Property Message As String
    End Class

    ''' <summary>
    ''' Name and Value are Friend and read-only here, while the real ReportDataSource exposes both
    ''' as public settable properties.
    ''' </summary>
    Public Class ReportDataSource
        Public Sub New(name As String, dataSourceValue As Object)
            Me.Name = name
            Me.Value = dataSourceValue
        End Sub
        Friend ReadOnly Property Name As String
        Friend ReadOnly Property Value As Object
    End Class

    Public Class ReportDataSourceCollection
        Inherits System.Collections.ObjectModel.Collection(Of ReportDataSource)
    End Class

    Public Class ServerReport
        Public Property BearerToken As String
    End Class

    ''' <summary>What the real renderer throws for a report it cannot process.</summary>
    Public Class LocalProcessingException
        Inherits Exception
        Public Sub New(message As String, inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

End Namespace
