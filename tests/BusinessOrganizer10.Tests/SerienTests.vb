''' <summary>
''' Tests the group editor and the serial letter window against one address book of four contacts
''' and one format template, both set up by the constructor. Each test sets the global Verteiler
''' list, opens a form through InVerteiler or InSerienbrief, and drives its controls with clicks and
''' property settings. It then checks the collected Meldungen, the resulting group list, the content
''' of Contacts/Verteiler.bo, or the printed text that Drucke captures. The group test runs three
''' dialog sessions in a fixed order, and each session builds on the groups the previous one left
''' behind. Letter tests split the printed text at form feeds, which gives one page per member found
''' in the address book.
''' </summary>
Public Class SerienTests

    ''' <summary>
    ''' Haupt holds the open main window; the group test replaces it through Neustart and Starte so
    ''' that later steps use the reloaded one.
    ''' </summary>
    Private Haupt As frmHaupt = Starte()

    Public Sub New()
        ' The four contacts appear as grid rows 0 to 3 with IDs 1 to 4, as the assertions expect;
        ' Vier is the only contact without an e-mail address.
        AdressbuchTests.Kontakt("Eins", "Anna", "anna@eins.de")
        AdressbuchTests.Kontakt("Zwei", "Bert", "bert@zwei.de")
        AdressbuchTests.Kontakt("Drei", "Carl", "carl@drei.de")
        AdressbuchTests.Kontakt("Vier", "Dora")
        FormatVorlagen = {OptionenTests.Vorlage("Schlicht")}
    End Sub

    ''' <summary>Runs Aktion in the groups window as a test opens it, without the full version.</summary>
    Private Sub InVerteiler(ByVal Aktion As Action(Of frmAdressbuchVerteiler))
        ' The answer is registered before ShowDialog because ShowDialog does not return until the
        ' window closes, so Aktion must run from inside the modal loop.
        Beantworte(Fenster(Aktion))
        Call New frmAdressbuchVerteiler().ShowDialog()
        AlleBeantwortet()
    End Sub

    Private Shared Sub Waehle(ByVal Grid As DataGridView, ParamArray Zeilen() As Integer)
        ' The selection is cleared first so that only the listed zero-based rows end up selected;
        ' for example, Waehle(grid, 0, 1, 2) selects the contacts with IDs 1, 2 and 3.
        Grid.ClearSelection()
        For Each z In Zeilen
            Grid.Rows(z).Selected = True
        Next
    End Sub

    <Fact>
    Public Sub Verteiler_AnlegenAendernLoeschen_OKSpeichert_AbbrechenVerwirft()
        ' The left grid rows are captured inside the dialog and checked after it has closed.
        Dim Links As List(Of String) = Nothing
        InVerteiler(Sub(v)
                        v.rdbNeuerVert.Checked = True
                        ' Neither members nor name, then members without a name.
                        v.cmdHinzufuegen.PerformClick()
                        Waehle(v.grdLinks, 0, 1, 2)
                        v.cmdHinzu.PerformClick()
                        ' The first Hinzufuegen click had no members and no name, and this one has
                        ' no name, which gives the two messages in that order.
                        v.cmdHinzufuegen.PerformClick()
                        v.txtNeuerVert.Text = "Alle"
                        v.cmdHinzufuegen.PerformClick()
                        ' Row 3 (ID 4) is picked for the second group; it is never added with
                        ' Hinzufuegen, yet OK with the name Vierer still stores it, as the
                        ' assertion Vierer:4 shows.
                        Waehle(v.grdLinks, 3)
                        v.cmdHinzu.PerformClick()
                        v.txtNeuerVert.Text = "Vierer"
                        v.cmdOK.PerformClick()
                    End Sub)
        Assert.Equal({"Please add at least one member to the new group!", "Please enter a name for the new group!"}, Meldungen)
        Assert.Equal({"Alle:1,2,3", "Vierer:4"}, Verteiler.Select(Function(g) g.Name & ":" & String.Join(",", g.IDNummern)))
        InVerteiler(Sub(v)
                        ' Removing right row 1 takes ID 2 out of Alle, which leaves IDs 2 and 4 on
                        ' the left; left row 1 is then ID 4, so Alle becomes 1,3,4 and only ID 2
                        ' stays on the left.
                        v.cmbBestVert.SelectedIndex = 0
                        Waehle(v.grdRechts, 1)
                        v.cmdEntfernen.PerformClick()
                        Waehle(v.grdLinks, 1)
                        v.cmdHinzu.PerformClick()
                        Links = Hilfen.Zeilen(v.grdLinks)
                        ' Index 1 is Vierer, so the delete removes that group before OK.
                        v.cmbBestVert.SelectedIndex = 1
                        v.cmdLoeschen.PerformClick()
                        v.cmdOK.PerformClick()
                    End Sub)
        Assert.Equal({"2||Zwei|Bert|bert@zwei.de"}, Links)
        Assert.Equal({"Alle:1,3,4"}, Verteiler.Select(Function(g) g.Name & ":" & String.Join(",", g.IDNummern)))
        InVerteiler(Sub(v)
                        ' The delete is followed by Abbrechen, so the group Alle must survive both
                        ' in memory and on disk.
                        v.cmbBestVert.SelectedIndex = 0
                        v.cmdLoeschen.PerformClick()
                        v.cmdAbbrechen.PerformClick()
                    End Sub)
        Haupt = Neustart(Haupt)
        ' A stored group is its name, one member ID per line, and then "$".
        Assert.Equal({"Alle", "1", "3", "4", "$"}, File.ReadAllLines(HomePfad & "Contacts/Verteiler.bo"))
        Assert.Equal({"Alle:1,3,4"}, Verteiler.Select(Function(g) g.Name & ":" & String.Join(",", g.IDNummern)))
        ' A file that ends before the last group's "$" keeps what it holds.
        Haupt.Close()
        ' The second group has no closing "$", but it still loads with ID 4.
        File.WriteAllLines(HomePfad & "Contacts/Verteiler.bo", {"Alle", "1", "3", "$", "Rest", "4"})
        Haupt = Starte(HomePfad)
        Assert.Equal({"Alle:1,3", "Rest:4"}, Verteiler.Select(Function(g) g.Name & ":" & String.Join(",", g.IDNummern)))
    End Sub

    ''' <summary>Opens the serial letter from the serial mail window for the default group.</summary>
    Friend Shared Sub InSerienbrief(ByVal Aktion As Action(Of frmAdressbuchSerienBrief))
        Dim Serie As New frmAdressbuchSerienEMail
        ' The serial mail window is shown non-modally so that its letter button can be clicked;
        ' the letter answer is registered before that click.
        Serie.Show()
        Beantworte(Fenster(Aktion))
        Serie.cmdSerienBrief.PerformClick()
        Serie.Close()
        AlleBeantwortet()
    End Sub

    Friend Shared Function Drucke(ByVal b As frmAdressbuchSerienBrief) As String
        Return PdfText(Sub()
                           ' The OK answer is registered before the print click, and PdfText
                           ' returns the text that the click printed.
                           Beantworte(Taste("OK"))
                           b.cmdDrucken.PerformClick()
                       End Sub)
    End Function

    <Fact>
    Public Sub Serienbrief_MitgliederOhneAdresse_BriefeNurFuerVorhandene()
        Dim DruckeFuer = Function(IDs As Integer()) As String
                              Dim Text As String = Nothing
                              ' Verteiler is replaced with one group that holds exactly the given
                              ' IDs, and the text printed for that group is returned.
                              Verteiler = {New Vert With {.Name = "Luecken", .IDNummern = IDs}}
                              InSerienbrief(Sub(b)
                                                ' Salutation index 4 produces "Dear <first> <last>,"
                                                ' as the expected lines show.
                                                b.cmbAnrede.SelectedIndex = 4
                                                b.txtInhalt.Text = "Wir laden ein."
                                                Text = Drucke(b)
                                                b.cmdAbbrechen.PerformClick()
                                            End Sub)
                              Return Text
                          End Function
        ' IDs 99 and 98 have no contact, so after empty pages are dropped only Bert's page
        ' remains.
        Dim Seiten() As String = DruckeFuer({99, 2, 98}).Split(vbFormFeed).Where(Function(s) s.Trim() <> "").ToArray()
        Assert.Equal({"Bert Zwei", "Weg 1", "12345 Ort", "Dear Bert Zwei,", "Wir laden ein."}, BriefTests.Zeilen(Seiten.Single()))
        ' No member in the address book: no letter.
        Assert.Empty(BriefTests.Zeilen(DruckeFuer({99})))
    End Sub

    <Fact>
    Public Sub Serienbrief_Querformat_ZweiterDruckWieDerErste()
        Verteiler = {New Vert With {.Name = "Zwei", .IDNummern = {1, 2}}}
        ' 300 words fill a long body, and a second landscape print must give the same lines as the
        ' first, so printing must carry no state over to the next print.
        Dim Woerter As String = AufgabenTests.Woerter(300)
        Dim Erster As String = Nothing
        Dim Zweiter As String = Nothing
        InSerienbrief(Sub(b)
                          b.txtInhalt.Text = Woerter
                          b.prtDocVorschau.DefaultPageSettings.Landscape = True
                          Erster = Drucke(b)
                          Zweiter = Drucke(b)
                          b.cmdAbbrechen.PerformClick()
                      End Sub)
        Assert.Equal(BriefTests.Zeilen(Erster), BriefTests.Zeilen(Zweiter))
    End Sub

    <Fact>
    Public Sub Serienbrief_OhneGewaehltenVerteiler_NullSeiten()
        Verteiler = {New Vert With {.Name = "Drei", .IDNummern = {1, 2, 3}}}
        ' A value of -1 selects no group, so the page count stays "0" even after body text is
        ' entered.
        SelVerteiler = -1
        Dim b As New frmAdressbuchSerienBrief
        b.Show()
        b.txtInhalt.Text = "Text"
        Dim Seiten As String = b.lblAnzSeitenWert.Text
        b.Close()
        Assert.Equal("0", Seiten)
    End Sub

    <Fact>
    Public Sub Serienbrief_SpeichernInNichtSchreibbareDatei_GibtMeldung()
        Verteiler = {New Vert With {.Name = "Eins", .IDNummern = {1}}}
        InSerienbrief(Sub(b)
                          b.txtInhalt.Text = "Wir laden ein."
                          ' The file dialog answer points to a path under /proc that cannot be
                          ' written, and that leads to the final message.
                          Beantworte(Datei("/proc/brief.txt"), Knopf(DialogResult.OK))
                          b.mnuSpeichernUnter.PerformClick()
                          b.cmdAbbrechen.PerformClick()
                      End Sub)
        Assert.Equal("File cannot be saved!", Meldungen.Last())
    End Sub

    <Fact>
    Public Sub Serienbrief_EinBriefJeMitglied()
        Verteiler = {New Vert With {.Name = "Drei", .IDNummern = {1, 2, 3}}}
        Dim Text As String = Nothing
        InSerienbrief(Sub(b)
                          b.cmbAnrede.SelectedIndex = 4
                          b.txtBetreff.Text = "Einladung"
                          b.txtInhalt.Text = "Wir laden ein."
                          Text = Drucke(b)
                          b.cmdAbbrechen.PerformClick()
                      End Sub)
        Dim Seiten() As String = Text.Split(vbFormFeed).Where(Function(s) s.Trim() <> "").ToArray()
        ' There is one page per member, in ID order, each with name, two address lines, subject,
        ' salutation and body.
        Assert.Equal(3, Seiten.Length)
        ' Select with index pairs each expected name and salutation with page i.
        For Each Paar In {({"Anna Eins", "Dear Anna Eins,"}), ({"Bert Zwei", "Dear Bert Zwei,"}), ({"Carl Drei", "Dear Carl Drei,"})}.Select(Function(p, i) New With {.Seite = Seiten(i), .Name = p(0), .Anrede = p(1)})
            Assert.Equal({Paar.Name, "Weg 1", "12345 Ort", "Einladung", Paar.Anrede, "Wir laden ein."}, BriefTests.Zeilen(Paar.Seite))
        Next
    End Sub

    <Fact>
    Public Sub Serienbrief_VorschauMitLeererKopfzeile()
        Dim Vorlage As FormatVorl = OptionenTests.Vorlage("Kopf")
        ' The template turns the header and footer on while they are still empty.
        Vorlage.KopfFussZeile = True
        FormatVorlagen = {Vorlage}
        StandardEinstellungen.SchriftGradText = 13
        Verteiler = {New Vert With {.Name = "Drei", .IDNummern = {1, 2, 3}}}
        Dim Ohne, Mit As Integer
        InSerienbrief(Sub(b)
                          Ohne = BriefTests.Vorschau(b.picVorschau)
                          b.txtBetreff.Text = "Einladung"
                          b.txtInhalt.Text = "Wir laden ein."
                          ' The preview measure taken after the subject and body are added must
                          ' exceed the first one by more than 10.
                          Mit = BriefTests.Vorschau(b.picVorschau)
                          ' Cancelling the font dialog must leave SchriftGradText at 13.
                          Beantworte(Taste("Cancel"))
                          b.cmdSchrift.PerformClick()
                          b.cmdAbbrechen.PerformClick()
                      End Sub)
        Assert.True(Mit > Ohne + 10, Ohne & " " & Mit)
        Assert.Equal(13.0!, StandardEinstellungen.SchriftGradText)
    End Sub

End Class
