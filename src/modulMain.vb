' Fills WinForms ListView and ComboBox controls from a SQL Server database reached through the
' ClickOnceSecurity connection string. Each list loader clears the items and columns, attaches the
' given context menu, and builds the columns from the query's column aliases or fixed captions. It
' then adds one item per row and shows NULL values as empty text. The loaders run from clients to
' IP addresses for a partner id, then to applications for an IP address id, then to versions for
' an application and IP address pair, with the caller passing in each id. For each version row,
' VersionDate reads a manifest under the deployment share to show the file's write time and
' declared version. Errors appear in a message box, and the list keeps whatever was added before
' the failure.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Xml

Module modulMain

    ''' <summary>
    ''' This is read once when the module is first used, and every loader opens and closes its own
    ''' SqlConnection with it; if the config entry is absent, reading ConnectionString fails at that
    ''' first use.
    ''' </summary>
    Public strConnect As String = ConfigurationManager.ConnectionStrings("ClickOnceSecurity").ConnectionString

    ''' <summary>
    ''' The deployment share that the manifest paths of CO_GetVersiuni are relative to.
    ''' </summary>
    Public strDeploymentShare As String = ConfigurationManager.AppSettings("DeploymentShare")

    ''' <summary>
    ''' Lists every client, ordered by name, as an Id column and a name column; the query takes no
    ''' parameters.
    ''' </summary>
    Public Sub IncarcaListaClienti(ByRef lstView As ListView, ByVal meniu As ContextMenuStrip)
        Dim i As Integer
        Dim strSql As String = "Select IdClient as Id, Denumire as [Denumire client] from Clienti (nolock) Order by Denumire"
        Dim cn As New SqlConnection(strConnect)
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        lstView.Items.Clear()
        lstView.Columns.Clear()
        lstView.ContextMenuStrip = meniu
        For i = 0 To lstView.Items.Count - 1
            lstView.Items(i).ImageIndex = 6
        Next i

        cmd = New SqlCommand(strSql, cn)
        Try
            cn.Open()
            dr = cmd.ExecuteReader
            With lstView
                ' The headers come from the query aliases, so renaming an alias changes the
                ' caption shown.
                .Columns.Add(dr.GetName(0), 50, HorizontalAlignment.Right)
                .Columns.Add(dr.GetName(1), 250, HorizontalAlignment.Left)
            End With
            Do While dr.Read
                Dim lstItem As New ListViewItem(dr(0).ToString)
                ' IIf evaluates both branches, but only the chosen one is returned, so a NULL name
                ' becomes an empty subitem.
                lstItem.SubItems.Add(IIf(IsDBNull(dr(1)), "", dr(1)).ToString)
                lstView.Items.Add(lstItem)
            Loop
            If dr.IsClosed = False Then
                dr.Close()
            End If
            cn.Close()
        Catch ex As Exception
            ' If Open or ExecuteReader fails, dr is never assigned, and the list stays empty with
            ' no columns.
            MsgBox(ex.Message)
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Lists the IP addresses whose IdPartener equals id, ordered by location name. The query
    ''' returns four fields, but only fields 0, 1 and 3 get columns, and field 2 (Activ) drives the
    ''' item's checkbox instead.
    ''' </summary>
    Public Sub IncarcaListaIP(ByRef lstView As ListView, ByVal id As String, ByVal meniu As ContextMenuStrip)
        Dim strSql As String
        Dim cn As New SqlConnection(strConnect)
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        lstView.Items.Clear()
        lstView.Columns.Clear()

        strSql = "Select IdAdresa as [Acces / Id IP], Adresa as [Adresa IP], Activ, l.Denumire as Locatie " & _
                    "from AdreseIP (nolock) a inner join Locatii l (nolock) on l.IdLocatie = a.IdLocatie where IdPartener = @id" & _
                    " order by l.Denumire"
        lstView.ContextMenuStrip = meniu
        cmd = New SqlCommand(strSql, cn)
        cmd.Parameters.AddWithValue("@id", id)
        Try
            cn.Open()
            dr = cmd.ExecuteReader
            With lstView
                .Columns.Add(dr.GetName(0), 100, HorizontalAlignment.Right)
                .Columns.Add(dr.GetName(1), 150, HorizontalAlignment.Left)
                .Columns.Add(dr.GetName(3), 100, HorizontalAlignment.Left)
            End With
            Do While dr.Read
                Dim lstItem As New ListViewItem(dr(0).ToString)
                lstItem.SubItems.Add(IIf(IsDBNull(dr(1)), "", dr(1)).ToString)
                ' A NULL Activ is treated as 0, and only a value equal to 1 checks the item.
                If IIf(IsDBNull(dr(2)), 0, dr(2)) = 1 Then
                    lstItem.Checked = True
                End If
                lstItem.SubItems.Add(IIf(IsDBNull(dr(3)), "", dr(3)).ToString)
                lstView.Items.Add(lstItem)
            Loop
            If dr.IsClosed = False Then
                dr.Close()
            End If
            cn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Lists the applications linked through NomDrepturi to the IP address whose id is given,
    ''' ordered by name. The inner join to AdreseIP drops every row when no address has that id.
    ''' </summary>
    Public Sub IncarcaListaAplicatii(ByRef lstView As ListView, ByVal id As String, ByVal meniu As ContextMenuStrip)
        Dim strSql As String
        Dim cn As New SqlConnection(strConnect)
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        lstView.Items.Clear()
        lstView.Columns.Clear()

        strSql = "select ap.IdAplicatie as [Afisare link / Id], ap.Aplicatie, n.AfisareAplicatie from NomDrepturi n (nolock)" & _
                                " inner join AdreseIP a (nolock) on a.IdAdresa=n.IdIPAddress" & _
                                " inner join Aplicatii ap (nolock) on ap.IdAplicatie = n.IdAplicatie" & _
                                " where n.IdIPAddress = @id order by ap.Aplicatie"
        lstView.ContextMenuStrip = meniu
        cmd = New SqlCommand(strSql, cn)
        cmd.Parameters.AddWithValue("@id", id)
        Try
            cn.Open()
            dr = cmd.ExecuteReader
            With lstView
                .Columns.Add(dr.GetName(0), 100, HorizontalAlignment.Right)
                .Columns.Add(dr.GetName(1), 250, HorizontalAlignment.Left)
            End With
            Do While dr.Read
                Dim lstItem As New ListViewItem(dr(0).ToString)
                lstItem.SubItems.Add(IIf(IsDBNull(dr(1)), "", dr(1)).ToString)
                ' AfisareAplicatie sets the checkbox: NULL counts as 0, and only 1 checks it.
                If IIf(IsDBNull(dr(2)), 0, dr(2)) = 1 Then
                    lstItem.Checked = True
                End If
                lstView.Items.Add(lstItem)
            Loop
            If dr.IsClosed = False Then
                dr.Close()
            End If
            cn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs CO_GetVersiuni, which must return at least five fields: 0 and 1 are shown under their
    ''' own names, 2 is the check flag, 3 is a manifest path relative to strDeploymentShare, and 4
    ''' is the comment. The three later columns have fixed captions because their values are
    ''' computed here or read by position.
    ''' </summary>
    Public Sub IncarcaListaVersiuni(ByRef lstView As ListView, ByVal IdAplicatie As String, ByVal IdIpAddress As String, ByVal meniu As ContextMenuStrip)
        Dim strSql As String
        Dim cn As New SqlConnection(strConnect)
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader
        Dim strPath As String = String.Empty
        Dim arrDate As New ArrayList

        lstView.Items.Clear()
        lstView.Columns.Clear()

        strSql = "exec CO_GetVersiuni @IdAplicatie, @IdIpAddress"
        lstView.ContextMenuStrip = meniu
        cmd = New SqlCommand(strSql, cn)
        cmd.Parameters.AddWithValue("@IdAplicatie", IdAplicatie)
        cmd.Parameters.AddWithValue("@IdIpAddress", IdIpAddress)
        Try
            cn.Open()
            dr = cmd.ExecuteReader
            With lstView
                .Columns.Add(dr.GetName(0), 160, HorizontalAlignment.Right)
                .Columns.Add(dr.GetName(1), 120, HorizontalAlignment.Left)
                .Columns.Add("Data modificarii", 140, HorizontalAlignment.Left)
                .Columns.Add("Versiune publicata", 100, HorizontalAlignment.Left)
                .Columns.Add("Comentarii", 100, HorizontalAlignment.Left)
            End With
            Do While dr.Read
                Dim lstItem As New ListViewItem(dr(0).ToString)
                lstItem.SubItems.Add(IIf(IsDBNull(dr(1)), "", dr(1)).ToString)
                If IIf(IsDBNull(dr(2)), 0, dr(2)) = 1 Then
                    lstItem.Checked = True
                End If
                ' The share and the relative path are joined with no separator added, so one of
                ' them must supply it; a NULL path leaves just the share.
                strPath = strDeploymentShare & IIf(IsDBNull(dr(3)), "", dr(3))
                Try

                    ' VersionDate returns an empty list on any failure, so an empty result
                    ' triggers exactly one more attempt before the row is shown without data.
                    arrDate = VersionDate(strPath)
                    If arrDate.Count = 0 Then
                        arrDate = VersionDate(strPath)
                    End If
                    ' When nothing was read, both subitems show 0. Otherwise the date is the
                    ' manifest file's last write time, turned into text in the current culture's
                    ' format, and the next subitem is the version string.
                    lstItem.SubItems.Add(If(arrDate.Count > 0, arrDate(0), 0))
                    lstItem.SubItems.Add(If(arrDate.Count > 0, arrDate(1), 0))
                Catch ex As Exception

                End Try
                lstItem.SubItems.Add(IIf(IsDBNull(dr(4)), "", dr(4)).ToString)
                lstView.Items.Add(lstItem)
                ' arrDate is replaced by each VersionDate call, so clearing it here only empties
                ' the list that call returned.
                arrDate.Clear()
            Loop
            arrDate = Nothing
            If dr.IsClosed = False Then
                dr.Close()
            End If
            cn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a T-SQL string literal; for example,
    ''' it's becomes it''s.
    ''' </summary>
    Function Escape(ByVal str As String) As String
        Return Replace(str, "'", "''")
    End Function

    ''' <summary>
    ''' Loads the manifest at strPath and returns either an empty list or exactly two entries: the
    ''' file's last write time and the version attribute of the root's assemblyIdentity child. Any
    ''' load or lookup failure yields the empty list, which callers test with Count.
    ''' </summary>
    Public Function VersionDate(ByVal strPath As String) As ArrayList
        Dim objdocument As XmlDocument
        Dim manifest, identity As XmlElement
        Dim arrDate As New ArrayList
        Try
            objdocument = New XmlDocument
            objdocument.Load(strPath)
            manifest = objdocument.DocumentElement
            ' The element indexer finds the first child with that local name in the root's own
            ' namespace. If there is none, identity is Nothing, GetAttribute throws, and the catch
            ' returns the empty list.
            identity = manifest("assemblyIdentity", manifest.NamespaceURI)
            ' The array is built before AddRange, so a failure while reading either value adds
            ' nothing; that keeps the list at zero or two entries, which the indexing in
            ' IncarcaListaVersiuni relies on.
            arrDate.AddRange({IO.File.GetLastWriteTime(strPath), identity.GetAttribute("version")})
        Catch ex As Exception

        End Try
        Return arrDate
    End Function

    ''' <summary>
    ''' Runs the caller's SQL text as given and binds the result to the combo box, which requires
    ''' the columns to be named Id and Denumire.
    ''' </summary>
    Public Sub FillCombo(ByRef cbo As ComboBox, ByVal strSql As String)
        Try
            Dim dt As DataTable
            Dim dr As SqlClient.SqlDataReader
            Dim cn As SqlClient.SqlConnection
            Dim cmd As SqlClient.SqlCommand

            cn = New SqlClient.SqlConnection(strConnect)
            cmd = New SqlClient.SqlCommand(strSql, cn)
            Try
                cn.Open()
                dr = cmd.ExecuteReader()
                dt = New DataTable()
                dt.Load(dr)
                cbo.DataSource = dt
                ' A missing Id or Denumire column makes Columns return Nothing, so ToString throws
                ' and the inner catch shows the message after DataSource is already set.
                cbo.ValueMember = dt.Columns("Id").ToString
                cbo.DisplayMember = dt.Columns("Denumire").ToString
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' The inner catch absorbs query and binding errors, so this close still runs after a
            ' failure.
            cn.Close()
            ' Clears the selection so that binding does not leave the first row shown as chosen.
            cbo.SelectedIndex = -1
        Catch ex As Exception
            MsgBox("Eroare : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the newest 1000 LOG rows, by descending IdLog, in eight columns named from the query
    ''' aliases.
    ''' </summary>
    Public Sub IncarcaListaLog(ByRef lstView As ListView, ByVal meniu As ContextMenuStrip)
        Dim strSql As String
        Dim cn As New SqlConnection(strConnect)
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        lstView.Items.Clear()
        lstView.Columns.Clear()

        ' The LEFT JOINs keep log rows with no matching address. Both sides are trimmed, so an
        ' address stored with a trailing space still matches. If either the client or the location
        ' is missing, the concatenation is NULL and ISNULL substitutes Necunoscuta.
        strSql = "SELECT TOP 1000 IdLog AS [Id LOG], AdresaIP AS [Adresa IP], ISNULL(c.Denumire + ' - ' + lo.Denumire , 'Necunoscuta') AS Locatie, Initiator, OS AS [Sistem operare], URL, Status, l.DataAct AS Data" & _
                " FROM LOG l (NOLOCK)" & _
                " LEFT JOIN AdreseIP a (NOLOCK) ON RTRIM(LTRIM(a.Adresa)) = RTRIM(LTRIM(l.AdresaIP))" & _
                " LEFT JOIN Clienti c (NOLOCK) ON c.IdClient = a.IdPartener" & _
                " LEFT JOIN Locatii lo (NOLOCK) ON lo.IdLocatie = a.IdLocatie" & _
                " ORDER BY IdLog DESC"

        lstView.ContextMenuStrip = meniu
        cmd = New SqlCommand(strSql, cn)
        Try

            cn.Open()
            dr = cmd.ExecuteReader
            With lstView
                .Columns.Add(dr.GetName(0), 47, HorizontalAlignment.Right)
                .Columns.Add(dr.GetName(1), 90, HorizontalAlignment.Left)
                .Columns.Add(dr.GetName(2), 200, HorizontalAlignment.Left)
                .Columns.Add(dr.GetName(3), 70, HorizontalAlignment.Left)
                .Columns.Add(dr.GetName(4), 70, HorizontalAlignment.Left)
                .Columns.Add(dr.GetName(5), 370, HorizontalAlignment.Left)
                .Columns.Add(dr.GetName(6), 100, HorizontalAlignment.Left)
                .Columns.Add(dr.GetName(7), 130, HorizontalAlignment.Left)
            End With
            Do While dr.Read
                Dim lstItem As New ListViewItem(dr(0).ToString)
                lstItem.SubItems.Add(IIf(IsDBNull(dr(1)), "", dr(1)).ToString)
                lstItem.SubItems.Add(IIf(IsDBNull(dr(2)), "", dr(2)).ToString)
                lstItem.SubItems.Add(IIf(IsDBNull(dr(3)), "", dr(3)).ToString)
                lstItem.SubItems.Add(IIf(IsDBNull(dr(4)), "", dr(4)).ToString)
                lstItem.SubItems.Add(IIf(IsDBNull(dr(5)), "", dr(5)).ToString)
                lstItem.SubItems.Add(IIf(IsDBNull(dr(6)), "", dr(6)).ToString)
                ' The Data value is turned into text by ToString, so it follows the current
                ' culture's date format.
                lstItem.SubItems.Add(IIf(IsDBNull(dr(7)), "", dr(7)).ToString)
                lstView.Items.Add(lstItem)
            Loop
            If dr.IsClosed = False Then
                dr.Close()
            End If
            cn.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            cn.Close()
        End Try
    End Sub

End Module
