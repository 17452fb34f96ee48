' Stand-in for SQL Server: types shared by the T-SQL engine (Engine*.vb) and the TDS front end (Tds*.vb).

Public Enum ColumnKind
    Int32
    Int64
    Bit
    Float          ' SQL float (Double)
    DecimalNum     ' SQL decimal(p,s) (Decimal); Precision/Scale on the column
    DateTime       ' SQL datetime (Date)
    NVarChar       ' SQL nvarchar (String)
    VarBinary      ' SQL varbinary(max) (Byte())
End Enum

Public Class ResultColumn
    Public Name As String          ' exactly as aliased; "" for an unnamed expression; duplicates kept
    Public Kind As ColumnKind
    Public Precision As Byte = 18
    Public Scale As Byte = 2
End Class

Public Class StatementResult
    Public Columns As List(Of ResultColumn)   ' Nothing when the statement returns no result set
    Public Rows As New List(Of Object())      ' values: Integer, Long, Boolean, Double, Decimal, Date, String, Byte(), DBNull.Value
    Public RowsAffected As Integer = -1       ' INSERT/UPDATE/DELETE count; -1 for others (DONE without count)
End Class

Public Class SqlParam
    Public Name As String        ' as sent, e.g. "@KaantaNo" or "@sno " (engine trims, matches case-insensitively)
    Public Value As Object       ' DBNull.Value = NULL; Nothing = declared in sp_executesql's @params but no value sent
    Public Kind As ColumnKind
    Public IsOutput As Boolean
End Class

Public Class SqlError
    Inherits Exception
    Public Number As Integer = 50000
    Public Severity As Byte = 16
    Public State As Byte = 1
    Public [Partial] As List(Of StatementResult)  ' results of the statements before the failing one (may be Nothing)
    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
        Select Case number
            Case 102, 105, 137, 156 : Severity = 15
            Case 2627, 2601 : Severity = 14
        End Select
    End Sub
End Class
