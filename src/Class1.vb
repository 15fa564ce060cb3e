Imports System.Data.SqlClient

''' <summary>
''' Tests close this shared connection after each test and may replace its connection string.
''' </summary>
Public Class Class1
    Public Shared sqlconn As New SqlConnection
    Public Shared fusername As String
End Class
