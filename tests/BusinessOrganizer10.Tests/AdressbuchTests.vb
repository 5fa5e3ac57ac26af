''' <summary>
''' Drives the address book the way a user would, through the main window's menu and the window's
''' own buttons and menus. Most tests fill TabelleAdressbuch directly with Kontakt, then open
''' frmAdressbuch through InAdressbuch. Before each click that opens a dialog or message box,
''' Beantworte registers how to answer it. Checks then look at the shown labels, the collected
''' Meldungen, the rows as "ID:Name" strings and, after Neustart replaces Haupt, the data as read
''' back. The print tests render through PdfText and inspect the text or the word boxes it returns.
''' </summary>
Public Class AdressbuchTests

    ''' <summary>
    ''' Set when xUnit creates the test instance, which it does once per test, so every test begins
    ''' with the main window Starte returns; Neustart replaces it within a test.
    ''' </summary>
    Private Haupt As frmHaupt = Starte()

    ''' <summary>
    ''' frmHaupt opens the window with ShowDialog, so PerformClick returns only once frmAdressbuch
    ''' has closed. The action therefore has to be registered before the click, and it must close
    ''' the window itself; every caller ends with cmdOK. AlleBeantwortet runs only after the click
    ''' has returned.
    ''' </summary>
    Private Sub InAdressbuch(ByVal Aktion As Action(Of frmAdressbuch))
        Beantworte(Fenster(Aktion))
        Haupt.mnuAdressbuch.PerformClick()
        AlleBeantwortet()
    End Sub

    ''' <summary>
    ''' Adds one row of 14 values. Its ID is the row count plus one, as text, so three calls on an
    ''' empty book give "1", "2" and "3". The address always has two lines joined by vbLf, and
    ''' AdressBuchAenderung is set so the row counts as a change.
    ''' </summary>
    Friend Shared Sub Kontakt(ByVal Name As String, ByVal Vorname As String, Optional ByVal EMail As String = "", Optional ByVal Telefon As String = "")
        TabelleAdressbuch.Rows.Add(CStr(TabelleAdressbuch.Rows.Count + 1), CStr(Today), Name, Vorname, "", "Weg 1" & vbLf & "12345 Ort", Telefon, "", "", EMail, "", "", "", "")
        AdressBuchAenderung = True
    End Sub

    ''' <summary>
    ''' One "ID:Name" string per row in table order, for example {"1:Erster", "2:Zweiter"}.
    ''' </summary>
    Private Shared Function Namen() As String()
        Return TabelleAdressbuch.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ID")) & ":" & CStr(r("Name"))).ToArray()
    End Function

    ''' <summary>A click on a column header at X pixels inside that header.</summary>
    Private Shared Sub KopfKlick(ByVal Grid As DataGridView, ByVal Spalte As Integer, ByVal X As Integer)
        ' Row index -1 is the header row, and X and Y are measured inside the header cell.
        ' OnColumnHeaderMouseClick is protected, so reflection is the way to raise it with a
        ' chosen X.
        Dim Args As New DataGridViewCellMouseEventArgs(Spalte, -1, X, 5, New MouseEventArgs(MouseButtons.Left, 1, X, 5, 0))
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid, {Args})
    End Sub

    ''' <summary>
    ''' Fills only name and e-mail and confirms; all other fields stay empty.
    ''' </summary>
    Private Shared Function NeuerEintrag(ByVal Name As String, Optional ByVal EMail As String = "") As Action(Of Form)
        Return Fenster(Of frmAdressbuchEintrag)(Sub(e)
                                                    e.txtName.Text = Name
                                                    e.txtEMail.Text = EMail
                                                    e.cmdOK.PerformClick()
                                                End Sub)
    End Function

    <Fact>
    Public Sub NeuerEintrag_UeberMenueUndKnopf()
        InAdressbuch(Sub(a)
                         Beantworte(NeuerEintrag("Erster"))
                         a.mnuNeuerEintrag.PerformClick()
                         Beantworte(NeuerEintrag("Zweiter", "zweiter@mail.de"))
                         a.cmdNeuerEintr.PerformClick()
                         ' An empty name gives its message; Cancel there closes the dialog.
                         Beantworte(NeuerEintrag(""), Knopf(DialogResult.Cancel))
                         ' The refused empty name is stored nowhere and takes no ID, so "Dritter"
                         ' still becomes ID 3.
                         a.cmdNeuerEintr.PerformClick()
                         ' A doubtful e-mail: No keeps the dialog open, Yes stores it.
                         Beantworte(Fenster(Of frmAdressbuchEintrag)(Sub(e)
                                                                         e.txtName.Text = "Dritter"
                                                                         e.txtEMail.Text = "kein-at"
                                                                         e.cmdOK.PerformClick()
                                                                         ' Still visible after the No answer, so the second
                                                                         ' OK click reaches the same dialog and gets the Yes
                                                                         ' answer.
                                                                         Assert.True(e.Visible)
                                                                         e.cmdOK.PerformClick()
                                                                     End Sub), Knopf(DialogResult.No), Knopf(DialogResult.Yes))
                         a.cmdNeuerEintr.PerformClick()
                         a.cmdOK.PerformClick()
                     End Sub)
        ' One empty-name message and the e-mail question twice, once answered No and once Yes, in
        ' that order.
        Assert.Equal({"Please enter a surname for the new contact!", "The E-Mail address you entered is incorrect! Would you like to use this anyways?", "The E-Mail address you entered is incorrect! Would you like to use this anyways?"}, Meldungen)
        Assert.Equal({"1:Erster", "2:Zweiter", "3:Dritter"}, Namen())
        Assert.Equal("kein-at", TabelleAdressbuch.Rows(2)("EMail"))
        ' Restarting reads the stored book again, so the same list shows that the new entries were
        ' written and then read back.
        Haupt = Neustart(Haupt)
        Assert.Equal({"1:Erster", "2:Zweiter", "3:Dritter"}, Namen())
    End Sub

    <Fact>
    Public Sub Aendern_ZeigtUndSpeichert_EintragBleibtSelektiert()
        Kontakt("Zorn", "Anna")
        Kontakt("Adam", "Bert")
        Kontakt("Meier", "Carl")
        Dim Angezeigt As String = Nothing
        InAdressbuch(Sub(a)
                         ' Column 2 holds the surname.
                         a.grdAdressen.Sort(a.grdAdressen.Columns(2), System.ComponentModel.ListSortDirection.Ascending)
                         ' Sorted: Adam, Meier, Zorn. Grid row 2 holds table row 0.
                         a.grdAdressen.CurrentCell = a.grdAdressen.Rows(2).Cells(0)
                         Beantworte(Fenster(Of frmAdressbuchEintrag)(Sub(e)
                                                                         Assert.Equal("Zorn", e.txtName.Text)
                                                                         e.txtName.Text = "Zorn-Neu"
                                                                         e.txtTelefon.Text = "0228 99"
                                                                         e.cmdOK.PerformClick()
                                                                     End Sub))
                         a.cmdAendern.PerformClick()
                         ' Read after the change has been stored. The label values and the grid's
                         ' current row show that the changed entry is still the selected one after
                         ' the grid has been rebuilt and sorted again.
                         Angezeigt = a.lblNameWert.Text & "|" & a.lblTelefonWert.Text & "|" & CStr(a.grdAdressen.CurrentRow.Cells(2).Value)
                         a.cmdOK.PerformClick()
                     End Sub)
        Assert.Equal("Zorn-Neu|0228 99|Zorn-Neu", Angezeigt)
        Haupt = Neustart(Haupt)
        ' Changing an entry keeps its ID and its place in the table; only the grid showed a sorted
        ' order.
        Assert.Equal({"1:Zorn-Neu", "2:Adam", "3:Meier"}, Namen())
        Assert.Equal("0228 99", TabelleAdressbuch.Rows(0)("Telefon"))
    End Sub

    <Fact>
    Public Sub Loeschen_EntferntAuchAusVerteilern()
        Kontakt("Eins", "")
        Kontakt("Zwei", "")
        Kontakt("Drei", "")
        ' ReDim with upper bound 1 gives two groups, indexes 0 and 1.
        ReDim Verteiler(1)
        Verteiler(0).Name = "Team" : Verteiler(0).IDNummern = {1, 2}
        Verteiler(1).Name = "Solo" : Verteiler(1).IDNummern = {3}
        Dim Loesche = Sub(a As frmAdressbuch, Zeile As Integer, Antwort As DialogResult)
                          a.grdAdressen.ClearSelection()
                          a.grdAdressen.Rows(Zeile).Selected = True
                          Beantworte(Knopf(Antwort))
                          a.cmdLoeschen.PerformClick()
                      End Sub
        InAdressbuch(Sub(a)
                         ' Answering No deletes nothing.
                         Loesche(a, 2, DialogResult.No)
                         Assert.Equal(3, TabelleAdressbuch.Rows.Count)
                         ' The only member of "Solo", the default group: the group goes, "Team" stays.
                         StandardEinstellungen.StdVerteiler = 1
                         Loesche(a, 2, DialogResult.Yes)
                         Assert.Equal({"Team"}, Verteiler.Select(Function(v) v.Name))
                         Assert.Equal(0, StandardEinstellungen.StdVerteiler)
                         ' Grid row 1 is ID 2, so "Team" keeps only ID 1.
                         Loesche(a, 1, DialogResult.Yes)
                         Assert.Equal({1}, Verteiler(0).IDNummern)
                         ' The only member of the only group.
                         Loesche(a, 0, DialogResult.Yes)
                         a.cmdOK.PerformClick()
                     End Sub)
        Assert.Empty(TabelleAdressbuch.Rows)
        ' With the last member of the last group gone, no empty array is left: Verteiler itself is
        ' Nothing.
        Assert.Null(Verteiler)
    End Sub

    <Fact>
    Public Sub Import_MitKopfzeile_LeererNameUndDoppelte()
        Kontakt("Alt", "Anna", "anna@alt.de")
        Dim Csv As String = Path.Combine(NeuerOrdner(), "import.csv")
        ' Row by row: one valid contact, one with an empty name, the existing Alt/Anna three times
        ' with the same e-mail, and "Nie" last. The header line is not a contact.
        File.WriteAllLines(Csv, {"Name;Vorname;Firma;Adresse;Telefon;Fax;Mobil;EMail;Internet;Kategorie;Bemerkungen",
                                 "Neu;Nina;Firma A;Gasse 2;111;;;nina@neu.de;;Kunde;erste",
                                 ";Ohne;;;;;;;;;",
                                 "Alt;Anna;;;;;;anna@alt.de;;;doppelt ja",
                                 "Alt;Anna;;;;;;anna@alt.de;;;doppelt nein",
                                 "Alt;Anna;;;;;;anna@alt.de;;;abbrechen",
                                 "Nie;Nora;;;;;;;;;"})
        Haupt = Neustart(Haupt)
        InAdressbuch(Sub(a)
                         ' Answers in the order asked: the file choice, OK to the empty-name
                         ' message, then Yes, No and Cancel to the three duplicate questions.
                         ' "Nie" comes after the Cancel and is never read.
                         Beantworte(Datei(Csv), Knopf(DialogResult.OK), Knopf(DialogResult.Yes), Knopf(DialogResult.No), Knopf(DialogResult.Cancel))
                         a.mnuImport.PerformClick()
                         a.cmdOK.PerformClick()
                     End Sub)
        ' One empty-name message and three duplicate questions.
        Assert.Equal(4, Meldungen.Count)
        ' Cancel also lets go of the file.
        File.Open(Csv, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
        Assert.StartsWith("At least one entry does not contain a name.", Meldungen(0))
        Assert.Equal("There is already a contact 'Anna Alt' with the same telephone number or e-mail address. Do you want to add the new entry anyways?", Meldungen(1))
        ' Cancel stops the import; what was read before it stays and is stored.
        Haupt = Neustart(Haupt)
        ' Row 1 was there before the import. "Neu" becomes 2 and the duplicate answered Yes
        ' becomes 3. The nameless row, the duplicate answered No and "Nie" are missing.
        Assert.Equal({"1:Alt", "2:Neu", "3:Alt"}, Namen())
        Dim Neu As DataRow = TabelleAdressbuch.Rows(1)
        ' The CSV fields land in the columns their header names, Firma through Bemerkungen.
        Assert.Equal({"Nina", "Firma A", "Gasse 2", "111", "nina@neu.de", "Kunde", "erste"}, {Neu("Vorname"), Neu("Firma"), Neu("Adresse"), Neu("Telefon"), Neu("EMail"), Neu("Kategorie"), Neu("Bemerkungen")})
        Assert.Equal("doppelt ja", TabelleAdressbuch.Rows(2)("Bemerkungen"))
    End Sub

    <Fact>
    Public Sub Export_UndWiederImport()
        Kontakt("Meier", "Anna", "anna@meier.de", "0228 1")
        Kontakt("Huber", "Bernd")
        Dim Csv As String = Path.Combine(NeuerOrdner(), "export.csv")
        InAdressbuch(Sub(a)
                         Beantworte(Datei(Csv))
                         a.mnuExport.PerformClick()
                         a.cmdOK.PerformClick()
                     End Sub)
        Dim Zeilen() As String = File.ReadAllLines(Csv)
        ' The export header has 13 fields: ID and date come first, before the eleven fields the
        ' import file above used.
        Assert.Equal("ID-No.;Date;Surname;Given name;Company;Address;Telephone;Fax;Mobil;EMail;Internet;Category;Remarks", Zeilen(0))
        ' The vbLf inside the address comes out as one space, and empty fields stay empty between
        ' semicolons.
        Assert.Equal("1;" & CStr(Today) & ";Meier;Anna;;Weg 1 12345 Ort;0228 1;;;anna@meier.de;;;", Zeilen(1))
        ' The header plus one line per contact.
        Assert.Equal(3, Zeilen.Length)
        ' Import the file into an empty book: the same contacts come back.
        Haupt = Starte()
        InAdressbuch(Sub(a)
                         Beantworte(Datei(Csv))
                         a.mnuImport.PerformClick()
                         a.cmdOK.PerformClick()
                     End Sub)
        ' The exported file, with its own header, reads back into the same rows and fields; the
        ' address keeps the space it got on export.
        Assert.Equal({"1:Meier", "2:Huber"}, Namen())
        Assert.Equal({"Anna", "Weg 1 12345 Ort", "0228 1", "anna@meier.de"}, {TabelleAdressbuch.Rows(0)("Vorname"), TabelleAdressbuch.Rows(0)("Adresse"), TabelleAdressbuch.Rows(0)("Telefon"), TabelleAdressbuch.Rows(0)("EMail")})
    End Sub

    ''' <summary>Searches in the find window and returns the surname shown after each click.</summary>
    Private Function Suche(ByVal Begriff As String, ByVal Spalte As String, ByVal Klicks As Integer) As List(Of String)
        Dim Treffer As New List(Of String)
        InAdressbuch(Sub(a)
                         Beantworte(Fenster(Of frmAdressbuchSuchen)(Sub(s)
                                                                        s.cmbSuchenSpalte.Text = Spalte
                                                                        s.txtSuchBegr.Text = Begriff
                                                                        For i As Integer = 1 To Klicks
                                                                            ' "No further result" is closed as an unexpected message.
                                                                            Dim Vorher As Integer = Meldungen.Count
                                                                            s.cmdSuchen.PerformClick()
                                                                            ' A click that raised a message counts as no hit and
                                                                            ' is recorded as "-"; any other click records the
                                                                            ' surname label shown at that moment.
                                                                            Treffer.Add(If(Meldungen.Count > Vorher, "-", a.lblNameWert.Text))
                                                                        Next
                                                                        s.cmdSchliessen.PerformClick()
                                                                    End Sub))
                         a.mnuSuchen.PerformClick()
                         a.cmdOK.PerformClick()
                     End Sub)
        Return Treffer
    End Function

    <Fact>
    Public Sub Suchen_MitPlatzhalternSchrittweise()
        Kontakt("Meier", "Anna")
        Kontakt("Huber", "Bernd")
        Kontakt("Schmeier", "Carl")
        Kontakt("Maier", "Dora")
        ' "meier" without a wildcard matches only the whole value, so Schmeier and Maier are not
        ' hits. After "-", the third click starts again at the top.
        Assert.Equal({"Meier", "-", "Meier"}, Suche("meier", "All", 3))
        Assert.Equal({"Meier", "-"}, Suche("mei*", "Surname", 2))
        ' "*er" matches all four surnames, in table order, before the end message.
        Assert.Equal({"Meier", "Huber", "Schmeier", "Maier", "-", "Meier"}, Suche("*er", "All", 6))
        ' "*ei*" matches Meier and Schmeier but not Maier.
        Assert.Equal({"Meier", "Schmeier", "-", "Meier"}, Suche("*ei*", "Surname", 4))
        Assert.Equal({"Maier", "-"}, Suche("dora", "Given name", 2))
        ' The given names hold no "meier", so the first click already ends.
        Assert.Equal({"-"}, Suche("meier", "Given name", 1))
        ' "*" matches every entry; two clicks stop at the second one.
        Assert.Equal({"Meier", "Huber"}, Suche("*", "Surname", 2))
    End Sub

    <Fact>
    Public Sub Suchen_InEinemEintrag()
        Kontakt("Meier", "Anna")
        ' With one entry, the end message comes after the first hit and the next click finds the
        ' entry again.
        Assert.Equal({"Meier", "-", "Meier"}, Suche("meier", "All", 3))
    End Sub

    <Fact>
    Public Sub Sortierung_BleibtBeimWiederoeffnen_NurIDSetztZurueck()
        Kontakt("Meier", "Carl")
        Kontakt("Adam", "Zoe")
        Kontakt("Zorn", "Anna")
        Dim Erste = Function(a As frmAdressbuch) CStr(a.grdAdressen.Rows(0).Cells(2).Value)
        Dim Ergebnis As New List(Of String)
        InAdressbuch(Sub(a)
                         ' A click near the left edge of the given-name header sorts by it.
                         KopfKlick(a.grdAdressen, 3, 2)
                         Ergebnis.Add(Erste(a))
                         a.cmdOK.PerformClick()
                     End Sub)
        InAdressbuch(Sub(a)
                         Ergebnis.Add(Erste(a))
                         ' A click on the ID header brings back table order, so Meier comes first,
                         ' and the next opening keeps that order.
                         KopfKlick(a.grdAdressen, 0, 10)
                         Ergebnis.Add(Erste(a))
                         a.cmdOK.PerformClick()
                     End Sub)
        InAdressbuch(Sub(a)
                         Ergebnis.Add(Erste(a))
                         a.cmdOK.PerformClick()
                     End Sub)
        ' Zorn after the sort and again after reopening; Meier after the ID click and again after
        ' reopening.
        Assert.Equal({"Zorn", "Zorn", "Meier", "Meier"}, Ergebnis)
    End Sub

    <Fact>
    Public Sub Drucken_SelektierterEintragUndGanzesBuch()
        Kontakt("Eins", "Anna", "anna@eins.de", "0228 1")
        Kontakt("Zwei", "Bert", "bert@zwei.de", "0228 2")
        TabelleAdressbuch.Rows(1)("Kategorie") = "Kunde"
        TabelleAdressbuch.Rows(1)("Bemerkungen") = "Notiz"
        Dim a As New frmAdressbuch
        ' Shown without ShowDialog, so the test keeps control and the grid selection is in place
        ' while the print window opens.
        a.Show()
        a.grdAdressen.ClearSelection()
        a.grdAdressen.Rows(1).Selected = True
        ' Registers the print window's handler and then a key answer for the window the print
        ' click raises.
        Dim Druck = Sub(Ganz As Boolean) Beantworte(Fenster(Of frmAdressbuchDrucken)(Sub(d)
                                                                                       If Ganz Then d.rdbGesAdrbDrucken.Checked = True
                                                                                       d.cmdDrucken.PerformClick()
                                                                                   End Sub), Taste("OK"))
        ' Printing is for the full version; the test opens the print window directly.
        Dim Einer As String = PdfText(Sub()
                                          Druck(False)
                                          Call New frmAdressbuchDrucken().ShowDialog()
                                      End Sub)
        Dim Alle As String = PdfText(Sub()
                                         Druck(True)
                                         Call New frmAdressbuchDrucken().ShowDialog()
                                     End Sub)
        a.Close()
        AlleBeantwortet()
        Dim Zeilen As String() = BriefTests.Zeilen(Einer)
        ' Only the left column of each line, the text before a gap of three spaces, is compared;
        ' the telephone and e-mail on the right are checked with Contains.
        Assert.Equal({"Bert Zwei", "Weg 1", "12345 Ort", "Category: Kunde", "Remarks:", "Notiz"}, Zeilen.Select(Function(z) z.Split({"   "}, StringSplitOptions.None)(0).Trim()))
        Assert.Contains("Tel.: 0228 2", Einer)
        Assert.Contains("E-Mail: bert@zwei.de", Einer)
        ' With only row 1 selected, nothing of the first contact is printed.
        Assert.DoesNotContain("Anna", Einer)
        For Each Teil In {"Anna Eins", "Bert Zwei", "Tel.: 0228 1", "Tel.: 0228 2", "E-Mail: anna@eins.de", "E-Mail: bert@zwei.de"}
            Assert.Contains(Teil, Alle)
        Next
    End Sub

    ''' <summary>Prints the whole address book from its print window and returns the PDF's text.</summary>
    Private Shared Function DruckeAlle(Optional ByVal Quer As Boolean = False, Optional ByVal Art As String = "-layout") As String
        Dim a As New frmAdressbuch
        a.Show()
        Dim Text As String = PdfText(Sub()
                                         Beantworte(Fenster(Of frmAdressbuchDrucken)(Sub(d)
                                                                                       d.rdbGesAdrbDrucken.Checked = True
                                                                                       d.prtDocDruckenAdrBuch.DefaultPageSettings.Landscape = Quer
                                                                                       d.cmdDrucken.PerformClick()
                                                                                   End Sub), Taste("OK"))
                                         Call New frmAdressbuchDrucken().ShowDialog()
                                     End Sub, Art)
        a.Close()
        AlleBeantwortet()
        Return Text
    End Function

    ''' <summary>Lines Praefix & 1 to Praefix & Anzahl, joined by line breaks.</summary>
    Friend Shared Function Nummern(ByVal Praefix As String, ByVal Anzahl As Integer) As String
        ' For example, Nummern("A", 3) gives "A1", "A2" and "A3" on three lines.
        Return String.Join(vbLf, Enumerable.Range(1, Anzahl).Select(Function(i) Praefix & i))
    End Function

    <Fact>
    Public Sub Drucken_GanzesBuch_SeitenwechselAmEndeEinesEintrags()
        Kontakt("Lang", "Anna")
        Kontakt("Zwei", "Bert")
        ' Counts tokens such as A12 in the text before the first form feed, which is page 1.
        Dim AufSeite1 = Function(Druck As String, Praefix As String) Regex.Matches(Druck.Split(vbFormFeed)(0), "\b" & Praefix & "\d+\b").Count
        ' How many address lines fit on page 1 below the name; the last of them crosses the margin.
        TabelleAdressbuch.Rows(0)("Adresse") = Nummern("A", 80)
        ' 80 lines are more than one page holds; the count on page 1 is the measured capacity.
        Dim Zeilen As Integer = AufSeite1(DruckeAlle(), "A")
        ' The block ends exactly with that line: it is printed once.
        TabelleAdressbuch.Rows(0)("Adresse") = Nummern("A", Zeilen)
        Dim Text As String = DruckeAlle()
        ' An address that exactly fills the page must not make the entry start again on page 2.
        Assert.Equal(1, Regex.Matches(Text, "Anna Lang").Count)
        Assert.Equal(Zeilen, Regex.Matches(Text, "\bA\d+\b").Count)
        Assert.Contains("Bert Zwei", Text)
        ' The remarks end with the line that crosses the margin: the next entry follows whole.
        TabelleAdressbuch.Rows(0)("Adresse") = "Weg 1"
        TabelleAdressbuch.Rows(0)("Bemerkungen") = Nummern("R", 80)
        Zeilen = AufSeite1(DruckeAlle(), "R")
        ' One line fewer, so the remarks end with the line that crosses the margin, as in the
        ' test's comment.
        TabelleAdressbuch.Rows(0)("Bemerkungen") = Nummern("R", Zeilen - 1)
        Text = DruckeAlle()
        Assert.Contains("Bert Zwei", Text)
        ' "12345 Ort" is the second address line of the next entry, so that entry is present
        ' complete.
        Assert.Contains("12345 Ort", Text)
    End Sub

    <Fact>
    Public Sub Drucken_GanzesBuch_BemerkungenInnerhalbDerRaender_AuchImQuerformat()
        ' 900 words in one line force the remarks to wrap many times.
        Dim Woerter As String = String.Join(" ", Enumerable.Range(1, 900).Select(Function(i) "wort" & i))
        Kontakt("Eins", "Anna")
        TabelleAdressbuch.Rows(0)("Bemerkungen") = Woerter
        ' Group 1 is a word's right edge (xMax) and group 2 is its text.
        Dim Boxen = Regex.Matches(DruckeAlle(False, "-bbox"), "<word xMin=""[\d.]+"" yMin=""[\d.]+"" xMax=""([\d.]+)"" yMax=""[\d.]+"">([^<]*)</word>").Cast(Of Match)()
        ' Every word, once and in order, and none past the right margin: 100 of 827 hundredths of
        ' an inch, in points.
        Assert.Equal(Woerter.Split(" "c), Boxen.Select(Function(m) m.Groups(2).Value).Where(Function(w) w.StartsWith("wort")))
        ' 827 minus 100 gives 727 hundredths of an inch, and 727 × 0.72 = 523.44 points. Adding 1
        ' point of slack gives a limit of 524.44.
        Assert.InRange(Boxen.Max(Function(m) CDbl(m.Groups(1).Value)), 0, (827 - 100) * 0.72 + 1)
        ' Landscape pages end at their own bottom margin, so no line is lost below the sheet.
        ' (Lines are short: Mono clips landscape drawing at the portrait width.)
        TabelleAdressbuch.Rows(0)("Bemerkungen") = Nummern("R", 60)
        ' All 60 lines have to appear across the landscape pages.
        Assert.Equal(60, Regex.Matches(DruckeAlle(True), "\bR\d+\b").Count)
    End Sub

End Class
