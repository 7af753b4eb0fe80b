''' <summary>
''' The versions list with what the deployment manifests say, choosing the version
''' and commenting one.
''' </summary>
Public Class VersiuniTests

    ''' <summary>
    ''' Cale is relative to the DeploymentShare setting; version 2.0 points to a written manifest,
    ''' version 1.0 to a file that does not exist.
    ''' </summary>
    <Fact>
    Public Sub VersionsShowTheDateAndVersionOfTheirManifestOrZeroWhereItIsMissing()
        Dim k = Exemplu()
        Dim folder As String = IO.Path.Combine(ConfigurationManager.AppSettings("DeploymentShare"), "Facturare")
        Dim written As New Date(2024, 5, 6, 7, 8, 9)
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "Facturare_2_0_0_0.application"),
            "<asmv1:assembly manifestVersion=""1.0"" xmlns:asmv1=""urn:schemas-microsoft-com:asm.v1"" xmlns=""urn:schemas-microsoft-com:asm.v2"">" &
            "<assemblyIdentity name=""Facturare.application"" version=""2.0.0.7"" xmlns=""urn:schemas-microsoft-com:asm.v1"" /><deployment install=""true"" /></asmv1:assembly>")
        IO.File.SetLastWriteTime(IO.Path.Combine(folder, "Facturare_2_0_0_0.application"), written)
        Sql("update Versiuni set Cale = @p0 where IdVersiune = @p1; update Versiuni set Cale = @p2 where IdVersiune = @p3", "Facturare\Facturare_2_0_0_0.application", k("2.0"), "Facturare\Lipsa.application", k("1.0"))
        Using main As Form = Start()
            Assert.Equal({k("2.0") & "|2.0.0.0|" & CStr(written) & "|2.0.0.7|", k("1.0") & "|1.0.0.0|0|0|prima"}, Rows(Find(main, "lstVersiuni")))
        End Using
    End Sub

    ''' <summary>
    ''' Checking 2.0 clears 1.0, so at most one version is checked, and saving writes its key to the
    ''' grant.
    ''' </summary>
    <Fact>
    Public Sub CheckingAVersionUnchecksTheOthersAndSalvareWritesItOrAsksForOne()
        Dim k = Exemplu()
        Using main As Form = Start(), d As New Dialogs()
            Dim versiuni As Control = Find(main, "lstVersiuni")
            Row(versiuni, k("2.0")).Checked = True
            Assert.Equal({True, False}, Checked(versiuni))
            Click(main, "mbtnVersiuniSalvare")
            Assert.Equal({k("2.0")}, Column("NomDrepturi", "IdVersiuneApp", "IdDrept"))

            ' With no version checked, saving asks for one and leaves the stored key as it was.
            Row(versiuni, k("2.0")).Checked = False
            Click(main, "mbtnVersiuniSalvare")
            Assert.Equal({k("2.0")}, Column("NomDrepturi", "IdVersiuneApp", "IdDrept"))
            Assert.Equal({"Noua versiune a fost salvata!", "Trebuie bifata cel putin o versiune!"}, d.Shown)

            Row(versiuni, k("1.0")).Checked = True
            ' When the server cannot be reached, no confirmation appears and the save button is
            ' enabled afterwards.
            Assert.DoesNotContain("Noua versiune a fost salvata!", Unreachable(d, Sub() Click(main, "mbtnVersiuniSalvare")))
            Assert.True(CType(Find(main, "tsVersiuni"), ToolStrip).Items("mbtnVersiuniSalvare").Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Comentarii acts on the focused row; its InputBox starts with the current comment prima, so
    ''' cancelling changes nothing.
    ''' </summary>
    <Fact>
    Public Sub ComentariiSavesTheVersionsCommentUnlessCancelled()
        Dim k = Exemplu()
        Using main As Form = Start(), d As New Dialogs(Dialogs.Cancelled, Dialogs.Typed("a doua"))
            Dim versiuni As Control = Find(main, "lstVersiuni")
            Row(versiuni, k("1.0")).Focused = True
            Click(main, "ComentariiToolStripMenuItem")
            Assert.Equal({DBNull.Value, "prima"}, Column("Versiuni", "Comentarii", "IdVersiune"))
            Click(main, "ComentariiToolStripMenuItem")
            Assert.Equal({"prima", "prima"}, d.Shown)
            ' Typing a doua writes only version 1.0's comment and updates the list's fifth cell.
            Assert.Equal({DBNull.Value, "a doua"}, Column("Versiuni", "Comentarii", "IdVersiune"))
            Assert.Equal("a doua", Row(versiuni, k("1.0")).SubItems(4).Text)
            ' The focus is not set again after the save, and this click opens no window, so Shown
            ' stays at two.
            Click(main, "ComentariiToolStripMenuItem")
            Assert.Equal(2, d.Shown.Count)
        End Using
    End Sub

End Class
