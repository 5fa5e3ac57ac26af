''' <summary>
''' Checks the letter window, opened from the address book, through its printed text, its on-screen
''' preview and its file menu. InBrief queues the address book's actions, and inside them the
''' letter's, before the main menu click. Each inner dialog answer is queued with Beantworte just
''' before the click that raises it. PdfText turns printing into text, and Zeilen splits that text
''' into trimmed lines. Vorschau counts pixels of the preview box as shown on screen. The
''' constructor adds one contact and sets a single template, so every test starts with that contact
''' first and with template 0.
''' </summary>
Public Class BriefTests

    Private Haupt As frmHaupt = Starte()

    ''' <summary>
    ''' Runs after the field initializer, so the main form already exists when the contact and
    ''' template are set up.
    ''' </summary>
    Public Sub New()
        AdressbuchTests.Kontakt("Muster", "Max", "max@muster.de")
        FormatVorlagen = {OptionenTests.Vorlage("Schlicht")}
    End Sub

    ''' <summary>Opens the letter from the address book with the first contact selected.</summary>
    Private Sub InBrief(ByVal Aktion As Action(Of frmAdressbuchBrief))
        ' The letter action is queued inside the address book's handler before mnuBrief. cmdOK
        ' closes the address book once the letter has been dealt with.
        Beantworte(Fenster(Of frmAdressbuch)(Sub(a)
                                                 Beantworte(Fenster(Aktion))
                                                 a.mnuBrief.PerformClick()
                                                 a.cmdOK.PerformClick()
                                             End Sub))
        Haupt.mnuAdressbuch.PerformClick()
        AlleBeantwortet()
    End Sub

    ''' <summary>Dark pixels the preview box shows on the screen.</summary>
    Friend Shared Function Vorschau(ByVal Bild As Control) As Integer
        ' Lets pending paint messages run so the screen copy shows the current preview.
        Application.DoEvents()
        Dim Ecke As Point = Bild.PointToScreen(Point.Empty)
        Using b As New Bitmap(Bild.Width, Bild.Height)
            Using g As Graphics = Graphics.FromImage(b)
                ' Copies the control's area from the screen, so the box must be visible and not
                ' covered by another window.
                g.CopyFromScreen(Ecke, Point.Empty, Bild.Size)
            End Using
            Dim Anzahl As Integer = 0
            For x As Integer = 0 To b.Width - 1
                For y As Integer = 0 To b.Height - 1
                    ' Counts only pixels with brightness between 0.7 and 0.95. This leaves out the
                    ' white background and anything darker, so the count changes as text is added
                    ' or moved.
                    If b.GetPixel(x, y).GetBrightness() < 0.95 And b.GetPixel(x, y).GetBrightness() > 0.7 Then Anzahl += 1
                Next
            Next
            Return Anzahl
        End Using
    End Function

    <Fact>
    Public Sub Vorschau_FolgtAnredeUndLeerzeileImEmpfaenger()
        Dim Leer, Voll, AndereAnrede, MitLeerzeile As Integer
        InBrief(Sub(b)
                    Leer = Vorschau(b.picVorschau)
                    b.txtBetreff.Text = "Angebot"
                    b.txtInhalt.Text = "Ein Text"
                    Voll = Vorschau(b.picVorschau)
                    ' A different salutation has to change the preview's pixel count.
                    b.cmbAnrede.SelectedIndex = 4
                    AndereAnrede = Vorschau(b.picVorschau)
                    ' A leading empty line in the recipient field may shift the drawing slightly,
                    ' but the count must stay within 3 of the previous one.
                    b.txtEmpf.Text = vbLf & b.txtEmpf.Text
                    MitLeerzeile = Vorschau(b.picVorschau)
                    b.cmdAbbrechen.PerformClick()
                End Sub)
        ' Adding a subject and body must add more than 10 counted pixels.
        Assert.True(Voll > Leer + 10, Leer & " " & Voll)
        Assert.NotEqual(Voll, AndereAnrede)
        Assert.InRange(MitLeerzeile, AndereAnrede - 3, AndereAnrede + 3)
    End Sub

    ''' <summary>Prints the open letter on the PDF printer and returns the PDF's text.</summary>
    Friend Shared Function Drucke(ByVal b As frmAdressbuchBrief) As String
        ' The answer is queued before cmdDrucken, since that click raises the prompt.
        Return PdfText(Sub()
                           Beantworte(Taste("OK"))
                           b.cmdDrucken.PerformClick()
                       End Sub)
    End Function

    ''' <summary>Prints a new letter with this body and cancels the window; gives the printed text.</summary>
    Private Function DruckeBrief(ByVal Inhalt As String) As String
        Dim Text As String = Nothing
        InBrief(Sub(b)
                    b.txtInhalt.Text = Inhalt
                    Text = Drucke(b)
                    b.cmdAbbrechen.PerformClick()
                End Sub)
        Return Text
    End Function

    ''' <summary>Chooses the recipient with the Addressbook... button, found by its name.</summary>
    Private Shared Sub WaehleEmpfaenger(ByVal b As frmAdressbuchBrief, ByVal Name As String)
        ' Only part of a name is entered in the recipient window; for example, "zw" is expected to
        ' pick the second contact.
        Beantworte(Fenster(Of frmAdressbuchBriefEmpf)(Sub(r)
                                                          r.txtName.Text = Name
                                                          r.cmdOK.PerformClick()
                                                      End Sub))
        b.cmdAdressbuch.PerformClick()
    End Sub

    Friend Shared Function Zeilen(ByVal Text As String) As String()
        ' Splits at line feeds and form feeds, trims each line and drops blank ones, so page
        ' breaks and spacing do not affect comparisons.
        Return Text.Split({vbLf, vbFormFeed}, StringSplitOptions.RemoveEmptyEntries).Select(Function(z) z.Trim()).Where(Function(z) z <> "").ToArray()
    End Function

    <Fact>
    Public Sub Brief_EmpfaengerAusAdressbuch_OeffnenSpeichernDrucken()
        ' A second contact, so the recipient has to be chosen rather than left at the first one.
        AdressbuchTests.Kontakt("Zweite", "Zoe")
        Dim Ordner As String = NeuerOrdner()
        File.WriteAllText(Ordner & "text.txt", "Erste Zeile" & vbLf & "Zweite Zeile" & vbLf)
        Dim Erster As String = Nothing
        InBrief(Sub(b)
                    WaehleEmpfaenger(b, "zw")
                    ' OK without touching the list keeps the recipient.
                    Beantworte(Fenster(Of frmAdressbuchBriefEmpf)(Sub(r) r.cmdOK.PerformClick()))
                    b.cmdAdressbuch.PerformClick()
                    b.cmbAnrede.SelectedIndex = 4
                    b.txtBetreff.Text = "Angebot"
                    ' Opening the file loads its lines into the body, which is then saved and
                    ' printed.
                    Beantworte(Datei(Ordner & "text.txt"))
                    b.mnuOeffnen.PerformClick()
                    Beantworte(Datei(Ordner & "kopie.txt"))
                    b.mnuSpeichernUnter.PerformClick()
                    ' A file that cannot be written gives a message.
                    Beantworte(Datei("/proc/brief.txt"), Knopf(DialogResult.OK))
                    b.mnuSpeichernUnter.PerformClick()
                    Erster = Drucke(b)
                    b.cmdAbbrechen.PerformClick()
                End Sub)
        Assert.Equal({"Erste Zeile", "Zweite Zeile", ""}, File.ReadAllLines(Ordner & "kopie.txt"))
        Assert.Equal("File cannot be saved!", Meldungen.Last())
        ' The expected order is: recipient name and address, subject, the salutation chosen with
        ' index 4, then the body lines from the opened file.
        Assert.Equal({"Zoe Zweite", "Weg 1", "12345 Ort", "Angebot", "Dear Zoe Zweite,", "Erste Zeile", "Zweite Zeile"}, Zeilen(Erster))
    End Sub

    <Fact>
    Public Sub Brief_Querformat_ZweiterDruckUndVorschauWieZuvor()
        Dim Woerter As String = AufgabenTests.Woerter(300)
        Dim Erster As String = Nothing
        Dim Zweiter As String = Nothing
        Dim Vorher, Nachher As Integer
        InBrief(Sub(b)
                    b.txtInhalt.Text = Woerter
                    Vorher = Vorschau(b.picVorschau)
                    ' Set on the preview's print document, so both prints below run in landscape.
                    b.prtDocVorschau.DefaultPageSettings.Landscape = True
                    Erster = Drucke(b)
                    ' A second print must give the same lines as the first, so printing must leave
                    ' nothing behind that changes later pages.
                    Zweiter = Drucke(b)
                    ' Refresh repaints the box so the pixel count reflects its state after both
                    ' prints.
                    b.Refresh()
                    Nachher = Vorschau(b.picVorschau)
                    b.cmdAbbrechen.PerformClick()
                End Sub)
        Assert.Equal(Zeilen(Erster), Zeilen(Zweiter))
        Assert.Equal(Vorher, Nachher)
    End Sub

    <Fact>
    Public Sub Brief_DruckNachSerienMailFenster()
        ' The bulk e-mail window is opened and closed first; the letter must still print its body
        ' afterwards.
        Dim Serie As New frmAdressbuchSerienEMail
        Serie.Show()
        Serie.Close()
        Assert.Contains("Nach der Serienmail", DruckeBrief("Nach der Serienmail"))
    End Sub

    <Fact>
    Public Sub Brief_UeberZweiSeiten_JedesWortEinmal_AuchBeimZweitenDruck()
        Dim Woerter As String = AufgabenTests.Woerter(1200)
        Dim Text As String = Nothing
        Dim Zweiter As String = Nothing
        InBrief(Sub(b)
                    b.txtInhalt.Text = "Dies ist ein Beispieltext" & vbLf & Woerter
                    Text = Drucke(b)
                    Zweiter = Drucke(b)
                    b.cmdAbbrechen.PerformClick()
                End Sub)
        Assert.Equal(Zeilen(Text), Zeilen(Zweiter))
        ' At least two form feeds means the body ran across several pages.
        Assert.True(Text.Split(vbFormFeed).Length >= 3)
        Assert.Contains("Dies ist ein Beispieltext", Zeilen(Text))
        Assert.Equal(Woerter.Split(" "c), AufgabenTests.GedruckteWoerter(Text))
    End Sub

    <Fact>
    Public Sub Brief_LetzteZeileAmSeitenende_KeineLeereSeite()
        ' More and more body lines until the letter needs a second page; that page holds text.
        InBrief(Sub(b)
                    ' With the recipient empty, only body lines fill the page, so the page break
                    ' depends on the line count alone.
                    b.txtEmpf.Text = ""
                    For Anzahl As Integer = 20 To 120
                        ' A new PreviewPrintController for each pass renders the pages as images,
                        ' and GetPreviewPageInfo returns the pages from the last Print.
                        b.prtDocVorschau.PrintController = New PreviewPrintController
                        b.txtInhalt.Text = String.Join(vbLf, Enumerable.Range(1, Anzahl).Select(Function(i) "Zeile " & i))
                        b.prtDocVorschau.Print()
                        Dim Seiten() As PreviewPageInfo = DirectCast(b.prtDocVorschau.PrintController, PreviewPrintController).GetPreviewPageInfo()
                        If Seiten.Length > 1 Then
                            Dim Seite2 As Bitmap = DirectCast(Seiten(1).Image, Bitmap)
                            Dim Tinte As Boolean = False
                            ' Samples every fourth pixel, and any sample darker than 0.5 counts as
                            ' ink.
                            For x As Integer = 0 To Seite2.Width - 1 Step 4
                                For y As Integer = 0 To Seite2.Height - 1 Step 4
                                    If Seite2.GetPixel(x, y).GetBrightness() < 0.5 Then Tinte = True
                                Next
                            Next
                            Assert.True(Tinte, "page 2 is empty at " & Anzahl & " lines")
                            ' Only the first line count that spills onto page 2 is checked,
                            ' because that is the case where the last line just fits at the bottom
                            ' of page 1.
                            Exit For
                        End If
                    Next
                    b.cmdAbbrechen.PerformClick()
                End Sub)
    End Sub

    <Fact>
    Public Sub Schriftart_AbbrechenBehaeltSchrift()
        ' Set before the letter opens, so the font dialog starts from size 13.
        StandardEinstellungen.SchriftGradText = 13
        InBrief(Sub(b)
                    Beantworte(Taste("Cancel"))
                    b.cmdSchrift.PerformClick()
                    Assert.Equal(13.0!, StandardEinstellungen.SchriftGradText)
                    ' Confirming the dialog must change SchriftGradText away from 13, even though
                    ' the letter window is cancelled afterwards.
                    Beantworte(Taste("OK"))
                    b.cmdSchrift.PerformClick()
                    b.cmdAbbrechen.PerformClick()
                End Sub)
        Assert.NotEqual(13.0!, StandardEinstellungen.SchriftGradText)
    End Sub

    <Fact>
    Public Sub Brief_StrichZwischenLeerzeichenWirdGedruckt()
        ' Turns on a footer for template 0 whose text contains hyphens with spaces around them.
        FormatVorlagen(0).KopfFussZeile = True
        FormatVorlagen(0).FussZeile = True
        FormatVorlagen(0).KopfFussZeileInhalt = "Kowalski Consulting - Lindenweg 7 - 20095 Hamburg"
        ' The body has a hyphen with spaces on both sides and a hyphenated word, and both must
        ' print unchanged.
        Dim Text As String = DruckeBrief("Open from 3 - 6 pm. Baden-Baden")
        Assert.Contains("Open from 3 - 6 pm. Baden-Baden", Zeilen(Text))
        Assert.Contains("Kowalski Consulting - Lindenweg 7 - 20095 Hamburg", Zeilen(Text))
    End Sub

    <Fact>
    Public Sub Brief_AnredeAnFirmenadresse_AusDerNamenszeile()
        AdressbuchTests.Kontakt("Brenner", "Tobias")
        ' Column 4 of the second contact's row gets a company name. The expected print shows it as
        ' the first line of the recipient block.
        TabelleAdressbuch.Rows(1)(4) = "Brenner und Soehne GmbH"
        Dim Text As String = Nothing
        InBrief(Sub(b)
                    WaehleEmpfaenger(b, "bren")
                    b.cmbAnrede.SelectedIndex = 1
                    Text = Drucke(b)
                    b.cmdAbbrechen.PerformClick()
                End Sub)
        ' With salutation index 1, the salutation uses the last name from the name line, not the
        ' company line.
        Assert.Equal({"Brenner und Soehne GmbH", "Tobias Brenner", "Weg 1", "12345 Ort", "Dear Mr./Mrs. Brenner,"}, Zeilen(Text))
    End Sub

End Class
