' SQL Server stand-in for ClickOnceManager. SQL Server can't be had on this machine, so this small
' server listens on 127.0.0.1, speaks TDS 7.4 to the program's own System.Data.SqlClient and does
' the work in an in-memory SQLite database. It is not SQL Server: it accepts any login, offers no
' TLS, and understands only the T-SQL that the program and sql/ClickOnceSecurity.sql send.
'
' Usage: SqlServerStub <port> [file.sql ...]   (the files are run in order at start, split on GO)
Module Program

    Sub Main(ByVal args As String())
        Dim db As New TSql()
        For Each strFile As String In args.Skip(1)
            db.RunScript(File.ReadAllText(strFile))
        Next

        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SqlServerStub listening on 127.0.0.1," & args(0))
        Do
            Dim session As New TdsSession(listener.AcceptTcpClient(), db)
            Dim thread As New Threading.Thread(AddressOf session.Run)
            thread.IsBackground = True
            thread.Start()
        Loop
    End Sub

End Module
