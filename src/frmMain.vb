Imports System.Data.SqlClient
''' <summary>
''' Main window with four linked lists: clients, their IP addresses, the applications of the focused
''' IP and the versions of the focused application. Selecting an item in one list reloads the lists
''' below it. Each save button writes only the list it sits on.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Loads the clients and selects the first one. That selection loads its IPs, applications and
    ''' versions in turn through the SelectedIndexChanged handlers.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Incarcam lista clientilor
        IncarcaListaClienti(lstClienti, ContextMenuClienti)

        'Selectam primul client
        If lstClienti.Items.Count > 0 Then
            ' Focus is set before selection on purpose. Setting Selected raises
            ' lstClienti_SelectedIndexChanged, which reads FocusedItem; with the order swapped,
            ' the handler would run before the focus moves.
            lstClienti.Items(0).Focused = True
            lstClienti.Items(0).Selected = True
        Else
            ' With no clients there is no focused client for mbtnIPAdaugare_Click to read the id
            ' from.
            mbtnIPAdaugare.Enabled = False
        End If

        ' A failure in any block below shows one message. Buttons not yet reached keep the images
        ' assigned in the designer.
        Try
            'redefinim meniul principal
            MeniuPrincipal.ImageList = ImageList

            'Buton Adaugare Client
            With mbtnClientiAdaugare
                .ImageAlign = ContentAlignment.MiddleLeft
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .TextAlign = ContentAlignment.MiddleRight
                ' The indices follow the key names set in the designer: 0 is disk.png, 1 is
                ' cross-script.png, 2 is plus.png. Add buttons use 2, save buttons 0 and the
                ' remove button 1.
                .Image = ImageList.Images(2)
            End With

            'Buton Adaugare IP
            With mbtnIPAdaugare
                .ImageAlign = ContentAlignment.MiddleLeft
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .TextAlign = ContentAlignment.MiddleRight
                .Image = ImageList.Images(2)
            End With

            'Buton Salvare Modificari IP
            With mbtnIPSalvare
                .ImageAlign = ContentAlignment.MiddleLeft
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .TextAlign = ContentAlignment.MiddleRight
                .Image = ImageList.Images(0)
            End With

            'Buton Eliminare IP
            With mbtnIPEliminare
                .ImageAlign = ContentAlignment.MiddleLeft
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .TextAlign = ContentAlignment.MiddleRight
                .Image = ImageList.Images(1)
            End With

            'Buton Adaugare aplicatie
            With mbtnAplicatiiAdaugare
                .ImageAlign = ContentAlignment.MiddleLeft
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .TextAlign = ContentAlignment.MiddleRight
                .Image = ImageList.Images(2)
            End With

            'Buton Salvare modificari aplicatii
            With mbtnAplicatiiSalvare
                .ImageAlign = ContentAlignment.MiddleLeft
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .TextAlign = ContentAlignment.MiddleRight
                .Image = ImageList.Images(0)
            End With

            'Buton Adaugare versiune
            With mbtnVersiuniAdaugare
                .ImageAlign = ContentAlignment.MiddleLeft
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .TextAlign = ContentAlignment.MiddleRight
                .Image = ImageList.Images(2)
            End With

            'Buton Salvare modificari versiuni
            With mbtnVersiuniSalvare
                .ImageAlign = ContentAlignment.MiddleLeft
                .TextImageRelation = TextImageRelation.ImageBeforeText
                .TextAlign = ContentAlignment.MiddleRight
                .Image = ImageList.Images(0)
            End With
        Catch ex As Exception
            MsgBox("A aparut o eroare la incarcarea interfetei grafice!", MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub lstClienti_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstClienti.SelectedIndexChanged
        'Curatam celelalte liste
        lstIP.Items.Clear()
        ' The dependent lists are cleared first so no applications or versions of the previous
        ' client stay visible while the new client's IPs load.
        lstAplicatii.Items.Clear()
        lstVersiuni.Items.Clear()

        'Incarcam lista de IP-uri
        IncarcaListaIP(lstIP, lstClienti.FocusedItem.SubItems(0).Text, ContextMenuIP)

        'Dezactivare buton salvare modif IP
        mbtnIPSalvare.Enabled = False

        'Dezactivare buton adaugare aplicatii pengtru ip
        If lstIP.Items.Count = 0 Then
            ' The add button stays off until an IP is selected; lstIP_SelectedIndexChanged enables
            ' it again.
            mbtnAplicatiiAdaugare.Enabled = False
        End If

        'Dezactivare buton adaugare versiuni ip
        If lstAplicatii.Items.Count = 0 Then
            ' Re-enabled in lstAplicatii_SelectedIndexChanged once an application is selected.
            mbtnVersiuniAdaugare.Enabled = False
        End If

        'Selectam primul IP
        If lstIP.Items.Count > 0 Then
            ' Same order as in frmMain_Load: focus first, because lstIP_SelectedIndexChanged reads
            ' lstIP.FocusedItem when Selected changes.
            lstIP.Items(0).Focused = True
            lstIP.Items(0).Selected = True
        End If
    End Sub

    Private Sub lstIP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstIP.SelectedIndexChanged
        'Curatam celelalte liste
        lstAplicatii.Items.Clear()
        lstVersiuni.Items.Clear()

        'Incarcam lista de aplicatii
        IncarcaListaAplicatii(lstAplicatii, lstIP.FocusedItem.SubItems(0).Text, ContextMenuAplicatii)

        'Dezactivare buton salvare modif aplicatii
        mbtnAplicatiiSalvare.Enabled = False

        'Selectam prima aplicatie
        If lstAplicatii.Items.Count > 0 Then
            lstAplicatii.Items(0).Focused = True
            lstAplicatii.Items(0).Selected = True
        End If

        'Adaugare aplicatie
        If lstIP.Items.Count > 0 Then
            mbtnAplicatiiAdaugare.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Versions are loaded for the pair of focused application and focused IP, so both lists must
    ''' have a focused item when this runs.
    ''' </summary>
    Private Sub lstAplicatii_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAplicatii.SelectedIndexChanged
        'Incarcam lista versiunilor
        IncarcaListaVersiuni(lstVersiuni, lstAplicatii.FocusedItem.SubItems(0).Text, lstIP.FocusedItem.SubItems(0).Text, ContextMenuVersiuni)

        'Dezactivare butonul salvare modificari versiuni
        mbtnVersiuniSalvare.Enabled = False

        'Adaugare versiune
        If lstAplicatii.Items.Count > 0 Then
            mbtnVersiuniAdaugare.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the change is applied, so e.CurrentValue is the old state. When an
    ''' unchecked version is being checked, every checked one is cleared first and only the new one
    ''' ends up checked. Unchecking skips the loop, so zero checked versions is possible, and the
    ''' save button rejects that.
    ''' </summary>
    Private Sub lstVersiuni_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstVersiuni.ItemCheck
        'Activeaza butonul de salvare modificari
        mbtnVersiuniSalvare.Enabled = True

        'Permitem doar selectarea unei singure versiuni
        If e.CurrentValue = CheckState.Unchecked Then
            Dim objVersiune As ListViewItem

            ' The item being checked is still unchecked here and is left alone. Clearing the
            ' others raises ItemCheck again with CurrentValue Checked, which does not enter this
            ' loop.
            For Each objVersiune In lstVersiuni.Items
                If objVersiune.Checked Then
                    objVersiune.Checked = False
                End If
            Next
        End If
    End Sub

    Private Sub mbtnVersiuniSalvare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mbtnVersiuniSalvare.Click
        'Se face salvarea lista Versiuni
        Dim strQuery As String
        Dim Cmd As SqlClient.SqlCommand

        'Verificam daca exista o bifa
        If lstVersiuni.CheckedIndices.Count > 0 Then
            Dim ConnectionInstance As New SqlClient.SqlConnection(strConnect)

            'Construim Query
            strQuery = "update NomDrepturi set IdVersiuneApp = @IdVersiuneApp where IdAplicatie = @IdAplicatie and IdIpAddress = @IdIpAddress"

            'Setam comanda
            Cmd = New SqlCommand(strQuery, ConnectionInstance)
            ' The rule in lstVersiuni_ItemCheck leaves at most one checked version, so the first
            ' checked index is the chosen one.
            Cmd.Parameters.AddWithValue("@IdVersiuneApp", lstVersiuni.Items(lstVersiuni.CheckedIndices(0)).SubItems(0).Text)
            Cmd.Parameters.AddWithValue("@IdAplicatie", lstAplicatii.FocusedItem.SubItems(0).Text)
            Cmd.Parameters.AddWithValue("@IdIpAddress", lstIP.FocusedItem.SubItems(0).Text)

            ' A caught database error is shown and ends the save, so the button stays enabled and
            ' no success is reported.
            Try
                'Deschidem conexiune
                ConnectionInstance.Open()

                'Executam query
                Cmd.ExecuteNonQuery()

                'Inchidem conexiune
                ConnectionInstance.Close()
            Catch ex As Exception
                'Afisam mesajul de eroare
                MsgBox(ex.Message)
                ConnectionInstance.Close()
                Exit Sub
            End Try

            'Dezactivare buton salvare modif versiuni
            mbtnVersiuniSalvare.Enabled = False

            'Afisam mesaj de informare cu reusita
            MsgBox("Noua versiune a fost salvata!", MsgBoxStyle.Information)
        Else
            'Afisam mesaj de avertizare
            MsgBox("Trebuie bifata cel putin o versiune!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Unlike versions, any number of applications may be checked; each row's state is saved on its
    ''' own.
    ''' </summary>
    Private Sub lstAplicatii_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstAplicatii.ItemCheck
        'Activare buton Salvare modificari aplicatii
        mbtnAplicatiiSalvare.Enabled = True

        'Permitem salvarea mai multor aplicatii
    End Sub

    Private Sub lstIP_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstIP.ItemCheck
        'Activare buton Salvare modificari IP
        mbtnIPSalvare.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes the checked state of every application row as AfisareAplicatie 1 or 0 for the focused
    ''' IP, in one batch.
    ''' </summary>
    Private Sub mbtnAplicatiiSalvare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mbtnAplicatiiSalvare.Click
        'Se face salvarea lista aplicatii
        Dim ConnectionInstance As New SqlClient.SqlConnection(strConnect)
        Dim Cmd As SqlClient.SqlCommand
        Dim strUpdate As String = String.Empty
        Dim lstParametri As New List(Of SqlParameter)
        'Verificam daca exista mai mult de o aplicatie si formam query-ul
        'corespunzator
        If lstAplicatii.Items.Count > 1 Then
            'Contruim Query-ul
            Dim FlagCheck As Integer = 0

            'exista mai mult de o aplicatie
            'va trebui sa verificam fiecare aplicatie
            Dim objAplicatie As ListViewItem
            ' Added once before the loop because every statement in the batch refers to the same
            ' @IdIpAddress; adding it per row would repeat the name.
            lstParametri.Add(New SqlParameter("@IdIpAddress", lstIP.FocusedItem.SubItems(0).Text))
            For Each objAplicatie In lstAplicatii.Items

                'verificam daca aplicatia este bifata
                If objAplicatie.Checked Then
                    ' The flag is joined into the text rather than passed as a parameter; it can
                    ' only be 0 or 1.
                    FlagCheck = 1
                Else
                    FlagCheck = 0
                End If

                'Contruim Query-ul
                strUpdate = strUpdate & "update NomDrepturi set AfisareAplicatie = " & FlagCheck.ToString & " where IdAplicatie = @IdAplicatie" & objAplicatie.Index.ToString & " and IdIpAddress = @IdIpAddress"
                ' Parameter names carry the row index so they stay unique in the batch. For three
                ' rows with the second unchecked the text reads "... = 1 where IdAplicatie =
                ' @IdAplicatie0 ...; ... = 0 ... @IdAplicatie1 ...; ... = 1 ... @IdAplicatie2
                ' ...", with no separator after the last.
                lstParametri.Add(New SqlParameter("@IdAplicatie" & objAplicatie.Index.ToString, objAplicatie.SubItems(0).Text))

                'verificam sa vedem daca este ultima aplicatie
                If objAplicatie.Index < lstAplicatii.Items.Count - 1 Then
                    'Nu este; adaugam punct si virgula
                    strUpdate = strUpdate & "; "
                End If
            Next
        ElseIf lstAplicatii.Items.Count() = 1 Then
            'exista doar o aplicatie
            Dim FlagCheck As String = String.Empty

            'verificam daca aplicatia este bifata
            If lstAplicatii.Items(0).Checked Then
                FlagCheck = "1"
            Else
                FlagCheck = "0"
            End If

            'Construim Query-ul
            strUpdate = "update NomDrepturi set AfisareAplicatie = " & FlagCheck & " where IdAplicatie = @IdAplicatie and IdIpAddress = @IdIpAddress"
            lstParametri.Add(New SqlParameter("@IdAplicatie", lstAplicatii.FocusedItem.SubItems(0).Text))
            lstParametri.Add(New SqlParameter("@IdIpAddress", lstIP.FocusedItem.SubItems(0).Text))
        End If

        'Setam comanda
        Cmd = New SqlCommand(strUpdate, ConnectionInstance)
        ' With an empty list neither branch runs, the command text stays empty and ExecuteNonQuery
        ' throws; the catch below shows that message and ends the save.
        Cmd.Parameters.AddRange(lstParametri.ToArray())

        Try
            'Deschidem conexiune
            ConnectionInstance.Open()

            'Executam query
            Cmd.ExecuteNonQuery()

            'Inchidem conexiune
            ConnectionInstance.Close()
        Catch ex As Exception
            'Afisam mesajul de eroare
            MsgBox(ex.Message)
            ConnectionInstance.Close()
            Exit Sub
        End Try

        'Dezactivare buton salvare modif aplicatii
        mbtnAplicatiiSalvare.Enabled = False

        'Afisam mesaj de informare cu reusita
        MsgBox("Modificarile aplicatiilor au fost salvate!", MsgBoxStyle.Information)
    End Sub

    Private Sub mbtnIPSalvare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mbtnIPSalvare.Click
        'Se face salvarea lista adrese IP
        Dim ConnectionInstance As New SqlClient.SqlConnection(strConnect)
        Dim Cmd As SqlClient.SqlCommand
        Dim strUpdate As String = String.Empty
        Dim lstParametri As New List(Of SqlParameter)

        'Verificam daca exista mai mult de un IP si formam query-ul
        'corespunzator
        If lstIP.Items.Count > 1 Then
            'Exista mai mult de un IP
            'va trebui sa verificam fiecare IP
            Dim FlagCheck As Integer = 0

            Dim objIP As ListViewItem
            For Each objIP In lstIP.Items

                'verificam daca IP-ul este bifat
                If objIP.Checked Then
                    FlagCheck = 1
                Else
                    FlagCheck = 0
                End If

                'Contruim Query-ul
                strUpdate = strUpdate & "update AdreseIP set Activ = " & FlagCheck.ToString & " where IdAdresa = @IdAdresa" & objIP.Index.ToString
                lstParametri.Add(New SqlParameter("@IdAdresa" & objIP.Index.ToString, objIP.SubItems(0).Text))

                'verificam sa vedem daca este ultimul IP
                If objIP.Index < lstIP.Items.Count - 1 Then
                    'Nu este; adaugam punct si virgula
                    strUpdate = strUpdate & "; "
                End If
            Next
        ElseIf lstIP.Items.Count() = 1 Then
            'exista doar un IP
            Dim FlagCheck As String = String.Empty

            'verificam daca IP-ul este bifat
            If lstIP.Items(0).Checked Then
                FlagCheck = "1"
            Else
                FlagCheck = "0"
            End If

            'Construim Query-ul
            strUpdate = "update AdreseIP set Activ = " & FlagCheck & " where IdAdresa = @IdAdresa"
            lstParametri.Add(New SqlParameter("@IdAdresa", lstIP.FocusedItem.SubItems(0).Text))
        End If

        'Setam comanda
        Cmd = New SqlCommand(strUpdate, ConnectionInstance)
        Cmd.Parameters.AddRange(lstParametri.ToArray())

        Try
            'Deschidem conexiune
            ConnectionInstance.Open()

            'Executam query
            Cmd.ExecuteNonQuery()

            'Inchidem conexiune
            ConnectionInstance.Close()
        Catch ex As Exception
            'Afisam mesajul de eroare
            MsgBox(ex.Message)
            ConnectionInstance.Close()
            Exit Sub
        End Try

        'Dezactivare buton salvare modif IP
        mbtnIPSalvare.Enabled = False

        'Afisam mesaj de informare cu reusita
        MsgBox("Modificarile IP-urilor au fost salvate!", MsgBoxStyle.Information)
    End Sub

    Private Sub mbtnClientiAdaugare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mbtnClientiAdaugare.Click
        ' InputBox returns an empty string on Cancel. The single-space default lets OK on the
        ' untouched box be told apart from Cancel: "" ends silently, while a blank name gives the
        ' warning.
        Dim strDenumireClient As String = InputBox("Introduceti numele clientului", "Adaugare client", " ")
        Dim strQuery As String
        If strDenumireClient <> "" Then
            If strDenumireClient.Trim = "" Then
                MsgBox("Nu ati introdus numele clientului!", MsgBoxStyle.Exclamation)
            Else
                'Facem trim pe numele clientului
                strDenumireClient = strDenumireClient.Trim()
                Dim ConnectionInstance As New SqlClient.SqlConnection(strConnect)
                Dim Cmd As SqlClient.SqlCommand
                Dim myReader As SqlClient.SqlDataReader

                'Construim Query
                strQuery = "Select * from Clienti (nolock) where LOWER(Denumire) = @Denumire"

                Try
                    'Deschidem conexiune
                    ConnectionInstance.Open()

                    'Initializam comanda
                    Cmd = New SqlCommand(strQuery, ConnectionInstance)
                    ' Both sides are lowered, so the duplicate check ignores case: "Client A" is
                    ' found when "CLIENT A" exists.
                    Cmd.Parameters.AddWithValue("@Denumire", strDenumireClient.ToLower)

                    'Populam comanda cu DataReader
                    myReader = Cmd.ExecuteReader
                    ' The reader stays open for the existence check and is closed before the
                    ' insert, because the same connection runs the next command.
                    Cmd = Nothing

                    'Verificam existenta clientului
                    If myReader.HasRows = False Then
                        'Daca nu exista clientul
                        'il adaugam in nou in Db
                        myReader.Close()
                        'Contruim Query-ul
                        strQuery = "insert into Clienti (Denumire,IdUser,DataAct) Values('" & Escape(strDenumireClient) & "','1',getdate())"

                        'Setam comanda
                        Cmd = New SqlCommand(strQuery, ConnectionInstance)

                        'Executam comanda
                        Cmd.ExecuteNonQuery()
                        Cmd = Nothing
                    Else
                        'Afiseaza mesaj ca clientul exista si iese
                        MsgBox("Numele clientului exista deja in baza de date!", MsgBoxStyle.Exclamation)

                        ' Leaves before the list reload and the success message.
                        myReader.Close()
                        ConnectionInstance.Close()
                        Exit Sub
                    End If

                    'Inchidem conexiunea
                    ConnectionInstance.Close()
                Catch ex As Exception
                    'Afisam mesajul
                    MsgBox(ex.Message)
                    ConnectionInstance.Close()
                    Exit Sub
                End Try

                'Reincarcam lista de clienti
                lstClienti.Items.Clear()
                IncarcaListaClienti(lstClienti, ContextMenuClienti)

                'Mesaj de informare cu reusita
                MsgBox("Clientul a fost introdus cu succes!", MsgBoxStyle.Information)

                'Selectam ultimul client
                If lstClienti.Items.Count > 0 Then
                    ' Selects the last row of the reloaded list, focus first for the same reason
                    ' as in frmMain_Load.
                    lstClienti.Items(lstClienti.Items.Count() - 1).Focused = True
                    lstClienti.Items(lstClienti.Items.Count() - 1).Selected = True
                    mbtnIPAdaugare.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub mbtnIPAdaugare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mbtnIPAdaugare.Click
        ' The first column of the client list holds the numeric id; CLng throws if that text is
        ' not a number.
        Dim frmAdaugareIP As New frmAddIP(CLng(lstClienti.FocusedItem.SubItems(0).Text))
        frmAdaugareIP.ShowDialog()

        'Daca a fost adaugat un ip, lista de ip-uri trebuie sa 
        'fie reincarcata si afisata. Formularul este modal,
        'deci reincarcarea se face doar dupa inchiderea lui.
        If frmAdaugareIP.Cancel <> True Then
            IncarcaListaIP(lstIP, lstClienti.FocusedItem.SubItems(0).Text, ContextMenuIP)
            ' The reload leaves no IP focused; the first is selected again, as when a client is
            ' selected, so the lists below it follow.
            If lstIP.Items.Count > 0 Then
                lstIP.Items(0).Focused = True
                lstIP.Items(0).Selected = True
            End If

            'Mesaj de informare cu reusita
            MsgBox("Adresa IP a fost introdusa cu succes!", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub mbtnAplicatiiAdaugare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mbtnAplicatiiAdaugare.Click
        'In ideea ca pentru fiecare adresa ip se adauga mai multe aplicatii
        'in cazul de fata, vom lasa posibilitatea adaugarii a mai multor aplicatii pentru fiecare IP, dar
        'versiunea se va adauga pentru fiecare aplicatie diferita, avand posibilitatea stergerii aplicatiei
        'pentru un IP

        Dim arrAplicatii As New ArrayList()
        Dim objAplic As ListViewItem

        'Verificam daca exista mai mult de o aplicatie
        If lstAplicatii.Items.Count > 1 Then
            For Each objAplic In lstAplicatii.Items
                arrAplicatii.Add(objAplic.SubItems(0).Text)
            Next
        ElseIf lstAplicatii.Items.Count = 1 Then
            arrAplicatii.Add(lstAplicatii.Items(0).SubItems(0).Text)
        Else
            ' With no applications a single "0" is passed, so frmAplicatii always receives a
            ' non-empty list.
            arrAplicatii.Add("0")
        End If

        ' The second column of the client list is the client name, the same text
        ' ModificareClientToolStripMenuItem_Click edits.
        Dim frmAdaugareAplicatie As New frmAplicatii(lstClienti.FocusedItem.SubItems(1).Text, lstIP.FocusedItem.SubItems(0).Text, lstIP.FocusedItem.SubItems(1).Text, arrAplicatii)
        frmAdaugareAplicatie.ShowDialog()

        'Se reincarca lista de Aplicatii
        Call IncarcaListaAplicatii(lstAplicatii, lstIP.FocusedItem.SubItems(0).Text, ContextMenuAplicatii)

        If lstAplicatii.Items.Count > 0 Then
            ' Reselecting the first application reloads its versions through
            ' lstAplicatii_SelectedIndexChanged.
            lstAplicatii.Items(0).Focused = True
            lstAplicatii.Items(0).Selected = True
        End If
    End Sub

    Private Sub ModificareClientToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificareClientToolStripMenuItem.Click
        ' Cancel returns an empty string and skips the update. The comparison ignores case, so
        ' changing only letter case, such as "client a" to "Client A", is reported as no change
        ' and not saved. With no focused client, as on an empty list, there is nothing to rename.
        If lstClienti.FocusedItem Is Nothing Then Exit Sub
        Dim strDenumireClient As String = InputBox("Introduceti noul nume", "Modificare nume client", lstClienti.FocusedItem.SubItems(1).Text)
        If strDenumireClient <> "" Then
            If strDenumireClient.ToLower = lstClienti.FocusedItem.SubItems(1).Text.ToLower Then
                MsgBox("Nu ati modificat numele clientului!", MsgBoxStyle.Information)
            Else
                Dim objConnect As New SqlConnection(strConnect)
                Dim pQuery As String = "Update Clienti Set Denumire = @Denumire where IdClient = @IdClient"
                Dim strIdClient As String = lstClienti.FocusedItem.SubItems(0).Text
                Dim objCmd As SqlCommand

                Try
                    objConnect.Open()

                    objCmd = New SqlCommand(pQuery, objConnect)
                    objCmd.Parameters.AddWithValue("@Denumire", strDenumireClient)
                    objCmd.Parameters.AddWithValue("@IdClient", strIdClient)

                    objCmd.ExecuteNonQuery()

                    objConnect.Close()

                    'Reincarcam lista de clienti
                    IncarcaListaClienti(lstClienti, ContextMenuClienti)
                    ' The reload leaves no client focused; the renamed one is focused and selected
                    ' again, since the other lists and buttons read the focused client.
                    Dim objClient As ListViewItem
                    For Each objClient In lstClienti.Items
                        If objClient.Text = strIdClient Then
                            objClient.Focused = True
                            objClient.Selected = True
                        End If
                    Next

                    MsgBox("Numele clientului a fost modificat cu succes!", MsgBoxStyle.Information)

                Catch ex As Exception
                    MsgBox(ex.Message)
                    objConnect.Close()
                End Try
            End If
        End If
    End Sub

    Private Sub LogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogToolStripMenuItem.Click
        frmLog.ShowDialog()
    End Sub

    Private Sub ComentariiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComentariiToolStripMenuItem.Click
        ' Cancel returns an empty string and leaves the comment as it is. The comment belongs to the
        ' version, in the field CO_GetVersiuni returns as Comentarii. With no focused version, such
        ' as right after a reload, there is nothing to comment.
        If lstVersiuni.FocusedItem Is Nothing Then Exit Sub
        Dim strComentarii As String = InputBox("Introduceti comentariile", "Comentarii versiune", lstVersiuni.FocusedItem.SubItems(4).Text)
        If strComentarii <> "" Then
            Dim objConnect As New SqlConnection(strConnect)
            Dim pQuery As String = "Update Versiuni Set Comentarii = @Comentarii where IdVersiune = @IdVersiune"
            Dim objCmd As SqlCommand

            Try
                objConnect.Open()

                objCmd = New SqlCommand(pQuery, objConnect)
                objCmd.Parameters.AddWithValue("@Comentarii", strComentarii)
                objCmd.Parameters.AddWithValue("@IdVersiune", lstVersiuni.FocusedItem.SubItems(0).Text)

                objCmd.ExecuteNonQuery()

                objConnect.Close()

                'Reincarcam lista versiunilor
                IncarcaListaVersiuni(lstVersiuni, lstAplicatii.FocusedItem.SubItems(0).Text, lstIP.FocusedItem.SubItems(0).Text, ContextMenuVersiuni)
            Catch ex As Exception
                MsgBox(ex.Message)
                objConnect.Close()
            End Try
        End If
    End Sub

    Private Sub InchidereToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InchidereToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AplicatiiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AplicatiiToolStripMenuItem.Click
        frmSetariAplicatii.ShowDialog()
    End Sub
End Class
