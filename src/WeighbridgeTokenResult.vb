' Plain container of five settable string properties, with no validation or parsing.
Imports System.Net.Http
Imports System.Text.Json
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Public Class WeighbridgeTokenResult
    Public Property ApiToken As String
    Public Property RefreshToken As String
    ''' <summary>
    ''' Stored as text; this class does no date conversion.
    ''' </summary>
    Public Property TokenExpiry As String
    Public Property WBNo As String
    Public Property RawResponse As String
End Class
