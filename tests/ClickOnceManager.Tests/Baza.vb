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

End Module
