''' <summary>
''' Drives the options window and the template, group and category managers reached from it,
''' checking the settings they store and what survives a restart. Each test starts on a fresh data
''' folder and sets the program's shared data, such as PersoenlicheDaten, FormatVorlagen and
''' Verteiler, directly. It then answers the modal windows in the order they open. The options
''' window is handled through InOptionen; the text, file and message windows opened inside it are
''' handled through answers queued just before the click that opens them. Message texts are checked
''' through Meldungen, and Neustart shows what was written to the files.
''' </summary>
Public Class OptionenTests

    Private Haupt As frmHaupt = Starte()

    ''' <summary>
    ''' Fenster infers the window type from Aktion. AlleBeantwortet then rethrows the first failure
    ''' raised inside the window and requires that every answer queued during it, such as
    ''' confirmations, was used.
    ''' </summary>
    Private Sub InOptionen(ByVal Aktion As Action(Of frmOptionen))
        Beantworte(Fenster(Aktion))
        Haupt.mnuOptionen.PerformClick()
        AlleBeantwortet()
    End Sub

    Private Function Bild(ByVal Name As String, ByVal Format As Drawing.Imaging.ImageFormat) As String
        ' Each picture goes into its own new folder, so names can repeat across calls; a 30 by 10
        ' bitmap is enough for the logo loading checks.
        Dim Pfad As String = Path.Combine(NeuerOrdner(), Name)
        Using b As New Drawing.Bitmap(30, 10)
            b.Save(Pfad, Format)
        End Using
        Return Pfad
    End Function

    ''' <summary>A template as the manager stores it, with empty texts and no extras.</summary>
    Friend Shared Function Vorlage(ByVal Name As String) As FormatVorl
        Return New FormatVorl With {.Name = Name, .KopfFussZeileInhalt = "", .Logo_Position = "Rechts", .Logo_Pfad = "", .AbsAdressKopfInhalt = ""}
    End Function

    <Fact>
    Public Sub Sprache_NeinLaesstOffen_JaStelltUm()
        ' The value is read inside the window and asserted afterwards. The first OK, answered No,
        ' must leave the window open with English still set.
        Dim NachNein As Boolean
        InOptionen(Sub(o)
                       o.cmbAllgSprache.SelectedItem = "Deutsch"
                       ' The answer is queued before OK because the confirmation box opens within
                       ' the OK click.
                       Beantworte(Knopf(DialogResult.No))
                       o.cmdOK.PerformClick()
                       NachNein = o.Visible And StandardEinstellungen.Sprache = "English"
                       Beantworte(Knopf(DialogResult.Yes))
                       o.cmdOK.PerformClick()
                   End Sub)
        Assert.True(NachNein)
        ' Both OK clicks ask the same question, once answered No and once Yes.
        Assert.Equal({"Are you sure to use the selected options permanentely?", "Are you sure to use the selected options permanentely?"}, Meldungen)
        Assert.Equal("Deutsch", StandardEinstellungen.Sprache)
        ' The German texts appear at once in the main menu and in a window opened afterwards.
        Assert.Equal("Datei", Haupt.mnuDatei.Text)
        Dim Titel As String = Nothing
        Beantworte(Fenster(Of frmAdressbuch)(Sub(a)
                                                 Titel = a.Text & "/" & a.cmdNeuerEintr.Text
                                                 a.cmdOK.PerformClick()
                                             End Sub))
        Haupt.mnuAdressbuch.PerformClick()
        AlleBeantwortet()
        Assert.Equal("Adressbuch/Neuer Eintrag", Titel)
    End Sub

    <Fact>
    Public Sub PersoenlicheDaten_BleibenNachNeustart()
        InOptionen(Sub(o)
                       o.tabOptionen.SelectedTab = o.tabPersDaten
                       Beantworte(Fenster(Of frmOptionenPersDatenAendern)(Sub(p)
                                                                              p.txtName.Text = "Muster"
                                                                              p.txtVorname.Text = "Max"
                                                                              p.txtOrt.Text = "Bonn"
                                                                              p.txtEMail.Text = "max@muster.de"
                                                                              p.txtUstIDNr.Text = "DE123"
                                                                              p.cmdOK.PerformClick()
                                                                          End Sub))
                       o.cmdPersAendern.PerformClick()
                       ' The label shows the first name before the name straight after the change
                       ' dialog, before the options are confirmed.
                       Assert.Equal("Max Muster", o.lblPersNameWert.Text)
                       Beantworte(Knopf(DialogResult.Yes))
                       o.cmdOK.PerformClick()
                   End Sub)
        ' The five fields are read back from the files written on close.
        Haupt = Neustart(Haupt)
        Assert.Equal({"Muster", "Max", "Bonn", "max@muster.de", "DE123"}, {PersoenlicheDaten.Name, PersoenlicheDaten.Vorname, PersoenlicheDaten.Ort, PersoenlicheDaten.EMail, PersoenlicheDaten.UstNummer})
    End Sub

    <Fact>
    Public Sub Formatvorlagen_AnlegenMitTextenDatumUndLogo()
        ' Firm, name and street feed the automatic sender address checked at the end.
        PersoenlicheDaten.Firma = "Muster GmbH"
        PersoenlicheDaten.Vorname = "Max"
        PersoenlicheDaten.Name = "Muster"
        PersoenlicheDaten.Strasse = "Weg 1"
        Dim Png As String = Bild("logo.png", Drawing.Imaging.ImageFormat.Png)
        Dim Jpg As String = Bild("logo.jpg", Drawing.Imaging.ImageFormat.Jpeg)
        ' This file has a picture ending but text inside, so loading it gives a read error.
        Dim KeinBild As String = Path.Combine(NeuerOrdner(), "kein.jpg")
        File.WriteAllText(KeinBild, "kein Bild")
        InOptionen(Sub(o)
                       Beantworte(Fenster(Of frmOptionenFormatVorlagen)(
                           Sub(v)
                               v.rdbNeueFormatVorl.Checked = True
                               ' Adding without a name shows a message, which this OK answers.
                               Beantworte(Knopf(DialogResult.OK))
                               v.cmdHinzufuegen.PerformClick()
                               v.txtNeueFormatVorl.Text = "Firma"
                               Beantworte(Fenster(Of frmMiscTextInhalt)(Sub(t)
                                                                            t.txtInhalt.Text = "Fuss Text"
                                                                            t.cmdOK.PerformClick()
                                                                        End Sub))
                               v.cmdKopfFussZeileInhalt.PerformClick()
                               Beantworte(Fenster(Of frmMiscTextInhalt)(Sub(t)
                                                                            t.cmdAutomatisch.PerformClick()
                                                                            t.cmdOK.PerformClick()
                                                                        End Sub))
                               v.cmdAbsAdressKopfInhalt.PerformClick()
                               v.cmbDatum.SelectedIndex = 2
                               v.chkLogo.Checked = True
                               v.rdbLogoLinks.Checked = True
                               ' The file dialog's answer is followed by one for a message box:
                               ' the PNG is refused with the read error, whose list of endings has
                               ' no png.
                               Beantworte(Datei(Png), Knopf(DialogResult.OK))
                               v.cmdLogoLoad.PerformClick()
                               Beantworte(Datei(KeinBild), Knopf(DialogResult.OK))
                               v.cmdLogoLoad.PerformClick()
                               ' Only the JPEG loads, so no message answer is queued and the
                               ' stored path is Jpg.
                               Beantworte(Datei(Jpg))
                               v.cmdLogoLoad.PerformClick()
                               ' This click stores Firma; the fields stay filled for the next
                               ' template.
                               v.cmdHinzufuegen.PerformClick()
                               v.txtNeueFormatVorl.Text = "Privat"
                               ' A text typed and then cancelled leaves the label alone.
                               Beantworte(Fenster(Of frmMiscTextInhalt)(Sub(t)
                                                                            t.txtInhalt.Text = "verworfen"
                                                                            t.cmdAbbrechen.PerformClick()
                                                                        End Sub))
                               v.cmdKopfFussZeileInhalt.PerformClick()
                               ' OK keeps Privat as the second template, although the add button
                               ' was never clicked for it. It carries the footer text still in the
                               ' label.
                               v.cmdOK.PerformClick()
                           End Sub))
                       o.cmdAllgFormatVerw.PerformClick()
                       o.cmdOK.PerformClick()
                   End Sub)
        Dim Lesefehler As String = "The selected file cannot be read. Please select a picture with one of the following file-endings: *.jpg, *.gif, *.bmp, *.tif!"
        ' One message comes for the missing name and one read error each for the PNG and the text
        ' file. The JPEG and the options' OK add none.
        Assert.Equal({"Please enter a name for the new style template!", Lesefehler, Lesefehler}, Meldungen)
        Haupt = Neustart(Haupt)
        Assert.Equal(2, FormatVorlagen.Length)
        Dim f As FormatVorl = FormatVorlagen(0)
        Assert.Equal({"Firma", "Fuss Text", "Links", Jpg}, {f.Name, f.KopfFussZeileInhalt, f.Logo_Position, f.Logo_Pfad})
        ' Every part chosen in the dialog is switched on, and DatumFormat keeps the combo index 2.
        Assert.True(f.KopfFussZeile And f.FussZeile And f.Logo And f.AbsAdressKopf And f.Datum)
        Assert.Equal(2, f.DatumFormat)
        ' Splitting on any line ending and dropping empty lines makes the check independent of
        ' line-ending style. The first three lines are firm, first name with name, and street.
        Assert.Equal({"Muster GmbH", "Max Muster", "Weg 1"}, f.AbsAdressKopfInhalt.Split({vbCrLf, vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Take(3))
        Assert.Equal("Privat", FormatVorlagen(1).Name)
        Assert.Equal("Fuss Text", FormatVorlagen(1).KopfFussZeileInhalt)
    End Sub

    <Fact>
    Public Sub Ortsdatum_OhneOrt_DatumInVerwaltungBriefUndSerienbrief()
        ' The template took the place and date while a place was set; the place was cleared since.
        Dim f As FormatVorl = Vorlage("Ort")
        f.Datum = True
        ' Format 4 is set while no place exists, to see what the manager and both printouts do in
        ' that case.
        f.DatumFormat = 4
        FormatVorlagen = {f}
        PersoenlicheDaten.Ort = ""
        AdressbuchTests.Kontakt("Muster", "Max")
        Verteiler = {New Vert With {.Name = "Eins", .IDNummern = {1}}}
        ' Both printouts must contain today's date in this day.month.year form.
        Dim Datum As String = Format(Today, "dd.MM.yyyy")
        Dim Gewaehlt As Integer = -1
        Beantworte(Fenster(Of frmOptionenFormatVorlagen)(Sub(v)
                                                             Gewaehlt = v.cmbDatum.SelectedIndex
                                                             v.cmdAbbrechen.PerformClick()
                                                         End Sub))
        ' Call is needed because a statement cannot start with New; the answer queued above reads
        ' the date combo and cancels.
        Call New frmOptionenFormatVorlagen().ShowDialog()
        Dim Texte As New List(Of String)
        Dim b As New frmAdressbuchBrief
        b.Show()
        b.txtEmpf.Text = "Max Muster"
        Texte.Add(BriefTests.Drucke(b))
        b.Close()
        SerienTests.InSerienbrief(Sub(s)
                                      Texte.Add(SerienTests.Drucke(s))
                                      s.cmdAbbrechen.PerformClick()
                                  End Sub)
        ' The manager shows index 0 for this template.
        Assert.Equal(0, Gewaehlt)
        Assert.Equal(2, Texte.Count)
        For Each Druck In Texte
            Assert.Contains(Datum, Druck)
        Next
    End Sub

    <Fact>
    Public Sub KopfFussZeile_AutomatischAusPersoenlichenDaten()
        PersoenlicheDaten.Telefon = "0228 1"
        PersoenlicheDaten.KontoNr = "42"
        PersoenlicheDaten.BLZ = "100"
        PersoenlicheDaten.KreditInstitut = "Bank"
        Dim Text As String = Nothing
        ' The window is shown non-modally, so the timer gives it no answer; only the text window
        ' opened by the click below is answered.
        Dim v As New frmOptionenFormatVorlagen
        v.Show()
        v.rdbNeueFormatVorl.Checked = True
        v.chkAbsAdressKopf.Checked = False
        Beantworte(Fenster(Of frmMiscTextInhalt)(Sub(t)
                                                     t.cmdAutomatisch.PerformClick()
                                                     t.cmdOK.PerformClick()
                                                 End Sub))
        v.cmdKopfFussZeileInhalt.PerformClick()
        AlleBeantwortet()
        ' The automatic text is built from the personal data set above: phone, then account
        ' number, bank ID and bank name.
        Assert.Contains("Tel.: 0228 1", v.lblKopfFussZeileInhalt.Text)
        Assert.Contains("Bank account: Account No. 42 Bank ID: 100 (Bank)", v.lblKopfFussZeileInhalt.Text)
        v.Close()
    End Sub

    <Fact>
    Public Sub Formatvorlagen_LoeschenUndAbbrechen()
        FormatVorlagen = {Vorlage("Eins"), Vorlage("Zwei")}
        Beantworte(Fenster(Of frmOptionenFormatVorlagen)(Sub(v)
                                                             v.cmbBestFormatVorl.SelectedIndex = 1
                                                             ' Deleting and then cancelling must keep both
                                                             ' templates.
                                                             v.cmdLoeschen.PerformClick()
                                                             v.cmdAbbrechen.PerformClick()
                                                         End Sub))
        Call New frmOptionenFormatVorlagen().ShowDialog()
        Assert.Equal(2, FormatVorlagen.Length)
        Beantworte(Fenster(Of frmOptionenFormatVorlagen)(Sub(v)
                                                             v.cmbBestFormatVorl.SelectedIndex = 0
                                                             ' Deleting the first template and confirming leaves
                                                             ' only Zwei.
                                                             v.cmdLoeschen.PerformClick()
                                                             v.cmdOK.PerformClick()
                                                         End Sub))
        Call New frmOptionenFormatVorlagen().ShowDialog()
        AlleBeantwortet()
        Assert.Equal({"Zwei"}, FormatVorlagen.Select(Function(f) f.Name))
    End Sub

    <Fact>
    Public Sub Standardvorlage_UndVerteiler_NachLoeschenOeffnenAlleFenster()
        FormatVorlagen = {Vorlage("Eins"), Vorlage("Zwei")}
        ' ReDim with upper bound 1 makes two groups, A and B, both holding address ID 1.
        ReDim Verteiler(1)
        Verteiler(0).Name = "A" : Verteiler(0).IDNummern = {1}
        Verteiler(1).Name = "B" : Verteiler(1).IDNummern = {1}
        ' The address with ID 1 and an e-mail address is the one the groups refer to.
        TabelleAdressbuch.Rows.Add("1", CStr(Today), "Meier", "Anna", "", "", "", "", "", "a@b.de", "", "", "", "")
        AdressBuchAenderung = True
        ' The default group list is disabled without the full version; it is set directly here.
        InOptionen(Sub(o)
                       ' Both controls are off without the full version. Setting SelectedIndex in
                       ' code still takes effect, as the stored defaults checked after the restart
                       ' show.
                       Assert.False(o.cmbAdrVerteiler.Enabled Or o.cmdAdrVerteiler.Enabled)
                       o.cmbAllgFormatVorl.SelectedIndex = 1
                       o.cmbAdrVerteiler.SelectedIndex = 1
                       Beantworte(Knopf(DialogResult.Yes))
                       o.cmdOK.PerformClick()
                   End Sub)
        Assert.False(StandardEinstellungen.Vollversion)
        Haupt = Neustart(Haupt)
        ' Index 1 of each list is stored as the default and read back after the restart.
        Assert.Equal({1, 1}, {StandardEinstellungen.StdFormVorl, StandardEinstellungen.StdVerteiler})
        Dim Gruppe As String = Nothing
        Dim m As New frmAdressbuchSerienEMail
        m.Show()
        ' The serial mail window preselects the default group B.
        Gruppe = m.cmbVerteiler.Text
        m.Close()
        Assert.Equal("B", Gruppe)
        ' Delete both defaults in their managers.
        InOptionen(Sub(o)
                       ' This deletes the default template; the default group follows in its own
                       ' manager. The windows opened afterwards must still open while the stored
                       ' defaults point past the shortened lists.
                       Beantworte(Fenster(Of frmOptionenFormatVorlagen)(Sub(v)
                                                                            v.cmbBestFormatVorl.SelectedIndex = 1
                                                                            v.cmdLoeschen.PerformClick()
                                                                            v.cmdOK.PerformClick()
                                                                        End Sub))
                       o.cmdAllgFormatVerw.PerformClick()
                       o.cmdOK.PerformClick()
                   End Sub)
        Beantworte(Fenster(Of frmAdressbuchVerteiler)(Sub(v)
                                                          v.cmbBestVert.SelectedIndex = 1
                                                          v.cmdLoeschen.PerformClick()
                                                          v.cmdOK.PerformClick()
                                                      End Sub))
        Call New frmAdressbuchVerteiler().ShowDialog()
        AlleBeantwortet()
        ' The loop variable hides the Fenster helper only inside the loop; the helper is used
        ' again after Next.
        For Each Fenster As Form In {New frmOptionen, New frmAdressbuchBrief}
            Fenster.Show()
            Fenster.Close()
        Next
        ' The serial letter opens from the serial mail window with the preselected group.
        Dim s As New frmAdressbuchSerienEMail
        s.Show()
        Beantworte(Fenster(Of frmAdressbuchSerienBrief)(Sub(b) b.cmdAbbrechen.PerformClick()))
        s.cmdSerienBrief.PerformClick()
        s.Close()
        AlleBeantwortet()
        ' Both defaults fall back to index 0 after their entries are deleted.
        Assert.Equal({0, 0}, {StandardEinstellungen.StdFormVorl, StandardEinstellungen.StdVerteiler})
    End Sub

    <Fact>
    Public Sub Kategorien_AutomatischSpeichernUndHistorieLoeschen()
        ' Opens the address book non-modally and creates one entry with the given category through
        ' the answered entry dialog.
        Dim NeuerEintrag = Sub(Kategorie As String)
                               Beantworte(Fenster(Of frmAdressbuchEintrag)(Sub(e)
                                                                               e.txtName.Text = "N" & Kategorie
                                                                               e.cmbKategorie.Text = Kategorie
                                                                               e.cmdOK.PerformClick()
                                                                           End Sub))
                               Dim a As New frmAdressbuch
                               a.Show()
                               a.cmdNeuerEintr.PerformClick()
                               a.Close()
                               AlleBeantwortet()
                           End Sub
        NeuerEintrag("Kunde")
        ' With saving on, the typed category joins the suggestion list.
        Assert.Equal({"Kunde"}, AdressKategorien)
        InOptionen(Sub(o)
                       o.chkAdrKategSpeichern.Checked = False
                       Beantworte(Knopf(DialogResult.Yes))
                       o.cmdOK.PerformClick()
                   End Sub)
        NeuerEintrag("Lieferant")
        ' With saving off, the new category is kept on the address row only; the suggestion list
        ' stays as it was.
        Assert.Equal({"Kunde"}, AdressKategorien)
        Assert.Equal("Lieferant", TabelleAdressbuch.Rows(1)("Kategorie"))
        InOptionen(Sub(o)
                       o.tabOptionen.SelectedTab = o.tabAdressBuch
                       Beantworte(Knopf(DialogResult.OK))
                       ' Clearing the history asks a question, which is answered OK. The options
                       ' window is then cancelled, yet the entry dialog below offers no
                       ' suggestions.
                       o.cmdAdrKategLoeschen.PerformClick()
                       o.cmdAbbrechen.PerformClick()
                   End Sub)
        Dim Vorschlaege As Integer = -1
        Beantworte(Fenster(Of frmAdressbuchEintrag)(Sub(e)
                                                        Vorschlaege = e.cmbKategorie.Items.Count
                                                        e.cmdAbbrechen.PerformClick()
                                                    End Sub))
        Dim b As New frmAdressbuch
        b.Show()
        b.cmdNeuerEintr.PerformClick()
        b.Close()
        AlleBeantwortet()
        Assert.Equal(0, Vorschlaege)
        Haupt = Neustart(Haupt)
        ' After the restart no category list is loaded and the switched-off setting is kept.
        Assert.Null(AdressKategorien)
        Assert.False(StandardEinstellungen.AdrKategSpeichern)
    End Sub

End Class
