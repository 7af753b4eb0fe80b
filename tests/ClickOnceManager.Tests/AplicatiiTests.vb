''' <summary>
''' Granting an application to an IP in frmAplicatii, and saving which applications
''' are shown.
''' </summary>
Public Class AplicatiiTests

    <Fact>
    Public Sub AdaugareAplicatieGrantsTheHighestVersionOfAnApplicationNotYetGranted()
        Dim k = Exemplu()
        Dim stocuri As Integer = Insert("Aplicatii", "IdAplicatie", "Aplicatie", "Stocuri")
        Dim highest As Integer = Insert("Versiuni", "IdVersiune", "IdAplicatie, Versiune", stocuri, "2.1.0.0")
        Insert("Versiuni", "IdVersiune", "IdAplicatie, Versiune", stocuri, "2.0.0.9")
        Dim seen As New List(Of String)
        Using main As Form = Start(), d As New Dialogs(Sub(f)
                                                           ' The answer runs inside the add dialog: it reads
                                                           ' the client and IP labels, then the combo's
                                                           ' Denumire texts, which hold the placeholder ----
                                                           ' and Stocuri but not Facturare, already granted to
                                                           ' this IP.
                                                           seen.AddRange({Find(f, "lblNumeClient").Text, Find(f, "lblAdresaIP").Text})
                                                           seen.AddRange(Texts(Find(f, "cboAplicatii")))
                                                           ' Saving while the placeholder is still chosen must
                                                           ' leave the dialog open, recorded as Visible being
                                                           ' True, before Stocuri is picked and saved.
                                                           Click(f, "btnSalvare")
                                                           seen.Add(f.Visible)
                                                           CType(Find(f, "cboAplicatii"), ComboBox).SelectedValue = stocuri
                                                           Click(f, "btnSalvare")
                                                       End Sub)
            Click(main, "mbtnAplicatiiAdaugare")
            Assert.Equal({"Adaugare aplicatii pentru clientul: Alfa", "Adresa IP : 192.168.1.20", "----", "Stocuri", "True"}, seen)
            ' The new grant starts hidden with AfisareAplicatie 0, and the main list then shows
            ' both applications of the IP.
            Assert.Equal({k("IP"), stocuri, highest, 0}, Sql("select IdIpAddress, IdAplicatie, IdVersiuneApp, AfisareAplicatie from NomDrepturi where IdAplicatie = @p0", stocuri).Rows(0).ItemArray)
            Assert.Equal({k("Facturare") & "|Facturare", stocuri & "|Stocuri"}, Rows(Find(main, "lstAplicatii")))
        End Using
    End Sub

    <Fact>
    Public Sub SalvareModificariWritesAfisareAplicatieForEveryApplicationOfTheIP()
        Dim k = Exemplu()
        Dim stocuri As Integer = Insert("Aplicatii", "IdAplicatie", "Aplicatie", "Stocuri")
        Insert("NomDrepturi", "IdDrept", "IdIpAddress, IdAplicatie, AfisareAplicatie", k("IP"), stocuri, 0)
        Dim ip2 As Integer = Insert("AdreseIP", "IdAdresa", "Adresa, IdPartener, IdLocatie, Activ", "10.0.0.7", k("Alfa"), Insert("Locatii", "IdLocatie", "Denumire", "Zona"), 0)
        Insert("NomDrepturi", "IdDrept", "IdIpAddress, IdAplicatie, AfisareAplicatie", ip2, stocuri, 1)
        Dim beta As Integer = Insert("Clienti", "IdClient", "Denumire", "Beta")
        Using main As Form = Start(), d As New Dialogs()
            Dim aplicatii As Control = Find(main, "lstAplicatii")
            Row(aplicatii, k("Facturare")).Checked = False
            Row(aplicatii, stocuri).Checked = True
            Click(main, "mbtnAplicatiiSalvare")
            Assert.Equal({0, 1, 1}, Column("NomDrepturi", "AfisareAplicatie", "IdDrept"))

            Choose(Row(Find(main, "lstIP"), ip2))
            Row(aplicatii, stocuri).Checked = False
            Click(main, "mbtnAplicatiiSalvare")
            Assert.Equal({0, 1, 0}, Column("NomDrepturi", "AfisareAplicatie", "IdDrept"))
            Assert.Equal({"Modificarile aplicatiilor au fost salvate!", "Modificarile aplicatiilor au fost salvate!"}, d.Shown)

            Row(aplicatii, stocuri).Checked = True
            Choose(Row(Find(main, "lstClienti"), beta))
            Click(main, "mbtnAplicatiiSalvare")
            ' With Beta chosen, whose IP list is empty, saving shows exactly one more window and
            ' the save button is enabled afterwards.
            Assert.Equal(3, d.Shown.Count)
            Assert.True(CType(Find(main, "tsAplicatii"), ToolStrip).Items("mbtnAplicatiiSalvare").Enabled)
        End Using
    End Sub

End Class
