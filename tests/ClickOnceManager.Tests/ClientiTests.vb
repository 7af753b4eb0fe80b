''' <summary>
''' Jobs 1 to 3: the start, adding and renaming a client.
''' </summary>
Public Class ClientiTests

    <Fact>
    Public Sub StartListsTheFirstClientsIPsApplicationsAndVersions()
        Reset()
        Insert("Clienti", "IdClient", "Denumire", "Beta")
        Dim alfa As Integer = Insert("Clienti", "IdClient", "Denumire", "Alfa")
        Dim sediu As Integer = Insert("Locatii", "IdLocatie", "Denumire", "Sediu")
        Dim ip1 As Integer = Insert("AdreseIP", "IdAdresa", "Adresa, IdPartener, IdLocatie, Activ", "192.168.1.20", alfa, sediu, 1)
        Insert("AdreseIP", "IdAdresa", "Adresa, IdPartener, IdLocatie, Activ", "10.0.0.7", alfa, sediu, 0)
        Dim app As Integer = Insert("Aplicatii", "IdAplicatie", "Aplicatie", "Facturare")
        Dim v1 As Integer = Insert("Versiuni", "IdVersiune", "IdAplicatie, Versiune, Comentarii", app, "1.0.0.1", "prima")
        Dim v2 As Integer = Insert("Versiuni", "IdVersiune", "IdAplicatie, Versiune", app, "1.0.0.2")
        Insert("NomDrepturi", "IdDrept", "IdIpAddress, IdAplicatie, IdVersiuneApp, AfisareAplicatie", ip1, app, v2, 1)

        Using main As Form = Start()
            Assert.Equal("Manager versiuni", main.Text)
            Dim clienti As ListView = Find(main, "lstClienti")
            Assert.Equal({alfa & "|Alfa", alfa - 1 & "|Beta"}, Rows(clienti))
            Assert.True(clienti.Items(0).Selected)
            Dim ips As ListView = Find(main, "lstIP")
            Assert.Equal({"Acces / Id IP", "Adresa IP", "Locatie"}, ips.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
            Assert.Equal({True, False}, ips.Items.Cast(Of ListViewItem)().Select(Function(i) i.Checked))
            Assert.True(ips.Items(0).Selected)
            Dim aplicatii As ListView = Find(main, "lstAplicatii")
            Assert.Equal({app & "|Facturare"}, Rows(aplicatii))
            Assert.True(aplicatii.Items(0).Checked)
            Dim versiuni As ListView = Find(main, "lstVersiuni")
            Assert.Equal({v1 & "|1.0.0.1|0|0|prima", v2 & "|1.0.0.2|0|0|"}, Rows(versiuni))
            Assert.Equal({False, True}, versiuni.Items.Cast(Of ListViewItem)().Select(Function(i) i.Checked))
        End Using
    End Sub

End Class
