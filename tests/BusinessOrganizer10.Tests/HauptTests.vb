''' <summary>
''' Checks the main window from start to shutdown. Each test gets a main window on a fresh data
''' folder, then puts rows straight into the program's shared address and task tables. Neustart then
''' closes the window and opens it again on the same folder, so those rows are written to the files
''' and read back. Dialogs opened from menus are driven by queuing answers with Beantworte before
''' the click and checking them with AlleBeantwortet afterwards. The tests cover folder creation,
''' loading, the one-time task reminder, the panel layout chosen in the view dialog and what closing
''' through the menu saves.
''' </summary>
Public Class HauptTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this initializer runs once per test: it closes
    ''' any windows left open and starts on an empty temporary folder.
    ''' </summary>
    Private Haupt As frmHaupt = Starte()

    ''' <summary>Adds an address row as the entry dialog does and marks the book changed.</summary>
    Private Sub Adresse(ByVal ID As String, ByVal Name As String, ByVal Vorname As String)
        ' One value for each of the fourteen columns of the address table, with only ID, date,
        ' name and first name filled. The grid reads such a row back through Zeilen as
        ' "1||Meier|Anna||".
        TabelleAdressbuch.Rows.Add(ID, CStr(Today), Name, Vorname, "", "", "", "", "", "", "", "", "", "")
        AdressBuchAenderung = True
    End Sub

    Private Sub Aufgabe(ByVal Thema As String, ByVal Erinnerung As Integer, ByVal Termin As Date)
        ' The ID is the row count plus one, so the first task gets "1", which the "1|Steuer" check
        ' relies on. Unlike Adresse, no change flag is set.
        TabelleAufgabenAktiv.Rows.Add(CStr(TabelleAufgabenAktiv.Rows.Count + 1), Today, Thema, "Details " & Thema, CStr(Erinnerung), Termin, False, False)
    End Sub

    Private Function Erinnerung() As frmAufgabenErinnerung
        ' Returns Nothing while no reminder is open. SingleOrDefault throws if two are open, so
        ' each check also means at most one is shown.
        Return Application.OpenForms.OfType(Of frmAufgabenErinnerung).SingleOrDefault()
    End Function

    <Fact>
    Public Sub Start_MitLeeremOrdner_LegtDieOrdnerAn()
        For Each Ordner In {"Preferences", "Contacts", "Tasks"}
            Assert.True(Directory.Exists(HomePfad & Ordner), Ordner)
        Next
        Assert.Empty(Haupt.grdAdressBuch.Rows)
        Assert.Empty(Haupt.grdAufgaben.Rows)
        Assert.Null(Erinnerung())
    End Sub

    <Fact>
    Public Sub Start_ZeigtGespeicherteAdressenUndAufgaben()
        Adresse("1", "Meier", "Anna")
        Adresse("2", "Huber", "Bernd")
        Aufgabe("Steuer", 0, #5/5/2027#)
        ' Closing writes the tables and Starte reads them back from the same HomePfad, so the
        ' checks below see the loaded state; the addresses are sorted before comparing because no
        ' grid order is set.
        Haupt = Neustart(Haupt)
        Assert.Equal({"1||Meier|Anna||", "2||Huber|Bernd||"}, Zeilen(Haupt.grdAdressBuch).OrderBy(Function(z) z))
        Assert.Equal("1|Steuer", String.Join("|", Zeilen(Haupt.grdAufgaben)(0).Split("|"c).Take(2)))
        Assert.Same(Haupt.splHaupt.Panel1, Haupt.grdAdressBuch.Parent)
        Assert.Same(Haupt.splHaupt.Panel2, Haupt.grdAufgaben.Parent)
    End Sub

    <Fact>
    Public Sub Erinnerung_FaelligeAufgabeNurEinmal()
        ' Reminder values against due dates: 3 with today and noon today, 2 with tomorrow, 1 with
        ' thirty days ahead, and 0 with today. Only the first three are expected in the reminder,
        ' so 0 gets none even when the task is due.
        Aufgabe("Heute", 3, Today)
        Aufgabe("Mittags", 3, Today.AddHours(12))
        Aufgabe("Morgen", 2, Today.AddDays(1))
        Aufgabe("Spaeter", 1, Today.AddDays(30))
        Aufgabe("Keine", 0, Today)
        Haupt = Neustart(Haupt)
        Dim Text As String = Erinnerung().txtAufgaben.Text
        Assert.Contains("Heute", Text)
        Assert.Contains("Mittags", Text)
        Assert.Contains("Morgen", Text)
        Assert.DoesNotContain("Spaeter", Text)
        Assert.DoesNotContain("Keine", Text)
        ' A second start on the same data opens no reminder, so a due task is reminded only once.
        Haupt = Neustart(Haupt)
        Assert.Null(Erinnerung())
    End Sub

    <Fact>
    Public Sub AnsichtAnpassen_TauschtDieSeiten()
        ' The answer is queued before the menu click because the timer hands it to the dialog as
        ' soon as the modal window appears. Each radio click is checked to enable the next choice.
        Beantworte(Fenster(Of frmAnsicht)(Sub(v)
                                              v.rdbUebersichtRechts.PerformClick()
                                              Assert.True(v.rdbAufgabenLinks.Enabled)
                                              v.rdbAufgabenLinks.PerformClick()
                                              Assert.True(v.rdbAdressBuchRechts.Enabled)
                                              v.rdbAdressBuchRechts.PerformClick()
                                              v.cmdOK.PerformClick()
                                          End Sub))
        Haupt.mnuAnsicht.PerformClick()
        AlleBeantwortet()
        Assert.Same(Haupt.splHaupt.Panel1, Haupt.grdAufgaben.Parent)
        Assert.Same(Haupt.splHaupt.Panel2, Haupt.grdAdressBuch.Parent)
        Assert.True(Haupt.grdAufgaben.Visible And Haupt.grdAdressBuch.Visible)
    End Sub

    <Fact>
    Public Sub AnsichtAnpassen_ZweimalDieselbeSeite()
        ' Both sides are set to the same page after the main window has started. Choosing the
        ' address book on the left must leave Aufgaben on the right.
        StandardEinstellungen.AnsLinks = "Aufgaben"
        StandardEinstellungen.AnsRechts = "Aufgaben"
        Beantworte(Fenster(Of frmAnsicht)(Sub(v)
                                              v.rdbAdressBuchLinks.PerformClick()
                                              v.cmdOK.PerformClick()
                                          End Sub))
        Haupt.mnuAnsicht.PerformClick()
        AlleBeantwortet()
        Assert.Equal({"Adressbuch", "Aufgaben"}, {StandardEinstellungen.AnsLinks, StandardEinstellungen.AnsRechts})
    End Sub

    <Fact>
    Public Sub LeereSeite_FuerUebersicht()
        ' EinAus survives a restart as it stands. With it on the right, the task grid is hidden
        ' and the address book keeps the left panel.
        StandardEinstellungen.AnsRechts = "EinAus"
        Haupt = Neustart(Haupt)
        Assert.Equal("EinAus", StandardEinstellungen.AnsRechts)
        Assert.False(Haupt.grdAufgaben.Visible)
        Assert.Same(Haupt.splHaupt.Panel1, Haupt.grdAdressBuch.Parent)
    End Sub

    <Fact>
    Public Sub Beenden_SpeichertEingabenUndSortierung()
        ' An address through the address book, a task through the task window, a setting.
        Beantworte(Fenster(Of frmAdressbuch)(Sub(a)
                                                 ' The entry dialog's answer is queued inside the
                                                 ' address book's answer, just before the click that
                                                 ' opens it, so the queue order matches the order in
                                                 ' which the windows appear.
                                                 Beantworte(Fenster(Of frmAdressbuchEintrag)(Sub(e)
                                                                                                 e.txtName.Text = "Zander"
                                                                                                 e.txtVorname.Text = "Zoe"
                                                                                                 e.cmdOK.PerformClick()
                                                                                             End Sub))
                                                 a.cmdNeuerEintr.PerformClick()
                                                 a.cmdOK.PerformClick()
                                             End Sub))
        Haupt.mnuAdressbuch.PerformClick()
        Beantworte(Fenster(Of frmAufgaben)(Sub(a)
                                               Beantworte(Fenster(Of frmAufgabenEintrag)(Sub(e)
                                                                                             e.txtKurzBeschr.Text = "Abgabe"
                                                                                             e.cmdOK.PerformClick()
                                                                                         End Sub))
                                               a.cmdNeu.PerformClick()
                                               a.cmdOK.PerformClick()
                                           End Sub))
        Haupt.mnuAufgaben.PerformClick()
        AlleBeantwortet()
        Adresse("2", "Adler", "Axel")
        StandardEinstellungen.AnsLinks = "Aufgaben"
        StandardEinstellungen.AnsRechts = "Adressbuch"
        ' Sorting descending on column 2 puts Zander before Adler, the order checked after the
        ' next start; the address typed into the dialog got ID "1".
        Haupt.grdAdressBuch.Sort(Haupt.grdAdressBuch.Columns(2), System.ComponentModel.ListSortDirection.Descending)
        Haupt.grdAufgaben.Sort(Haupt.grdAufgaben.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        Haupt.mnuBeenden.PerformClick()
        For Each Name In {"Preferences/StdEinst.bo", "Preferences/PersDaten.bo", "Preferences/FormatVorl.bo", "Contacts/Adressbuch.bo", "Contacts/AdressbuchKateg.bo", "Contacts/Verteiler.bo", "Tasks/Aufgaben_Aktiv.bo", "Tasks/Aufgaben_Archiv.bo"}
            Assert.True(File.Exists(HomePfad & Name), Name)
        Next
        ' The menu has already closed the window and written all eight files, so Starte reopens on
        ' the same folder instead of Neustart.
        Haupt = Starte(HomePfad)
        Assert.Equal({"1||Zander|Zoe||", "2||Adler|Axel||"}, Zeilen(Haupt.grdAdressBuch))
        Assert.Equal(2, Haupt.grdAdressBuch.SortedColumn.Index)
        Assert.Equal(SortOrder.Descending, Haupt.grdAdressBuch.SortOrder)
        Assert.Equal(1, Haupt.grdAufgaben.SortedColumn.Index)
        Assert.StartsWith("1|Abgabe|", Zeilen(Haupt.grdAufgaben)(0))
        Assert.Same(Haupt.splHaupt.Panel1, Haupt.grdAufgaben.Parent)
    End Sub

End Class
