''' <summary>
''' The start, adding a client and renaming one.
''' </summary>
Public Class ClientiTests

    ''' <summary>
    ''' Keys follow insertion (Alfa n, Gamma n+1, beta n+2), yet the list reads Alfa, beta, Gamma:
    ''' it is ordered by name regardless of case, and its first row is selected.
    ''' </summary>
    <Fact>
    Public Sub StartSelectsTheFirstClientAndListsItsIPsApplicationsAndVersions()
        Dim k = Exemplu()
        Insert("Clienti", "IdClient", "Denumire", "Gamma")
        Insert("Clienti", "IdClient", "Denumire", "beta")
        ' The second address, inactive and at Depozit, is expected first in lstIP, unchecked and
        ' selected; it has no grants, so lstAplicatii stays empty.
        Dim ip2 As Integer = Insert("AdreseIP", "IdAdresa", "Adresa, IdPartener, IdLocatie, Activ", "10.0.0.7", k("Alfa"), Insert("Locatii", "IdLocatie", "Denumire", "Depozit"), 0)

        Using main As Form = Start()
            Assert.Equal("Manager versiuni", main.Text)
            Dim clienti As ListView = Find(main, "lstClienti")
            Assert.Equal({k("Alfa") & "|Alfa", k("Alfa") + 2 & "|beta", k("Alfa") + 1 & "|Gamma"}, Rows(clienti))
            Assert.True(clienti.Items(0).Selected)
            Dim ips As ListView = Find(main, "lstIP")
            Assert.Equal({"Acces / Id IP", "Adresa IP", "Locatie"}, ips.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
            Assert.Equal({ip2 & "|10.0.0.7|Depozit", k("IP") & "|192.168.1.20|Sediu"}, Rows(ips))
            Assert.Equal({False, True}, Checked(ips))
            Assert.True(ips.Items(0).Selected)
            Assert.Empty(Rows(Find(main, "lstAplicatii")))

            Choose(ips.Items(1))
            Dim aplicatii As ListView = Find(main, "lstAplicatii")
            Assert.Equal({k("Facturare") & "|Facturare"}, Rows(aplicatii))
            Assert.True(aplicatii.Items(0).Checked AndAlso aplicatii.Items(0).Selected)
            Dim versiuni As ListView = Find(main, "lstVersiuni")
            Assert.Equal({k("2.0") & "|2.0.0.0|0|0|", k("1.0") & "|1.0.0.0|0|0|prima"}, Rows(versiuni))
            Assert.Equal({False, True}, Checked(versiuni))
        End Using
    End Sub

    ''' <summary>
    ''' With no client, Adaugare IP starts disabled; the rename is clicked before the add, and only
    ''' the successful add turns the button on.
    ''' </summary>
    <Fact>
    Public Sub StartWithNoClientDisablesAdaugareIPUntilOneIsAdded()
        Reset()
        Using main As Form = Start(), d As New Dialogs(Dialogs.Typed("Alfa"))
            Assert.Empty(Rows(Find(main, "lstClienti")))
            Dim adaugareIP As ToolStripItem = CType(Find(main, "tsIP"), ToolStrip).Items("mbtnIPAdaugare")
            Assert.False(adaugareIP.Enabled)
            Click(main, "ModificareClientToolStripMenuItem")
            Click(main, "mbtnClientiAdaugare")
            Assert.True(adaugareIP.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Dialogs records an InputBox's text before answering, so the lone space in Shown is the
    ''' prompt's starting text; the saved name is trimmed, keeps its apostrophe, and becomes the
    ''' selected last row.
    ''' </summary>
    <Fact>
    Public Sub AdaugareClientSavesTheNameReloadsAndSelectsTheLastRow()
        Reset()
        Insert("Clienti", "IdClient", "Denumire", "Alfa")
        Using main As Form = Start(), d As New Dialogs(Dialogs.Typed("  Zeta D'Arc  "))
            Click(main, "mbtnClientiAdaugare")
            Assert.Equal({" ", "Clientul a fost introdus cu succes!"}, d.Shown)
            Assert.Equal({"Alfa", "Zeta D'Arc"}, Column("Clienti", "Denumire", "IdClient"))
            Dim clienti As ListView = Find(main, "lstClienti")
            Assert.Equal("Zeta D'Arc", clienti.Items(1).SubItems(1).Text)
            Assert.True(clienti.Items(1).Selected)
        End Using
    End Sub

    ''' <summary>
    ''' The answers are used in order: cancelling shows nothing more, while a blank name and a name
    ''' differing only in case, Ș included, are refused with their messages, and none of them adds a
    ''' row.
    ''' </summary>
    <Fact>
    Public Sub AdaugareClientRefusesCancelEmptyAndExistingNames()
        Reset()
        Insert("Clienti", "IdClient", "Denumire", "Ștefan Impex")
        Using main As Form = Start(), d As New Dialogs(Dialogs.Cancelled, Dialogs.Typed(" "), Dialogs.Typed("ȘTEFAN IMPEX"), Dialogs.Typed("Beta"))
            Click(main, "mbtnClientiAdaugare")
            Click(main, "mbtnClientiAdaugare")
            Click(main, "mbtnClientiAdaugare")
            Assert.Equal({" ", " ", "Nu ati introdus numele clientului!", " ", "Numele clientului exista deja in baza de date!"}, d.Shown)
            Assert.Equal({"Ștefan Impex"}, Column("Clienti", "Denumire", "IdClient"))

            ' Beta, the last answer, is typed while the server is unreachable; no success message
            ' appears and the table still holds one name.
            Assert.DoesNotContain("Clientul a fost introdus cu succes!", Unreachable(d, Sub() Click(main, "mbtnClientiAdaugare")))
            Assert.Equal({"Ștefan Impex"}, Column("Clienti", "Denumire", "IdClient"))
        End Using
    End Sub

    ''' <summary>
    ''' The InputBox starts with the current name. ALFA counts as no change and is refused, while
    ''' Alfa Nou is saved and the renamed row stays selected.
    ''' </summary>
    <Fact>
    Public Sub ModificareRenamesTheClientUnlessOnlyTheCaseChanges()
        Dim k = Exemplu()
        Using main As Form = Start(), d As New Dialogs(Dialogs.Typed("ALFA"), Dialogs.Typed("Alfa Nou"))
            Click(main, "ModificareClientToolStripMenuItem")
            Assert.Equal({"Alfa"}, Column("Clienti", "Denumire", "IdClient"))
            Click(main, "ModificareClientToolStripMenuItem")
            Assert.Equal({"Alfa", "Nu ati modificat numele clientului!", "Alfa", "Numele clientului a fost modificat cu succes!"}, d.Shown)
            Assert.Equal({"Alfa Nou"}, Column("Clienti", "Denumire", "IdClient"))
            Assert.Equal({k("Alfa") & "|Alfa Nou"}, Rows(Find(main, "lstClienti")))
            Assert.True(CType(Find(main, "lstClienti"), ListView).Items(0).Selected)
        End Using
    End Sub

End Class
