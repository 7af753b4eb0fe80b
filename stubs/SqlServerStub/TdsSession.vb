' Part of the SQL Server stand-in for ClickOnceManager (see Program.vb).
''' <summary>
''' One client connection of the stand-in: reads TDS messages (PRELOGIN, LOGIN7, SQL batch, RPC
''' sp_executesql) and answers each with a tabular result message.
''' </summary>
Public Class TdsSession

    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private ReadOnly db As TSql
    Private packetSize As Integer = 4096

    Public Sub New(ByVal tcp As TcpClient, ByVal database As TSql)
        client = tcp
        stream = tcp.GetStream()
        db = database
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte
                Dim payload As Byte() = ReadMessage(type)
                Select Case type
                    Case &H12
                        Send(PreloginReply())
                    Case &H10
                        Send(LoginReply(payload))
                    Case &H1
                        ' SQL Server also receives messages of other types, such as attention
                        ' (cancel) and transaction manager requests, and answers them; here any
                        ' type other than the four below ends the connection through the general
                        ' catch.
                        Send(Answer(Encoding.Unicode.GetString(payload, HeadersLength(payload), payload.Length - HeadersLength(payload)), New Dictionary(Of String, Object)))
                    Case &H3
                        Send(RpcAnswer(payload))
                    Case Else
                        Throw New InvalidDataException("Unsupported TDS message type " & type)
                End Select
            Loop
        Catch ex As EndOfStreamException
        Catch ex As IOException
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        Finally
            client.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim message As New MemoryStream()
        Dim header(7) As Byte
        Do
            stream.ReadExactly(header, 0, 8)
            type = header(0)
            Dim body(((CInt(header(2)) << 8) Or header(3)) - 9) As Byte
            stream.ReadExactly(body, 0, body.Length)
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    ''' <summary>
    ''' Splits a reply into packets of the negotiated size, the last one marked end of message.
    ''' </summary>
    Private Sub Send(ByVal data As Byte())
        Dim pos As Integer = 0
        Dim id As Integer = 1
        Do
            Dim n As Integer = Math.Min(packetSize - 8, data.Length - pos)
            Dim header As Byte() = {&H4, If(pos + n = data.Length, 1, 0), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 0, CByte(id Mod 256), 0}
            stream.Write(header, 0, 8)
            stream.Write(data, pos, n)
            pos += n
            id += 1
        Loop While pos < data.Length
    End Sub

    Private Shared Function Tokens(ByVal write As Action(Of BinaryWriter)) As Byte()
        Dim ms As New MemoryStream()
        write(New BinaryWriter(ms))
        Return ms.ToArray()
    End Function

    ''' <summary>
    ''' Writes a token whose body is preceded by its length in two bytes.
    ''' </summary>
    Private Shared Sub WriteToken(ByVal w As BinaryWriter, ByVal type As Byte, ByVal body As Action(Of BinaryWriter))
        Dim data As Byte() = Tokens(body)
        w.Write(type)
        w.Write(CUShort(data.Length))
        w.Write(data)
    End Sub

    Private Shared Sub WriteBVarchar(ByVal w As BinaryWriter, ByVal s As String)
        w.Write(CByte(s.Length))
        w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Shared Sub WriteEnvChange(ByVal w As BinaryWriter, ByVal type As Byte, ByVal newValue As String, ByVal oldValue As String)
        WriteToken(w, &HE3, Sub(b)
                                b.Write(type)
                                WriteBVarchar(b, newValue)
                                WriteBVarchar(b, oldValue)
                            End Sub)
    End Sub

    Private Shared Sub WriteDone(ByVal w As BinaryWriter, ByVal status As Integer, ByVal curCmd As Integer, ByVal count As Long)
        w.Write(CByte(&HFD))
        w.Write(CUShort(status))
        w.Write(CUShort(curCmd))
        w.Write(count)
    End Sub

    ''' <summary>
    ''' Version 15.0, encryption not supported (so no TLS follows), no instance error, no MARS.
    ''' </summary>
    Private Shared Function PreloginReply() As Byte()
        ' This reply is fixed and ignores what the client's PRELOGIN asked for, whereas SQL Server
        ' reports its own version and answers the client's encryption and instance options.
        Return {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                15, 0, 7, &HD0, 0, 0, 2, 0, 0}
    End Function

    ''' <summary>
    ''' Any login is accepted. The reply sets the database named in LOGIN7, the collation and the
    ''' packet size the client asked for, then acknowledges TDS 7.4.
    ''' </summary>
    Private Function LoginReply(ByVal login As Byte()) As Byte()
        Dim database As String = Encoding.Unicode.GetString(login, BitConverter.ToUInt16(login, 68), 2 * BitConverter.ToUInt16(login, 70))
        Dim size As String = BitConverter.ToInt32(login, 8).ToString()
        ' An empty database name gives master here, whereas SQL Server uses the login's default
        ' database.
        If database = "" Then database = "master"
        packetSize = CInt(size)
        Return Tokens(Sub(w)
                          WriteEnvChange(w, 1, database, "master")
                          WriteToken(w, &HE3, Sub(b)
                                                  b.Write(CByte(7))
                                                  b.Write(CByte(5))
                                                  b.Write(Collation)
                                                  b.Write(CByte(0))
                                              End Sub)
                          WriteEnvChange(w, 4, size, "4096")
                          ' The acknowledgement always names TDS 7.4 and version 15.0, whatever
                          ' TDS version the LOGIN7 requested, whereas SQL Server answers with the
                          ' version it negotiates.
                          WriteToken(w, &HAD, Sub(b)
                                                  b.Write(CByte(1))
                                                  b.Write(New Byte() {&H74, 0, 0, 4})
                                                  WriteBVarchar(b, "SqlServerStub")
                                                  b.Write(New Byte() {15, 0, 7, &HD0})
                                              End Sub)
                          WriteDone(w, 0, 0, 0)
                      End Sub)
    End Function

    ''' <summary>
    ''' SQL batches and RPC requests begin with ALL_HEADERS, whose first four bytes hold its length.
    ''' </summary>
    Private Shared Function HeadersLength(ByVal payload As Byte()) As Integer
        Return BitConverter.ToInt32(payload, 0)
    End Function

    ''' <summary>
    ''' sp_executesql: the first parameter is the statement, the second declares the parameters,
    ''' the rest carry their values.
    ''' </summary>
    Private Function RpcAnswer(ByVal payload As Byte()) As Byte()
        Dim r As New PayloadReader(payload, HeadersLength(payload))
        ' SQL Server also accepts RPC to other procedure IDs and to procedures called by name;
        ' this stub refuses everything but ID 10, sp_executesql.
        If r.U16() <> &HFFFF OrElse r.U16() <> 10 Then Throw New InvalidDataException("Only sp_executesql is supported")
        r.U16()
        Dim values As New List(Of Object)
        Dim parameters As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Do While r.Pos < payload.Length
            Dim name As String = r.Text(r.U8())
            r.U8()
            Dim value As Object = r.Value()
            values.Add(value)
            If values.Count > 2 Then parameters(name) = value
        Loop
        Return Answer(CStr(values(0)), parameters)
    End Function

    ''' <summary>
    ''' Runs the T-SQL and writes each statement's result, DONE_MORE on all but the last. A failing
    ''' statement ends the batch with an ERROR token carrying SQLite's message.
    ''' </summary>
    Private Function Answer(ByVal sql As String, ByVal parameters As Dictionary(Of String, Object)) As Byte()
        Dim results As New List(Of TSql.Result)
        Dim failure As Exception = Nothing
        Try
            db.Execute(sql, parameters, results)
        Catch ex As Exception
            failure = ex
        End Try
        Return Tokens(Sub(w)
                          For i As Integer = 0 To results.Count - 1
                              WriteResult(w, results(i), i < results.Count - 1 OrElse failure IsNot Nothing)
                          Next
                          If failure IsNot Nothing Then
                              WriteToken(w, &HAA, Sub(b)
                                                      b.Write(50000)
                                                      b.Write(CByte(1))
                                                      b.Write(CByte(16))
                                                      b.Write(CUShort(failure.Message.Length))
                                                      b.Write(Encoding.Unicode.GetBytes(failure.Message))
                                                      WriteBVarchar(b, "SqlServerStub")
                                                      WriteBVarchar(b, "")
                                                      b.Write(1)
                                                  End Sub)
                              WriteDone(w, &H2, 0, 0)
                          ElseIf results.Count = 0 Then
                              WriteDone(w, 0, 0, 0)
                          End If
                      End Sub)
    End Function

    ''' <summary>
    ''' Column types as SQL Server would give them: whole numbers as int (bigint past its range),
    ''' the rest as nvarchar (nvarchar(max) past 4000 characters).
    ''' </summary>
    Private Shared Sub WriteResult(ByVal w As BinaryWriter, ByVal result As TSql.Result, ByVal more As Boolean)
        If result.Columns IsNot Nothing Then
            Dim kinds As New List(Of Integer)
            w.Write(CByte(&H81))
            w.Write(CUShort(result.Columns.Count))
            For i As Integer = 0 To result.Columns.Count - 1
                Dim column As Integer = i
                Dim values = result.Rows.Select(Function(row) row(column)).Where(Function(v) Not IsDBNull(v)).ToList()
                Dim kind As Integer
                If values.Count = 0 Then
                    ' Types come from the values actually returned, not from the table's declared
                    ' column types as SQL Server gives them. For example, an nvarchar column
                    ' holding only whole numbers comes back as int, and an empty column whose type
                    ' does not contain INT comes back as nvarchar(4000).
                    kind = If(result.Types(i).ToUpper().Contains("INT"), 4, 0)
                ElseIf values.All(Function(v) TypeOf v Is Long) Then
                    kind = If(values.All(Function(v) v >= Integer.MinValue AndAlso v <= Integer.MaxValue), 4, 8)
                Else
                    kind = If(values.Any(Function(v) Convert.ToString(v).Length > 4000), -1, 0)
                End If
                kinds.Add(kind)
                w.Write(0)
                w.Write(CUShort(1))
                Select Case kind
                    Case 4, 8
                        w.Write(New Byte() {&H26, CByte(kind)})
                    Case Else
                        w.Write(CByte(&HE7))
                        w.Write(CUShort(If(kind = 0, 8000, &HFFFF)))
                        w.Write(Collation)
                End Select
                WriteBVarchar(w, result.Columns(i))
            Next
            For Each row As Object() In result.Rows
                w.Write(CByte(&HD1))
                For i As Integer = 0 To row.Length - 1
                    WriteValue(w, kinds(i), row(i))
                Next
            Next
        End If
        WriteDone(w, If(more, 1, 0) Or If(result.Counted, &H10, 0), If(result.Columns Is Nothing, 0, &HC1), result.Count)
    End Sub

    Private Shared Sub WriteValue(ByVal w As BinaryWriter, ByVal kind As Integer, ByVal value As Object)
        Dim text As Byte() = Nothing
        If Not IsDBNull(value) Then text = Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
        Select Case kind
            Case 4, 8
                If IsDBNull(value) Then
                    w.Write(CByte(0))
                Else
                    w.Write(CByte(kind))
                    If kind = 4 Then w.Write(CInt(value))
                    If kind = 8 Then w.Write(CLng(value))
                End If
            Case 0
                w.Write(CUShort(If(text Is Nothing, &HFFFF, text.Length)))
                If text IsNot Nothing Then w.Write(text)
            Case Else
                If text Is Nothing Then
                    w.Write(ULong.MaxValue)
                Else
                    w.Write(CULng(text.Length))
                    If text.Length > 0 Then
                        w.Write(text.Length)
                        w.Write(text)
                    End If
                    w.Write(0)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Reads RPC parameters: names, and values of nvarchar (also max), ntext and int/bigint.
    ''' </summary>
    Private Class PayloadReader

        Private ReadOnly data As Byte()
        Public Pos As Integer

        Public Sub New(ByVal payload As Byte(), ByVal start As Integer)
            data = payload
            Pos = start
        End Sub

        Public Function U8() As Integer
            Pos += 1
            Return data(Pos - 1)
        End Function

        Public Function U16() As Integer
            Pos += 2
            Return BitConverter.ToUInt16(data, Pos - 2)
        End Function

        Public Function I32() As Integer
            Pos += 4
            Return BitConverter.ToInt32(data, Pos - 4)
        End Function

        Public Function Text(ByVal chars As Integer) As String
            Pos += 2 * chars
            Return Encoding.Unicode.GetString(data, Pos - 2 * chars, 2 * chars)
        End Function

        Public Function Value() As Object
            Dim type As Integer = U8()
            Select Case type
                Case &H26
                    U8()
                    Dim length As Integer = U8()
                    Pos += length
                    If length = 0 Then Return DBNull.Value
                    Return If(length = 8, BitConverter.ToInt64(data, Pos - 8), CLng(BitConverter.ToInt32(data, Pos - 4)))
                Case &HE7
                    Dim maxLength As Integer = U16()
                    Pos += 5
                    If maxLength <> &HFFFF Then
                        Dim length As Integer = U16()
                        Return If(length = &HFFFF, DBNull.Value, Text(length \ 2))
                    End If
                    If BitConverter.ToUInt64(data, Pos) = ULong.MaxValue Then
                        Pos += 8
                        Return DBNull.Value
                    End If
                    Pos += 8
                    Dim s As New StringBuilder()
                    Dim chunk As Integer = I32()
                    Do While chunk > 0
                        s.Append(Text(chunk \ 2))
                        chunk = I32()
                    Loop
                    Return s.ToString()
                Case &H63
                    Pos += 9
                    Dim length As Integer = I32()
                    Return If(length < 0, DBNull.Value, Text(length \ 2))
                Case Else
                    Throw New InvalidDataException("Unsupported parameter type " & type)
            End Select
        End Function

    End Class

End Class
