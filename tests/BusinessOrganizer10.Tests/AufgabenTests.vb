''' <summary>
''' Drives the task window of the main form through simulated clicks, then checks its grids, the
''' task tables, the main form's task grid, and the exported or printed output. Each test goes
''' through InAufgaben. Every window or prompt a test expects is queued with Beantworte before the
''' click that raises it, because the click is what opens it. NeueAufgabe and ErsteVonZweiImArchiv
''' build the starting state. Drucke and GedruckteWoerter turn printing into text that can be
''' compared. xUnit makes a new instance for each test, so each test starts from its own form, and
''' Neustart replaces it where a test checks the state after a restart.
''' </summary>
Public Class AufgabenTests

    ''' <summary>
    ''' Tests that restart assign the new form back to this field, so later lines and assertions
    ''' read from the restarted form.
    ''' </summary>
    Private Haupt As frmHaupt = Starte()

    ''' <summary>Opens the task window from the main menu and runs Aktion on it while it is shown.</summary>
    Private Sub InAufgaben(ByVal Aktion As Action(Of frmAufgaben))
        ' The action has to be registered before the menu click, since that click is what opens
        ' the task window. The assertions after InAufgaben rely on the window being closed again
        ' by then.
        Beantworte(Fenster(Aktion))
        Haupt.mnuAufgaben.PerformClick()
        AlleBeantwortet()
    End Sub

    ''' <summary>
    ''' Fills the entry window that cmdNeu opens and confirms it with OK. Erinnerung is a combo
    ''' index, and the tests read it back as the stored text; for example, index 2 is later expected
    ''' as "2" in the Erinnerung column.
    ''' </summary>
    Private Sub NeueAufgabe(ByVal a As frmAufgaben, ByVal Thema As String, ByVal Beschreibung As String, ByVal Termin As Date, ByVal Erinnerung As Integer)
        Beantworte(Fenster(Of frmAufgabenEintrag)(Sub(e)
                                                      e.txtKurzBeschr.Text = Thema
                                                      e.txtBeschr.Text = Beschreibung
                                                      e.dtpAufgabeTermin.Value = Termin
                                                      e.cmbErinnerung.SelectedIndex = Erinnerung
                                                      e.cmdOK.PerformClick()
                                                  End Sub))
        ' The click comes last so the queued handler is already waiting when the entry window
        ' appears.
        a.cmdNeu.PerformClick()
    End Sub

    ''' <summary>Two new tasks, the first one done, with the archive tab shown.</summary>
    Private Sub ErsteVonZweiImArchiv(ByVal a As frmAufgaben, ByVal Erste As String, ByVal Zweite As String)
        NeueAufgabe(a, Erste, "", Today, 0)
        NeueAufgabe(a, Zweite, "", Today, 0)
        ' Making row 0 current makes the first task the one cmdErledigt acts on. The first task
        ' moves to the archive and the second stays active.
        a.grdAufgabenAktiv.CurrentCell = a.grdAufgabenAktiv.Rows(0).Cells(0)
        a.cmdErledigt.PerformClick()
        ' Index 1 is the archive tab. The callers' later clicks depend on it being shown, for
        ' example deleting from the archive grid, or cmdAendern opening nothing.
        a.tabAufgaben.SelectedIndex = 1
    End Sub

    <Fact>
    Public Sub NeueAufgabe_ErscheintInDerListe()
        ' Filled inside the window's action and checked only after the window has closed.
        Dim Liste As List(Of String) = Nothing
        InAufgaben(Sub(a)
                       NeueAufgabe(a, "Steuer", "Belege sammeln", #3/1/2027#, 2)
                       ' The rows are read while the window is still open. The assertions expect
                       ' each row as one string that starts with the ID and holds the subject
                       ' between bars.
                       Liste = Zeilen(a.grdAufgabenAktiv)
                       a.cmdOK.PerformClick()
                   End Sub)
        Assert.Single(Liste)
        Assert.StartsWith("1|", Liste(0))
        Assert.Contains("|Steuer|", Liste(0))
        ' These values are read after OK closed the window, so they show what OK committed to the
        ' table.
        Assert.Equal("Belege sammeln", TabelleAufgabenAktiv.Rows(0)("Beschreibung"))
        Assert.Equal(#3/1/2027#, CDate(TabelleAufgabenAktiv.Rows(0)("Termin")).Date)
        Assert.Equal("2", TabelleAufgabenAktiv.Rows(0)("Erinnerung"))
        ' Column 1 of the main form's task grid holds the subject, so the new task also shows up
        ' there.
        Assert.Equal("Steuer", CStr(Haupt.grdAufgaben.Rows(0).Cells(1).Value))
    End Sub

    <Fact>
    Public Sub NeueAufgabe_OhneThema_GibtMeldung()
        InAufgaben(Sub(a)
                       ' Two answers are queued in order. First the entry window is confirmed with
                       ' an empty subject, then the resulting message box is answered with Cancel,
                       ' so no task is created.
                       Beantworte(Fenster(Of frmAufgabenEintrag)(Sub(e) e.cmdOK.PerformClick()), Knopf(DialogResult.Cancel))
                       a.cmdNeu.PerformClick()
                       a.cmdOK.PerformClick()
                   End Sub)
        ' Exactly one message is expected, and it has this text.
        Assert.Equal({"Please enter a subject for the new task!"}, Meldungen)
        Assert.Empty(TabelleAufgabenAktiv.Rows)
    End Sub

    <Fact>
    Public Sub Aendern_UeberschreibtDieWerte()
        InAufgaben(Sub(a)
                       NeueAufgabe(a, "Alt", "alte Beschreibung", #1/2/2027#, 0)
                       NeueAufgabe(a, "Zweite", "", #1/3/2027#, 0)
                       ' Row 0 is made current so that cmdAendern edits the first task. The second
                       ' task shows that the other row stays unchanged.
                       a.grdAufgabenAktiv.CurrentCell = a.grdAufgabenAktiv.Rows(0).Cells(0)
                       Beantworte(Fenster(Of frmAufgabenEintrag)(Sub(e)
                                                                     ' The entry window opens already filled with the
                                                                     ' current task's subject.
                                                                     Assert.Equal("Alt", e.txtKurzBeschr.Text)
                                                                     e.txtKurzBeschr.Text = "Neu"
                                                                     e.txtBeschr.Text = "neue Beschreibung"
                                                                     e.dtpAufgabeTermin.Value = #2/5/2027#
                                                                     e.cmbErinnerung.SelectedIndex = 3
                                                                     e.cmdOK.PerformClick()
                                                                 End Sub))
                       a.cmdAendern.PerformClick()
                       a.cmdOK.PerformClick()
                   End Sub)
        Assert.Equal(2, TabelleAufgabenAktiv.Rows.Count)
        Dim Zeile As DataRow = TabelleAufgabenAktiv.Rows(0)
        ' The ID stays 1 after the edit, and each value is compared as the string the table holds.
        Assert.Equal({"1", "Neu", "neue Beschreibung", "3"}, {Zeile("ID"), Zeile("Thema"), Zeile("Beschreibung"), Zeile("Erinnerung")})
        Assert.Equal(#2/5/2027#, CDate(Zeile("Termin")).Date)
        Assert.Equal("Zweite", TabelleAufgabenAktiv.Rows(1)("Thema"))
    End Sub

    <Fact>
    Public Sub Erledigt_VerschiebtInsArchiv()
        Dim Archiv As List(Of String) = Nothing
        InAufgaben(Sub(a)
                       NeueAufgabe(a, "Bleibt", "", Today, 0)
                       NeueAufgabe(a, "Fertig", "", Today, 0)
                       ' Row 1 is completed rather than row 0, so the test shows that the chosen
                       ' row moves, not just the first one.
                       a.grdAufgabenAktiv.CurrentCell = a.grdAufgabenAktiv.Rows(1).Cells(0)
                       a.cmdErledigt.PerformClick()
                       Archiv = Zeilen(a.grdAufgabenArchiv)
                       a.cmdOK.PerformClick()
                   End Sub)
        Assert.Equal({"Bleibt"}, TabelleAufgabenAktiv.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Thema"))))
        Assert.Single(Archiv)
        Assert.Equal("Fertig", TabelleAufgabenArchiv.Rows(0)("Thema"))
        Assert.Equal(Today, CDate(TabelleAufgabenArchiv.Rows(0)("DatumErledigt")))
        ' Read_Aufgaben needs a date in the archive after a restart.
        Haupt = Neustart(Haupt)
        Assert.Equal(Today, CDate(TabelleAufgabenArchiv.Rows(0)("DatumErledigt")))
    End Sub

    ''' <summary>
    ''' Yes deletes the only task and No keeps it, so Bleiben is the row count expected for each
    ''' answer.
    ''' </summary>
    <Theory>
    <InlineData(DialogResult.Yes, 0)>
    <InlineData(DialogResult.No, 1)>
    Public Sub Loeschen_NurNachJa(ByVal Antwort As DialogResult, ByVal Bleiben As Integer)
        InAufgaben(Sub(a)
                       NeueAufgabe(a, "Weg", "", Today, 0)
                       ' cmdLoeschen is driven through the row selection here, while cmdErledigt
                       ' and cmdAendern in other tests go through CurrentCell.
                       a.grdAufgabenAktiv.Rows(0).Selected = True
                       Beantworte(Knopf(Antwort))
                       a.cmdLoeschen.PerformClick()
                       a.cmdOK.PerformClick()
                   End Sub)
        Assert.Equal(Bleiben, TabelleAufgabenAktiv.Rows.Count)
    End Sub

    <Fact>
    Public Sub Loeschen_ImArchiv()
        InAufgaben(Sub(a)
                       ' Afterwards A is in the archive, B is active and the archive tab is shown,
                       ' so the delete applies to the archive grid.
                       ErsteVonZweiImArchiv(a, "A", "B")
                       a.grdAufgabenArchiv.Rows(0).Selected = True
                       Beantworte(Knopf(DialogResult.Yes))
                       a.cmdLoeschen.PerformClick()
                       a.cmdOK.PerformClick()
                   End Sub)
        Assert.Empty(TabelleAufgabenArchiv.Rows)
        Assert.Equal("B", TabelleAufgabenAktiv.Rows(0)("Thema"))
    End Sub

    <Fact>
    Public Sub OK_BleibtNachNeustart_Abbrechen_Verwirft()
        InAufgaben(Sub(a)
                       NeueAufgabe(a, "Gespeichert", "Text", #6/7/2027#, 1)
                       a.cmdOK.PerformClick()
                   End Sub)
        ' The second session adds a task, deletes the saved one and then cancels. After the
        ' restart only the state from the first session may remain.
        InAufgaben(Sub(a)
                       NeueAufgabe(a, "Verworfen", "", Today, 0)
                       ' Row 0 holds the saved task and row 1 the new one. Deselecting row 1
                       ' limits the delete to the saved task.
                       a.grdAufgabenAktiv.Rows(0).Selected = True
                       a.grdAufgabenAktiv.Rows(1).Selected = False
                       Beantworte(Knopf(DialogResult.Yes))
                       a.cmdLoeschen.PerformClick()
                       a.cmdAbbrechen.PerformClick()
                   End Sub)
        ' The main form is restarted so that the assertions below check the state that survives a
        ' restart, not what is still in memory.
        Haupt = Neustart(Haupt)
        Assert.Equal(1, TabelleAufgabenAktiv.Rows.Count)
        Assert.Equal({"Gespeichert", "Text", "1"}, {TabelleAufgabenAktiv.Rows(0)("Thema"), TabelleAufgabenAktiv.Rows(0)("Beschreibung"), TabelleAufgabenAktiv.Rows(0)("Erinnerung")})
        Assert.Equal("Gespeichert", CStr(Haupt.grdAufgaben.Rows(0).Cells(1).Value))
    End Sub

    <Fact>
    Public Sub Export_AktivUndArchiv()
        ' Each export gets its own new folder.
        Dim Aktiv As String = Path.Combine(NeuerOrdner(), "aktiv.csv")
        Dim Archiv As String = Path.Combine(NeuerOrdner(), "archiv.csv")
        InAufgaben(Sub(a)
                       ' The description mixes a line feed, a semicolon and quotes, so the CSV
                       ' output has to escape all three.
                       NeueAufgabe(a, "Eins", "Zeile1" & vbLf & "Zeile2; mit ""Zitat""", #4/4/2027#, 0)
                       NeueAufgabe(a, "Zwei; B", "", #4/5/2027#, 0)
                       a.grdAufgabenAktiv.CurrentCell = a.grdAufgabenAktiv.Rows(1).Cells(0)
                       a.cmdErledigt.PerformClick()
                       ' Each export queues two answers: first the export window, confirmed with
                       ' its default choice, then the file dialog, given the target path.
                       Beantworte(Fenster(Of frmAufgabenExport)(Sub(x) x.cmdOK.PerformClick()), Datei(Aktiv))
                       a.cmdExport.PerformClick()
                       Beantworte(Fenster(Of frmAufgabenExport)(Sub(x)
                                                                    x.rdbAufgabenArchiv.Checked = True
                                                                    x.cmdOK.PerformClick()
                                                                End Sub), Datei(Archiv))
                       a.cmdExport.PerformClick()
                       a.cmdOK.PerformClick()
                   End Sub)
        Dim AktivZeilen() As String = File.ReadAllLines(Aktiv)
        ' The file has a header plus one row. The second task went to the archive, and the line
        ' feed in the description must not split the record into two lines.
        Assert.Equal(2, AktivZeilen.Length)
        Assert.Equal("ID;Date;Subject;Description;Due-date", AktivZeilen(0))
        Assert.StartsWith("1;", AktivZeilen(1))
        ' A field with a semicolon or a quote is quoted.
        Assert.Contains(";Eins;""Zeile1 Zeile2; mit """"Zitat"""""";", AktivZeilen(1))
        Dim ArchivZeilen() As String = File.ReadAllLines(Archiv)
        Assert.Equal(2, ArchivZeilen.Length)
        Assert.Equal("ID;Date;Subject;Description;Due-date; Date completed", ArchivZeilen(0))
        ' The subject that contains a semicolon is quoted, and the empty description leaves two
        ' separators side by side.
        Assert.Contains(";""Zwei; B"";;", ArchivZeilen(1))
        ' A plain split at every semicolon breaks the quoted subject "Zwei; B" into two pieces.
        ' That moves the completion date from position 5 in the header to index 6 here.
        Assert.Equal(Today, CDate(ArchivZeilen(1).Split(";"c)(6)))
    End Sub

    ''' <summary>Prints from the task window with the given choice and returns the PDF's text.</summary>
    Private Function Drucke(ByVal Wahl As Func(Of frmAufgabenDrucken, RadioButton), ByVal Vorher As Action(Of frmAufgaben), Optional ByVal Quer As Boolean = False) As String
        Dim Text As String = Nothing
        InAufgaben(Sub(a)
                       Vorher(a)
                       ' Inside PdfText, two answers are queued before cmdDrucken: the print
                       ' window's handler, then Taste("OK") for the prompt that follows.
                       Text = PdfText(Sub()
                                          Beantworte(Fenster(Of frmAufgabenDrucken)(Sub(d)
                                                                                        Wahl(d).Checked = True
                                                                                        ' Landscape is set on the document's default page
                                                                                        ' settings before cmdDrucken, so the whole print
                                                                                        ' runs in that orientation.
                                                                                        d.prtDocDruckenAufgaben.DefaultPageSettings.Landscape = Quer
                                                                                        d.cmdDrucken.PerformClick()
                                                                                    End Sub), Taste("OK"))
                                          a.cmdDrucken.PerformClick()
                                      End Sub)
                       a.cmdOK.PerformClick()
                   End Sub)
        Return Text
    End Function

    ''' <summary>
    ''' Builds numbered words followed by "ENDE."; for example, 3 gives "wort1 wort2 wort3 ENDE.".
    ''' Because every word is unique, a word that is repeated or lost at a page break shows up in
    ''' the comparison.
    ''' </summary>
    Friend Shared Function Woerter(ByVal Anzahl As Integer) As String
        Return String.Join(" ", Enumerable.Range(1, Anzahl).Select(Function(i) "wort" & i)) & " ENDE."
    End Function

    ''' <summary>The words of Woerter found in a printed text, in their order.</summary>
    Friend Shared Function GedruckteWoerter(ByVal Text As String) As String()
        ' Splits at spaces, line feeds and form feeds, where form feeds separate the pages. It
        ' keeps only the generated words, so labels and other text drop out while the order is
        ' kept.
        Return Text.Split({" "c, vbLf, vbFormFeed}, StringSplitOptions.RemoveEmptyEntries).Where(Function(w) w.StartsWith("wort") Or w = "ENDE.").ToArray()
    End Function

    <Fact>
    Public Sub Drucken_AlleAktuellen_LangeBeschreibungOhneWiederholung()
        Dim Text As String = Drucke(Function(d) d.rdbAufgAktiv, Sub(a)
                                                                   NeueAufgabe(a, "Kurz", "erste Zeile" & vbLf & "zweite Zeile", #7/1/2027#, 0)
                                                                   ' 900 words are enough to push the description past
                                                                   ' the end of the first page.
                                                                   NeueAufgabe(a, "Lang", Woerter(900), #7/2/2027#, 0)
                                                                   NeueAufgabe(a, "Danach", "letzte", #7/3/2027#, 0)
                                                               End Sub)
        ' Lines are trimmed and blank lines dropped, so spacing and page breaks do not affect the
        ' comparison.
        Dim Zeilen As String() = Text.Split({vbLf, vbFormFeed}, StringSplitOptions.RemoveEmptyEntries).Select(Function(z) z.Trim()).Where(Function(z) z <> "").ToArray()
        ' Each label with its value on one line, in the order printed.
        Dim Erste As DataRow = TabelleAufgabenAktiv.Rows(0)
        ' The date lines are built with CStr from the stored Datum and Termin values, so the
        ' printed dates must match that text form.
        Assert.Equal({"Created on: " & CStr(Erste("Datum")), "Due on: " & CStr(Erste("Termin")), "Subject: Kurz", "Description:", "erste Zeile", "zweite Zeile"}, Zeilen.Take(6))
        Assert.Contains("Subject: Danach", Zeilen)
        Assert.Equal("letzte", Zeilen.Last())
        ' The long description runs onto page 2, every word once and in order.
        Assert.True(Text.Split(vbFormFeed).Length >= 3)
        Dim Gedruckt = GedruckteWoerter(Text)
        Assert.Equal(Woerter(900).Split(" "c), Gedruckt)
    End Sub

    <Fact>
    Public Sub Drucken_Querformat_JedeZeileAufDerSeite()
        ' Short lines: Mono clips landscape drawing at the portrait width.
        Dim Zeilen As String = AdressbuchTests.Nummern("Z", 60)
        Dim Text As String = Drucke(Function(d) d.rdbAufgAktiv, Sub(a)
                                                                   NeueAufgabe(a, "Lang", Zeilen, #7/2/2027#, 0)
                                                                   NeueAufgabe(a, "Danach", "letzte", #7/3/2027#, 0)
                                                               End Sub, True)
        ' Every Z line must appear once and in order. A line clipped off the landscape page would
        ' be missing from the matches.
        Assert.Equal(Zeilen.Split(vbLf), Regex.Matches(Text, "\bZ\d+\b").Cast(Of Match).Select(Function(m) m.Value))
        Assert.Contains("letzte", Text)
    End Sub

    <Fact>
    Public Sub Drucken_SelektierteUndArchiv()
        Dim Text As String = Drucke(Function(d) d.rdbSelEintrag, Sub(a)
                                                                     NeueAufgabe(a, "Erste", "eins " & Woerter(900), #7/1/2027#, 0)
                                                                     NeueAufgabe(a, "Gewaehlt", "zwei", #7/2/2027#, 0)
                                                                     ' The selection is cleared first so that only the
                                                                     ' second task is chosen. The first task, with its
                                                                     ' long text, must not appear in the print.
                                                                     a.grdAufgabenAktiv.ClearSelection()
                                                                     a.grdAufgabenAktiv.Rows(1).Selected = True
                                                                 End Sub)
        Assert.Contains("Subject: Gewaehlt", Text)
        Assert.DoesNotContain("Erste", Text)
        ' The first session ended with OK, so both tasks are still there. Completing row 0 moves
        ' the long task to the archive, and that archive is printed next.
        Text = Drucke(Function(d) d.rdbAufgArchiv, Sub(a)
                                                       a.grdAufgabenAktiv.CurrentCell = a.grdAufgabenAktiv.Rows(0).Cells(0)
                                                       a.cmdErledigt.PerformClick()
                                                   End Sub)
        Assert.Contains("Completed on: " & CStr(TabelleAufgabenArchiv.Rows(0)("DatumErledigt")), Text)
        Assert.Contains("Subject: Erste", Text)
        Assert.DoesNotContain("Gewaehlt", Text)
        ' The long description runs onto page 2, every word once and in order.
        Dim Gedruckt = GedruckteWoerter(Text)
        ' The leading "eins" is not one of the generated words, so GedruckteWoerter leaves it out.
        Assert.Equal(Woerter(900).Split(" "c), Gedruckt)
    End Sub

    <Fact>
    Public Sub AendernUndErledigt_NichtImArchiv()
        ' Collects the subject of every entry window that opens.
        Dim Geoeffnet As New List(Of String)
        InAufgaben(Sub(a)
                       ErsteVonZweiImArchiv(a, "Alt", "Beta job")
                       ' The answer goes to the first entry window that opens: Change here, else New below.
                       Beantworte(Fenster(Of frmAufgabenEintrag)(Sub(e)
                                                                     Geoeffnet.Add(e.txtKurzBeschr.Text)
                                                                     e.Close()
                                                                 End Sub))
                       ' With the archive tab shown, the expected result is that neither
                       ' cmdAendern nor cmdErledigt opens a window or moves anything. Only cmdNeu
                       ' opens an empty entry window, which is closed without OK.
                       a.cmdAendern.PerformClick()
                       a.cmdErledigt.PerformClick()
                       a.cmdNeu.PerformClick()
                       a.cmdOK.PerformClick()
                   End Sub)
        ' One empty subject means the only window that opened was the new, empty one.
        Assert.Equal({""}, Geoeffnet)
        Assert.Equal("Beta job", TabelleAufgabenAktiv.Rows(0)("Thema"))
        Assert.Equal({"Alt"}, TabelleAufgabenArchiv.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Thema"))))
    End Sub

    <Fact>
    Public Sub Faelligkeit_SortiertNachDatum()
        ' Joins the Subject column of every row in display order, so a sort order reads as one
        ' string such as "ABDC".
        Dim Themen = Function(Grid As DataGridView) String.Concat(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Subject").Value)))
        Dim Sortiert As New List(Of String)
        InAufgaben(Sub(a)
                       NeueAufgabe(a, "A", "", #12/10/2029#, 0)
                       NeueAufgabe(a, "B", "", #1/11/2030#, 0)
                       NeueAufgabe(a, "C", "", #3/15/2031#, 0)
                       NeueAufgabe(a, "D", "", #6/14/2030#, 0)
                       ' The due dates span three years, and their months do not rise with the
                       ' years. Sorting by month alone would give BCDA, so only sorting by the
                       ' full date gives ABDC.
                       a.grdAufgabenAktiv.Sort(a.grdAufgabenAktiv.Columns("Due on"), ComponentModel.ListSortDirection.Ascending)
                       Sortiert.Add(Themen(a.grdAufgabenAktiv))
                       a.grdAufgabenAktiv.Sort(a.grdAufgabenAktiv.Columns("Due on"), ComponentModel.ListSortDirection.Descending)
                       Sortiert.Add(Themen(a.grdAufgabenAktiv))
                       a.cmdOK.PerformClick()
                   End Sub)
        Haupt.grdAufgaben.Sort(Haupt.grdAufgaben.Columns("Due on"), ComponentModel.ListSortDirection.Ascending)
        Sortiert.Add(Themen(Haupt.grdAufgaben))
        ' Ascending gives ABDC and descending gives the reverse, CDBA. The main form's grid,
        ' sorted the same way after OK, has to match the task window.
        Assert.Equal({"ABDC", "CDBA", "ABDC"}, Sortiert)
    End Sub

End Class
