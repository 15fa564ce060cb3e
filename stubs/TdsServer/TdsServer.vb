' Stand-in for the company's SQL Server: speaks just the part of TDS that Mono's SqlClient uses for the
' login window (PRELOGIN, LOGIN7, then sp_executesql calls as RPC) and hands the SQL, with its parameters,
' to SQLite (Mono.Data.Sqlite). Any login is taken; result columns go back as INT4, as the count needs.
' Usage: mono TdsServer.exe PORT STORE; the store is made from the schema beside it (same name, .sql).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Mono.Data.Sqlite

Module TdsServer
    Private store As SqliteConnection

    Sub Main(ByVal args As String())
        Dim isNew As Boolean = Not File.Exists(args(1))
        store = New SqliteConnection("Data Source=" & args(1))
        store.Open()
        If isNew Then
            Using schema As New SqliteCommand(File.ReadAllText(Path.ChangeExtension(args(1), ".sql")), store)
                schema.ExecuteNonQuery()
            End Using
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Call New Thread(Sub() Serve(client)).Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using stream As NetworkStream = client.GetStream()
            Dim reader As New BinaryReader(stream)
            Try
                Do
                    Dim message As New MemoryStream, header As Byte()
                    Do
                        header = reader.ReadBytes(8)
                        If header.Length < 8 Then Return
                        Dim payload As Byte() = reader.ReadBytes(header(2) * 256 + header(3) - 8)
                        message.Write(payload, 0, payload.Length)
                    Loop Until (header(1) And 1) = 1
                    Dim reply As New MemoryStream, writer As New BinaryWriter(reply)
                    ' Any other packet type, such as a plain SQL batch, gets a reply with no
                    ' tokens, unlike SQL Server, which answers it.
                    Select Case header(0)
                        Case &H12 ' PRELOGIN: VERSION, then ENCRYPTION not supported
                            writer.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 14, 0, 0, 0, 0, 0, 2})
                        Case &H10 ' LOGIN7: LOGINACK (TDS 7.4), ENVCHANGE of the SQL collation
                            Dim program As Byte() = Encoding.Unicode.GetBytes("TdsServer")
                            writer.Write(CByte(&HAD))
                            writer.Write(CShort(program.Length + 10))
                            writer.Write(New Byte() {1, &H74, 0, 0, 4, CByte(program.Length \ 2)})
                            writer.Write(program)
                            writer.Write(New Byte() {14, 0, 0, 0, &HE3, 8, 0, 7, 5, 9, 4, &HD0, 0, &H34, 0})
                            WriteDone(writer, 0, 0)
                        Case &H3
                            message.Position = 0
                            Execute(New BinaryReader(message), writer)
                    End Select
                    Dim length As Integer = reply.Length + 8
                    stream.Write(New Byte() {4, 1, CByte(length >> 8), CByte(length And &HFF), 0, 0, 1, 0}, 0, 8)
                    reply.WriteTo(stream)
                Loop
            Catch ex As Exception
                ' A failing statement is only logged and the connection dropped, whereas SQL
                ' Server sends an ERROR token and keeps the session open.
                Console.Error.WriteLine(ex.Message)
            End Try
        End Using
    End Sub

    ' An RPC call of sp_executesql: the statement, its declarations, then the named parameters.
    Private Sub Execute(ByVal request As BinaryReader, ByVal writer As BinaryWriter)
        request.BaseStream.Position = request.ReadInt32() + 6
        Dim command As New SqliteCommand(store)
        Dim index As Integer
        While request.BaseStream.Position < request.BaseStream.Length
            Dim name As String = Encoding.Unicode.GetString(request.ReadBytes(request.ReadByte() * 2))
            request.ReadByte()
            Dim value As Object
            Select Case request.ReadByte()
                Case &HE7 ' NVARCHAR
                    request.ReadBytes(7)
                    value = Encoding.Unicode.GetString(request.ReadBytes(request.ReadUInt16()))
                Case &H6D ' FLTN
                    request.ReadByte()
                    value = If(request.ReadByte() = 4, CDbl(request.ReadSingle()), request.ReadDouble())
                ' Only NVARCHAR and FLTN parameters are read, and any other type ends the
                ' connection; SQL Server also accepts types such as INT.
                Case Else
                    Throw New NotSupportedException("parameter type")
            End Select
            If index = 0 Then command.CommandText = value
            If index > 1 Then command.Parameters.AddWithValue(name, value)
            index += 1
        End While
        Dim rows As Long
        SyncLock store
            Using result As SqliteDataReader = command.ExecuteReader()
                writer.Write(CByte(&H81))
                writer.Write(CShort(result.FieldCount))
                For column As Integer = 0 To result.FieldCount - 1
                    writer.Write(New Byte() {0, 0, 0, 0, 0, 0, &H38, CByte(result.GetName(column).Length)})
                    writer.Write(Encoding.Unicode.GetBytes(result.GetName(column)))
                Next
                While result.Read()
                    writer.Write(CByte(&HD1))
                    For column As Integer = 0 To result.FieldCount - 1
                        writer.Write(Convert.ToInt32(result(column)))
                    Next
                    rows += 1
                End While
            End Using
        End SyncLock
        WriteDone(writer, &H10, rows)
    End Sub

    Private Sub WriteDone(ByVal writer As BinaryWriter, ByVal status As Short, ByVal rows As Long)
        writer.Write(CByte(&HFD))
        writer.Write(status)
        writer.Write(CShort(0))
        writer.Write(rows)
    End Sub
End Module
