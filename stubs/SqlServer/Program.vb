' Stand-in for SQL Server: listens on 127.0.0.1 and speaks the part of TDS 7.4 that SqlClient uses (PRELOGIN
' without encryption, LOGIN7, SQL batches and sp_executesql calls), runs the statements on a SQLite file and
' sends the results back as TDS tokens. Usage: SqlServer <port> <SQLite file>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Microsoft.Data.Sqlite

Module Program
    Const PacketSize As Integer = 4096
    Private database As String

    Sub Main(args As String())
        database = args(1)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim thread As New Threading.Thread(Sub() Serve(client)) With {.IsBackground = True}
            thread.Start()
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Using connection As New SqliteConnection("Data Source=" & database)
            connection.Open()
            Dim stream As NetworkStream = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim message As Byte() = ReadMessage(stream, type)
                    Dim reply As New BinaryWriter(New MemoryStream())
                    Select Case type
                        Case &H12 ' PRELOGIN: version 11.0, encryption not supported
                            reply.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 11, 0, 0, 0, 0, 0, 2})
                        Case &H10 ' LOGIN7
                            WriteLogin(reply)
                        Case 1 ' SQL batch
                            Dim sql As String = Encoding.Unicode.GetString(message, AllHeadersLength(message), message.Length - AllHeadersLength(message))
                            Execute(connection, sql, New List(Of SqliteParameter), reply, False)
                        Case 3 ' RPC
                            ExecuteRpc(connection, message, reply)
                        Case Else ' transaction manager requests and attentions are only acknowledged
                            WriteDone(reply, &HFD, If(type = 6, &H20, 0), 0, 0)
                    End Select
                    SendMessage(stream, 4, CType(reply.BaseStream, MemoryStream).ToArray())
                Loop
            Catch ex As EndOfStreamException
            Catch ex As IOException
            Finally
                client.Close()
            End Try
        End Using
    End Sub

    Private Function ReadMessage(stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream()
        Dim header(7) As Byte
        Do
            stream.ReadExactly(header, 0, 8)
            type = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            stream.ReadExactly(body, 0, body.Length)
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Private Sub SendMessage(stream As Stream, type As Byte, data As Byte())
        Dim offset As Integer = 0, packet As Byte = 1
        Do
            Dim length As Integer = Math.Min(PacketSize - 8, data.Length - offset)
            Dim last As Boolean = offset + length = data.Length
            stream.Write(New Byte() {type, If(last, 1, 0), (length + 8) >> 8, (length + 8) And &HFF, 0, 0, packet, 0}, 0, 8)
            stream.Write(data, offset, length)
            offset += length
            packet = (packet + 1) Mod 256
            If last Then Exit Do
        Loop
    End Sub

    Private Function AllHeadersLength(message As Byte()) As Integer
        Return BitConverter.ToInt32(message, 0)
    End Function

    ''' <summary>
    ''' Any LOGIN7 is accepted without being read in this stub, so user name and password are
    ''' ignored, where SQL Server checks them and refuses a bad login.
    ''' </summary>
    Private Sub WriteLogin(reply As BinaryWriter)
        Dim name As String = "SQL Server stand-in"
        reply.Write(CByte(&HAD))
        reply.Write(CUShort(10 + 2 * name.Length))
        reply.Write(New Byte() {1, &H74, 0, 0, 4})
        WriteBVarChar(reply, name)
        reply.Write(New Byte() {11, 0, 0, 0})
        ' The database is always reported as master and the same SQLite file is used whatever the
        ' login asked for, where SQL Server switches to the requested initial database.
        WriteEnvChange(reply, 1, "master")
        reply.Write(New Byte() {&HE3, 8, 0, 7, 5, 9, 4, &HD0, 0, &H34, 0})
        WriteEnvChange(reply, 4, PacketSize.ToString())
        WriteDone(reply, &HFD, 0, 0, 0)
    End Sub

    Private Sub WriteEnvChange(reply As BinaryWriter, type As Byte, value As String)
        reply.Write(CByte(&HE3))
        reply.Write(CUShort(3 + 4 * value.Length))
        reply.Write(type)
        WriteBVarChar(reply, value)
        WriteBVarChar(reply, value)
    End Sub

    Private Sub WriteBVarChar(writer As BinaryWriter, value As String)
        writer.Write(CByte(value.Length))
        writer.Write(Encoding.Unicode.GetBytes(value))
    End Sub

    Private Sub WriteDone(reply As BinaryWriter, token As Byte, status As Integer, command As Integer, count As Long)
        reply.Write(token)
        reply.Write(CUShort(status))
        reply.Write(CUShort(command))
        reply.Write(count)
    End Sub

    ' An RPC call of sp_executesql: the statement, the parameters' declarations, then the parameters.
    Private Sub ExecuteRpc(connection As SqliteConnection, message As Byte(), reply As BinaryWriter)
        Dim reader As New BinaryReader(New MemoryStream(message))
        reader.ReadBytes(AllHeadersLength(message))
        Dim nameLength As Integer = reader.ReadUInt16()
        ' The procedure name or ID is skipped, so any RPC runs as sp_executesql in this stub; SQL
        ' Server would run the procedure that is named.
        If nameLength = &HFFFF Then reader.ReadUInt16() Else reader.ReadBytes(2 * nameLength)
        reader.ReadUInt16()
        Dim values As New List(Of SqliteParameter)
        While reader.BaseStream.Position < reader.BaseStream.Length
            Dim name As String = Encoding.Unicode.GetString(reader.ReadBytes(2 * reader.ReadByte()))
            reader.ReadByte()
            values.Add(New SqliteParameter(name, If(ReadValue(reader), DBNull.Value)))
        End While
        Execute(connection, values(0).Value, values.GetRange(2, values.Count - 2), reply, True)
    End Sub

    Private Function ReadValue(reader As BinaryReader) As Object
        Dim type As Byte = reader.ReadByte()
        Select Case type
            Case &H26, &H68, &H6D ' INTN, BITN, FLTN
                reader.ReadByte()
                Dim data As Byte() = reader.ReadBytes(reader.ReadByte())
                Select Case data.Length
                    Case 0 : Return Nothing
                    Case 1 : Return If(type = &H68, data(0) <> 0, CObj(data(0)))
                    Case 2 : Return BitConverter.ToInt16(data, 0)
                    Case 4 : Return If(type = &H6D, BitConverter.ToSingle(data, 0), CObj(BitConverter.ToInt32(data, 0)))
                    Case Else : Return If(type = &H6D, BitConverter.ToDouble(data, 0), CObj(BitConverter.ToInt64(data, 0)))
                End Select
            Case &HE7 ' NVARCHAR, as PLP for (max)
                Dim maxLength As Integer = reader.ReadUInt16()
                reader.ReadBytes(5)
                If maxLength <> &HFFFF Then
                    Dim length As Integer = reader.ReadUInt16()
                    Return If(length = &HFFFF, Nothing, Encoding.Unicode.GetString(reader.ReadBytes(length)))
                End If
                If reader.ReadUInt64() = UInt64.MaxValue Then Return Nothing
                Dim text As New MemoryStream()
                Do
                    Dim chunk As Integer = reader.ReadInt32()
                    If chunk = 0 Then Exit Do
                    text.Write(reader.ReadBytes(chunk))
                Loop
                Return Encoding.Unicode.GetString(text.ToArray())
            Case Else
                ' Only INTN, BITN, FLTN and NVARCHAR parameters are read in this stub; SQL Server
                ' accepts every TDS parameter type, while here a date or decimal parameter throws.
                Throw New NotSupportedException("Parameter type 0x" & type.ToString("X2") & " is not supported.")
        End Select
    End Function

    ' Each result set goes back as COLMETADATA, ROWs and a DONE (DONEINPROC in a call); the last DONE
    ' (DONEPROC in a call) carries the count of the rows that the statements changed.
    Private Sub Execute(connection As SqliteConnection, sql As String, parameters As List(Of SqliteParameter), reply As BinaryWriter, isCall As Boolean)
        Dim final As Byte = If(isCall, &HFE, &HFD)
        Try
            Using command As New SqliteCommand(sql, connection)
                command.Parameters.AddRange(parameters)
                Using reader As SqliteDataReader = command.ExecuteReader()
                    Do
                        If reader.FieldCount > 0 Then WriteResults(reader, reply, If(isCall, &HFF, &HFD))
                    Loop While reader.NextResult()
                    If reader.RecordsAffected >= 0 Then
                        ' SQL Server ends each statement with its own DONE and row count; here
                        ' statements without a result set get no DONE of their own, and only the
                        ' total count reaches the client.
                        WriteDone(reply, final, &H10, 0, reader.RecordsAffected)
                    Else
                        WriteDone(reply, final, 0, 0, 0)
                    End If
                End Using
            End Using
        Catch ex As Exception When TypeOf ex Is SqliteException OrElse TypeOf ex Is NotSupportedException OrElse TypeOf ex Is InvalidOperationException
            Dim message As New BinaryWriter(New MemoryStream())
            ' Every failure goes back as error 50000, state 1, class 16 with SQLite's message,
            ' where SQL Server sends each error's own number, state and severity.
            message.Write(50000)
            message.Write(New Byte() {1, 16})
            message.Write(CUShort(ex.Message.Length))
            message.Write(Encoding.Unicode.GetBytes(ex.Message))
            WriteBVarChar(message, "SQL Server stand-in")
            WriteBVarChar(message, "")
            message.Write(1)
            Dim data As Byte() = CType(message.BaseStream, MemoryStream).ToArray()
            reply.Write(CByte(&HAA))
            reply.Write(CUShort(data.Length))
            reply.Write(data)
            WriteDone(reply, final, 2, 0, 0)
        End Try
    End Sub

    Private Enum ColumnType
        Bit
        Int
        BigInt
        Float
        NVarChar
    End Enum

    Private Sub WriteResults(reader As SqliteDataReader, reply As BinaryWriter, done As Byte)
        Dim types(reader.FieldCount - 1) As ColumnType
        Dim declared(reader.FieldCount - 1) As String
        For column As Integer = 0 To reader.FieldCount - 1
            declared(column) = reader.GetDataTypeName(column).ToUpperInvariant()
        Next
        Dim rows As New List(Of Object())
        While reader.Read()
            Dim values(reader.FieldCount - 1) As Object
            reader.GetValues(values)
            rows.Add(values)
        End While

        reply.Write(CByte(&H81))
        reply.Write(CUShort(reader.FieldCount))
        For column As Integer = 0 To reader.FieldCount - 1
            Dim index As Integer = column
            types(column) = TypeOfColumn(declared(column), rows.Select(Function(row) row(index)).FirstOrDefault(Function(value) value IsNot DBNull.Value))
            ' Every column is marked nullable and given one of five types, text always as
            ' nvarchar(max), where SQL Server describes each column's real type, length and
            ' nullability.
            reply.Write(0)
            reply.Write(CUShort(1))
            Select Case types(column)
                Case ColumnType.Bit : reply.Write(New Byte() {&H68, 1})
                Case ColumnType.Int : reply.Write(New Byte() {&H26, 4})
                Case ColumnType.BigInt : reply.Write(New Byte() {&H26, 8})
                Case ColumnType.Float : reply.Write(New Byte() {&H6D, 8})
                Case ColumnType.NVarChar : reply.Write(New Byte() {&HE7, &HFF, &HFF, 9, 4, &HD0, 0, &H34})
            End Select
            WriteBVarChar(reply, reader.GetName(column))
        Next

        For Each row As Object() In rows
            reply.Write(CByte(&HD1))
            For column As Integer = 0 To row.Length - 1
                Dim value As Object = row(column)
                If types(column) = ColumnType.NVarChar Then
                    If value Is DBNull.Value Then
                        reply.Write(UInt64.MaxValue)
                        Continue For
                    End If
                    Dim text As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                    reply.Write(CULng(text.Length))
                    If text.Length > 0 Then
                        reply.Write(text.Length)
                        reply.Write(text)
                    End If
                    reply.Write(0)
                ElseIf value Is DBNull.Value Then
                    reply.Write(CByte(0))
                Else
                    Select Case types(column)
                        Case ColumnType.Bit : reply.Write(New Byte() {1, If(Convert.ToInt64(value) <> 0, 1, 0)})
                        Case ColumnType.Int : reply.Write(CByte(4)) : reply.Write(Convert.ToInt32(value))
                        Case ColumnType.BigInt : reply.Write(CByte(8)) : reply.Write(Convert.ToInt64(value))
                        Case ColumnType.Float : reply.Write(CByte(8)) : reply.Write(Convert.ToDouble(value))
                    End Select
                End If
            Next
        Next
        WriteDone(reply, done, &H11, &HC1, rows.Count)
    End Sub

    ' The declared type decides; a column with none (an expression) takes the type of its first value.
    Private Function TypeOfColumn(declared As String, sample As Object) As ColumnType
        If declared.Contains("BIT") Then Return ColumnType.Bit
        If declared.Contains("BIGINT") Then Return ColumnType.BigInt
        If declared.Contains("INT") AndAlso declared <> "INTEGER" Then Return ColumnType.Int
        If declared.Contains("CHAR") OrElse declared.Contains("TEXT") Then Return ColumnType.NVarChar
        If TypeOf sample Is Long OrElse declared = "INTEGER" Then Return ColumnType.BigInt
        If TypeOf sample Is Double OrElse declared.Contains("REAL") OrElse declared.Contains("FLOA") Then Return ColumnType.Float
        Return ColumnType.NVarChar
    End Function
End Module
