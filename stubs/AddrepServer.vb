' Stand-in for the county's addrep database server (SQL Server), for tests and local runs only.
' It listens on 127.0.0.1:1433 and speaks the part of TDS 7.4 that the program's SqlClient uses:
' pre-login (no encryption), LOGIN7, and RPC calls of the stored procedures in Procedures.vb,
' each connection on its own thread until the client closes it.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module AddrepServer

    Private Const PacketSize As Integer = 4096
    ' SQL_Latin1_General_CP1_CI_AS: LCID 0x0409 with its compare flags, then sort id 52.
    Private ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Sub Main()
        Dim listener As New TcpListener(IPAddress.Loopback, 1433)
        listener.Start()
        Console.WriteLine("addrep stand-in listening on 127.0.0.1:1433")
        Do
            Dim client = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Using client
            Dim stream = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim message = ReadMessage(stream, type)
                    If message Is Nothing Then Exit Do
                    Select Case type
                        Case &H12 : Send(stream, PreLoginAnswer())
                        ' A LOGIN7 is acknowledged without any check of its user name or password,
                        ' whereas SQL Server refuses a login it cannot authenticate.
                        Case &H10 : Send(stream, LoginAnswer())
                        ' Only RPC requests get an answer here; any other message type, such as a
                        ' SQL batch, is read and left unanswered, whereas SQL Server answers each
                        ' of them.
                        Case &H3 : Send(stream, RpcAnswer(message))
                    End Select
                Loop
            Catch ex As Exception
                Console.WriteLine("connection ended: " & ex.Message)
            End Try
        End Using
    End Sub

    ' Reads one message: the payloads of its packets, up to the one marked end-of-message.
    Private Function ReadMessage(stream As Stream, ByRef type As Byte) As Byte()
        Dim message As New MemoryStream()
        Dim header(7) As Byte
        Do
            If Not ReadFully(stream, header) Then Return Nothing
            type = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(stream, body) Then Return Nothing
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Private Function ReadFully(stream As Stream, buffer As Byte()) As Boolean
        Dim offset = 0
        While offset < buffer.Length
            Dim count = stream.Read(buffer, offset, buffer.Length - offset)
            If count = 0 Then Return False
            offset += count
        End While
        Return True
    End Function

    ' Sends a reply (packet type 4) in packets of at most the agreed size.
    Private Sub Send(stream As Stream, payload As Byte())
        Dim offset = 0
        Dim packetId = 1
        Do
            Dim size = Math.Min(PacketSize - 8, payload.Length - offset)
            Dim length = size + 8
            Dim last = offset + size = payload.Length
            stream.Write(New Byte() {4, If(last, 1, 0), length >> 8, length And &HFF, 0, 0, packetId And &HFF, 0}, 0, 8)
            stream.Write(payload, offset, size)
            offset += size
            packetId += 1
            If last Then Exit Do
        Loop
    End Sub

    ' VERSION at offset 11 (6 bytes), ENCRYPTION at 17 (1 byte: 2, not supported), terminator.
    Private Function PreLoginAnswer() As Byte()
        ' Encryption is always declined, so every connection stays unencrypted; SQL Server can
        ' also offer encryption or require it.
        Return New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2}
    End Function

    Private Function LoginAnswer() As Byte()
        Return Tokens(
            Sub(w)
                EnvChange(w, 1, BVarChar("addrep"), BVarChar("master"))
                EnvChange(w, 7, New Byte() {5}.Concat(Collation).ToArray(), New Byte() {0})
                EnvChange(w, 4, BVarChar(CStr(PacketSize)), BVarChar(CStr(PacketSize)))
                Dim program = BVarChar("addrep stand-in")
                w.Write(CByte(&HAD))                             ' LOGINACK
                w.Write(CUShort(1 + 4 + program.Length + 4))
                w.Write(CByte(1))                                ' SQL_TSQL
                w.Write(New Byte() {&H74, 0, 0, 4})              ' TDS 7.4
                w.Write(program)
                w.Write(New Byte() {15, 0, 7, &HD0})
                Done(w, 0, 0)
            End Sub)
    End Function

    ' Runs the called procedure and answers with its columns, its rows and DONE.
    Private Function RpcAnswer(message As Byte()) As Byte()
        Dim r As New BinaryReader(New MemoryStream(message))
        r.ReadBytes(r.ReadInt32() - 4)                          ' ALL_HEADERS
        Dim name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadUInt16() * 2))
        r.ReadUInt16()                                          ' option flags
        Dim args As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ' The RPC is assumed to end with its last parameter; a second call batched into the same
        ' message would be read here as more parameters.
        While r.BaseStream.Position < r.BaseStream.Length
            Dim argName = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()                                        ' status flags
            args(argName) = ReadValue(r)
        End While
        Dim table = Procedures.Run(name, args)

        Return Tokens(
            Sub(w)
                w.Write(CByte(&H81))                             ' COLMETADATA
                w.Write(CUShort(table.Columns.Count))
                For Each column As DataColumn In table.Columns
                    w.Write(CInt(0))                             ' user type
                    w.Write(CUShort(1))                          ' nullable
                    Select Case Type.GetTypeCode(column.DataType)
                        Case TypeCode.String : w.Write(CByte(&HE7)) : w.Write(CUShort(510)) : w.Write(Collation)
                        Case TypeCode.Double : w.Write(CByte(&H6D)) : w.Write(CByte(8))
                        Case Else : w.Write(CByte(&H26)) : w.Write(CByte(4))
                    End Select
                    w.Write(BVarChar(column.ColumnName))
                Next
                For Each row As DataRow In table.Rows
                    w.Write(CByte(&HD1))                         ' ROW
                    For Each column As DataColumn In table.Columns
                        Select Case Type.GetTypeCode(column.DataType)
                            Case TypeCode.String
                                Dim text = Encoding.Unicode.GetBytes(CStr(row(column)))
                                w.Write(CUShort(text.Length)) : w.Write(text)
                            Case TypeCode.Double : w.Write(CByte(8)) : w.Write(CDbl(row(column)))
                            Case Else : w.Write(CByte(4)) : w.Write(CInt(row(column)))
                        End Select
                    Next
                Next
                Done(w, &H10, table.Rows.Count)                  ' DONE_COUNT
            End Sub)
    End Function

    ' A parameter's TYPE_INFO and value: int (INTN) or varchar (BIGVARCHAR), as the program sends them.
    Private Function ReadValue(r As BinaryReader) As Object
        Dim type = r.ReadByte()
        Select Case type
            Case &H26
                r.ReadByte()
                Dim value = r.ReadBytes(r.ReadByte())
                Return If(value.Length = 0, Nothing, CObj(BitConverter.ToInt32(value, 0)))
            Case &HA7
                r.ReadUInt16()
                r.ReadBytes(5)                                  ' collation
                Dim length = r.ReadUInt16()
                Return If(length = &HFFFF, Nothing, Encoding.GetEncoding(1252).GetString(r.ReadBytes(length)))
        End Select
        ' Parameter types other than int and varchar end in an exception, which Serve catches,
        ' closing the connection, whereas SQL Server accepts them.
        Throw New NotSupportedException("parameter type " & type)
    End Function

    Private Function Tokens(write As Action(Of BinaryWriter)) As Byte()
        Dim buffer As New MemoryStream()
        write(New BinaryWriter(buffer))
        Return buffer.ToArray()
    End Function

    Private Sub EnvChange(w As BinaryWriter, type As Byte, newValue As Byte(), oldValue As Byte())
        w.Write(CByte(&HE3))
        w.Write(CUShort(1 + newValue.Length + oldValue.Length))
        w.Write(type)
        w.Write(newValue)
        w.Write(oldValue)
    End Sub

    Private Sub Done(w As BinaryWriter, status As UShort, count As Long)
        w.Write(CByte(&HFD))
        w.Write(status)
        w.Write(CUShort(0))
        w.Write(count)
    End Sub

    ' A length in characters (one byte), then the text in UTF-16.
    Private Function BVarChar(text As String) As Byte()
        Return New Byte() {CByte(text.Length)}.Concat(Encoding.Unicode.GetBytes(text)).ToArray()
    End Function
End Module
