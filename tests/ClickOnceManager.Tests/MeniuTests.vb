''' <summary>
''' From the main menu: the log, closing the program and the applications' settings.
''' </summary>
Public Class MeniuTests

    ''' <summary>
    ''' The 1000 bulk rows plus the newest one make 1001, so the 1000 listed run from newest down to
    ''' newest-999, which drops the oldest bulk row.
    ''' </summary>
    <Fact>
    Public Sub LogShowsTheNewest1000RowsLocatedAndReloads()
        Exemplu()
        Sql(String.Concat(Enumerable.Repeat("insert into LOG (AdresaIP, Status) values ('10.9.9.9', 'Refuzat');", 1000)))
        Dim newest As Integer = Insert("LOG", "IdLog", "AdresaIP, Initiator, Status", " 192.168.1.20 ", "ion", "OK")
        Dim seen As New List(Of String)
        Using main As Form = Start(), d As New Dialogs(Sub(f)
                                                           Dim log As Control = Find(f, "lstLog")
                                                           ' Row 0 shows the newest entry, its address with
                                                           ' spaces still matched to Alfa - Sediu, while
                                                           ' unmatched addresses read Necunoscuta.
                                                           seen.AddRange({Rows(log).Length, Rows(log)(0), Rows(log)(999)})
                                                           Insert("LOG", "IdLog", "AdresaIP", "10.9.9.8")
                                                           ' Both the button and the menu item reload the log:
                                                           ' each new row comes first and the count stays
                                                           ' capped at 1000.
                                                           Click(f, "btnUpdateLog")
                                                           seen.Add(Rows(log)(0))
                                                           Insert("LOG", "IdLog", "AdresaIP", "10.9.9.7")
                                                           Click(f, "UpdateLogToolStripMenuItem")
                                                           seen.AddRange({Rows(log).Length, Rows(log)(0)})
                                                           ' With no row focused, the first SelectareIP opens
                                                           ' nothing; focusing row 2, the newest OK entry after
                                                           ' two reloads, opens an InputBox holding its
                                                           ' address, which the Cancelled answer closes.
                                                           Click(f, "SelectareIPToolStripMenuItem")
                                                           CType(log, ListView).Items(2).Focused = True
                                                           Click(f, "SelectareIPToolStripMenuItem")
                                                           Click(f, "btnInchide")
                                                           seen.Add(f.Visible)
                                                       End Sub, Dialogs.Cancelled)
            Click(main, "LogToolStripMenuItem")
            Assert.Equal({"1000", newest & "| 192.168.1.20 |Alfa - Sediu|ion|||OK|", newest - 999 & "|10.9.9.9|Necunoscuta||||Refuzat|",
                          newest + 1 & "|10.9.9.8|Necunoscuta|||||", "1000", newest + 2 & "|10.9.9.7|Necunoscuta|||||", "False"}, seen)
            Assert.Equal({" 192.168.1.20 "}, d.Shown)
        End Using
    End Sub

    ''' <summary>
    ''' Inchidere disposes the main form rather than only hiding it.
    ''' </summary>
    <Fact>
    Public Sub InchidereClosesTheMainWindow()
        Reset()
        Using main As Form = Start()
            Click(main, "InchidereToolStripMenuItem")
            Assert.True(main.IsDisposed)
        End Using
    End Sub

    ''' <summary>
    ''' The settings form is recognised by its two lists with check boxes, and the answer closes it.
    ''' </summary>
    <Fact>
    Public Sub SetariAplicatiiOpensTheApplicationsSettings()
        Reset()
        Dim lists As Integer
        Using main As Form = Start(), d As New Dialogs(Sub(f)
                                                           lists = f.Controls.OfType(Of ListView)().Count(Function(l) l.CheckBoxes)
                                                           f.Close()
                                                       End Sub)
            Click(main, "AplicatiiToolStripMenuItem")
            Assert.Equal(2, lists)
        End Using
    End Sub

End Class
