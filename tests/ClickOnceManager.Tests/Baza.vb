''' <summary>
''' The tests' database on the stand-in, reached with the program's own connection setting.
''' </summary>
Public Module Baza

    ''' <summary>
    ''' Runs SQL whose values are @p0, @p1, ... and returns its first result set.
    ''' </summary>
    Public Function Sql(ByVal text As String, ByVal ParamArray values As Object()) As DataTable
        Using cn As New SqlConnection(ConfigurationManager.ConnectionStrings("ClickOnceSecurity").ConnectionString)
            Dim cmd As New SqlCommand(text, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            Dim dt As New DataTable
            dt.Load(cmd.ExecuteReader())
            Return dt
        End Using
    End Function

    ''' <summary>
    ''' Inserts a row and returns the new key, read as the highest key of the table.
    ''' </summary>
    Public Function Insert(ByVal table As String, ByVal key As String, ByVal columns As String, ByVal ParamArray values As Object()) As Integer
        Dim names As String = String.Join(", ", values.Select(Function(v, i) "@p" & i))
        Return Sql("insert into " & table & " (" & columns & ") values (" & names & "); select max(" & key & ") from " & table, values).Rows(0)(0)
    End Function

    Public Sub Reset()
        Sql("delete from Clienti; delete from Locatii; delete from AdreseIP; delete from Aplicatii; delete from Versiuni; delete from NomDrepturi; delete from LOG")
    End Sub

    ''' <summary>
    ''' Empties the database, then adds client Alfa with the active address 192.168.1.20 at
    ''' location Sediu, granted application Facturare (shown), whose versions are 2.0.0.0 and
    ''' 1.0.0.0 with the second granted. Returns the keys by name.
    ''' </summary>
    Public Function Exemplu() As Dictionary(Of String, Integer)
        Dim k As New Dictionary(Of String, Integer)
        Reset()
        k("Alfa") = Insert("Clienti", "IdClient", "Denumire", "Alfa")
        k("Sediu") = Insert("Locatii", "IdLocatie", "Denumire", "Sediu")
        k("IP") = Insert("AdreseIP", "IdAdresa", "Adresa, IdPartener, IdLocatie, Activ", "192.168.1.20", k("Alfa"), k("Sediu"), 1)
        k("Facturare") = Insert("Aplicatii", "IdAplicatie", "Aplicatie", "Facturare")
        k("2.0") = Insert("Versiuni", "IdVersiune", "IdAplicatie, Versiune", k("Facturare"), "2.0.0.0")
        k("1.0") = Insert("Versiuni", "IdVersiune", "IdAplicatie, Versiune, Comentarii", k("Facturare"), "1.0.0.0", "prima")
        Insert("NomDrepturi", "IdDrept", "IdIpAddress, IdAplicatie, IdVersiuneApp, AfisareAplicatie", k("IP"), k("Facturare"), k("1.0"), 1)
        Return k
    End Function

    ''' <summary>
    ''' Runs a step of a job while the program's connection names a port where no server listens,
    ''' as when the server can't be reached, and returns the message boxes that step showed.
    ''' </summary>
    Public Function Unreachable(ByVal d As Dialogs, ByVal stepOfJob As Action) As String()
        Dim field As Reflection.FieldInfo = GetType(frmMain).Assembly.GetType("ClickOnceManager.modulMain").GetField("strConnect")
        Dim saved As Object = field.GetValue(Nothing)
        Dim before As Integer = d.Shown.Count
        field.SetValue(Nothing, "SERVER=127.0.0.1,1;Connect Timeout=2")
        Try
            stepOfJob()
        Finally
            field.SetValue(Nothing, saved)
        End Try
        Return d.Shown.Skip(before).ToArray()
    End Function

    ''' <summary>
    ''' One column of a table's rows, in the order of its key.
    ''' </summary>
    Public Function Column(ByVal table As String, ByVal name As String, ByVal key As String) As Object()
        Return Sql("select " & name & " from " & table & " order by " & key).Rows.Cast(Of DataRow)().Select(Function(r) r(0)).ToArray()
    End Function

End Module
