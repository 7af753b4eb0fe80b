''' <summary>
''' Adding an IP address and a location in frmAddIP, and saving the IPs' access.
''' </summary>
Public Class AdreseIPTests

    <Fact>
    Public Sub AdaugareIPChecksAddressAndLocationThenSavesItInactiveForTheClient()
        Dim k = Exemplu()
        Using main As Form = Start(), d As New Dialogs(Sub(f)
                                                           Dim ip As Control = Find(f, "txtIPAddress")
                                                           Click(f, "btnSalvare")
                                                           ip.Text = "300.1.1.1"
                                                           Click(f, "btnSalvare")
                                                           ip.Text = "10.1.2"
                                                           Click(f, "btnSalvare")
                                                           ip.Text = "10.1.2.3"
                                                           Click(f, "btnSalvare")
                                                           CType(Find(f, "cboLocatii"), ComboBox).SelectedValue = k("Sediu")
                                                           ip.Text = "192.168.1.20"
                                                           Click(f, "btnSalvare")
                                                           ip.Text = " 10.1.2.3 "
                                                           Click(f, "btnSalvare")
                                                       End Sub)
            Click(main, "mbtnIPAdaugare")
            Assert.Equal({"Nu ati introdus adresa IP!", "Adresa IP nu este valida!", "Adresa IP nu este valida!", "Nu ati selectat locatia!", "Adresa IP exista deja in baza de date!", "Adresa IP a fost introdusa cu succes!"}, d.Shown)
            Dim saved As DataRow = Sql("select IdAdresa, IdPartener, IdLocatie, Activ, Extern from AdreseIP where Adresa = '10.1.2.3'").Rows(0)
            ' saved(0) is compared with itself, so only client, location, Activ = 0 and Extern = 1
            ' are really checked.
            Assert.Equal({saved(0), k("Alfa"), k("Sediu"), 0, 1}, saved.ItemArray)
            ' Rows of lstIP read as id|address|location, and the new address must be listed and
            ' selected.
            Assert.Contains(saved(0) & "|10.1.2.3|Sediu", Rows(Find(main, "lstIP")))
            Assert.True(CType(Find(main, "lstIP"), ListView).Items(0).Selected)
        End Using
    End Sub

    <Fact>
    Public Sub LocatieNouaRefusesEmptyAndKnownNamesAndAnulareSavesNoAddress()
        Exemplu()
        Insert("Locatii", "IdLocatie", "Denumire", "Șantier")
        Dim combo As String() = Nothing
        Using main As Form = Start(), d As New Dialogs(Sub(f)
                                                           Click(f, "btnLocatieNoua")
                                                           Click(f, "btnLocatieNoua")
                                                           Click(f, "btnLocatieNoua")
                                                           combo = Texts(Find(f, "cboLocatii"))
                                                           Find(f, "txtIPAddress").Text = "10.1.2.3"
                                                           Click(f, "btnAnulare")
                                                       End Sub, Dialogs.Typed(" "), Dialogs.Typed("ȘANTIER"), Dialogs.Typed(" depozit "))
            Click(main, "mbtnIPAdaugare")
            Assert.Equal({" ", "Nu ati introdus locatia!", " ", "Locatia exista deja in baza de date!", " "}, d.Shown)
            ' After the placeholder, the combo lists locations in descending IdLocatie order,
            ' while the table order below is ascending.
            Assert.Equal({"----", "depozit", "Șantier", "Sediu"}, combo)
            Assert.Equal({"Sediu", "Șantier", "depozit"}, Column("Locatii", "Denumire", "IdLocatie"))
            ' Cancel after typing an address leaves only Exemplu's address in the table.
            Assert.Equal({"192.168.1.20"}, Column("AdreseIP", "Adresa", "IdAdresa"))
        End Using
    End Sub

    <Fact>
    Public Sub SalvareModificariWritesActivForEveryIPOfTheClient()
        Dim k = Exemplu()
        Dim ip2 As Integer = Insert("AdreseIP", "IdAdresa", "Adresa, IdPartener, IdLocatie, Activ", "10.0.0.7", k("Alfa"), k("Sediu"), 0)
        Dim ip3 As Integer = Insert("AdreseIP", "IdAdresa", "Adresa, IdPartener, IdLocatie, Activ", "10.0.0.8", Insert("Clienti", "IdClient", "Denumire", "Beta"), k("Sediu"), 0)
        Using main As Form = Start(), d As New Dialogs()
            Dim ips As Control = Find(main, "lstIP")
            Row(ips, k("IP")).Checked = False
            Row(ips, ip2).Checked = True
            Click(main, "mbtnIPSalvare")
            Assert.Equal({0, 1, 0}, Column("AdreseIP", "Activ", "IdAdresa"))

            ' Selecting the second client, Beta, leaves Alfa's saved values untouched when Beta's
            ' address is activated.
            Choose(CType(Find(main, "lstClienti"), ListView).Items(1))
            Row(ips, ip3).Checked = True
            Click(main, "mbtnIPSalvare")
            Assert.Equal({0, 1, 1}, Column("AdreseIP", "Activ", "IdAdresa"))
            Assert.Equal({"Modificarile IP-urilor au fost salvate!", "Modificarile IP-urilor au fost salvate!"}, d.Shown)

            Row(ips, ip3).Checked = False
            ' With ip3 unchecked again, the click must not report success, and the Save button
            ' must still be enabled afterwards.
            Assert.DoesNotContain("Modificarile IP-urilor au fost salvate!", Unreachable(d, Sub() Click(main, "mbtnIPSalvare")))
            Assert.True(CType(Find(main, "tsIP"), ToolStrip).Items("mbtnIPSalvare").Enabled)
        End Using
    End Sub

End Class
