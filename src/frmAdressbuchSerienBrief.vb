Imports System.Drawing.Printing
Imports System.IO

Public Class frmAdressbuchSerienBrief
    ' Angaben für den Druck
    Private Breite, Hoehe, RandLinks, RandRechts As Single
    Private RandOben, RandUnten As Single
    ''' <summary>
    ''' Shared by the print routine across pages. It holds the lines of the section being printed
    ''' and is rebuilt from that section's source on each page.
    ''' </summary>
    Private DruckTextZeilen(0) As String
    ''' <summary>
    ''' Line of DruckTextZeilen to resume with on the next page; set back to 0 whenever a section is
    ''' finished.
    ''' </summary>
    Private DruckZeilenIndex As Integer = 0     ' Variable zur Registrierung der auszudruckenden Zeile
    Private DruckZeilenRest As String           ' Variable zur Registrierung der Reste einer Zeile, die wegen Seitenende nicht mehr auf die Seite gedruckt werden konnten

    Private Sub frmAdressbuchSerienBrief_Load(ByVal sender As Object, _
                                              ByVal e As System.EventArgs) _
                                              Handles MyBase.Load

        Call Sprache_Einstellen_SerienBrief()

        ' Datumsformate feststellen
        ReDim DatumsFormate(3)
        ' DatumsFormate must be filled before Einstellen_Fenster_SerienBrief runs, because the
        ' selection changes made there draw the preview, which reads DatumsFormate(DatumFormat).
        ' Indexes 0 to 3 always exist. Day and month are padded to two digits, so day 5 becomes
        ' 05.
        DatumsFormate(0) = Format(Today.Date.Day, "00") & "." & Format(Today.Date.Month, "00") & "." & Today.Date.Year
        DatumsFormate(1) = Format(Today.Date.Day, "00") & ". " & MonthName(Today.Date.Month) & " " & Today.Date.Year
        DatumsFormate(2) = Today.Date.Year & "\" & Format(Today.Date.Month, "00") & "\" & Format(Today.Date.Day, "00")
        DatumsFormate(3) = Today.Date.ToLongDateString
        If PersoenlicheDaten.Ort <> "" Then
            ' Index 4, the place followed by the short date, exists only when
            ' PersoenlicheDaten.Ort is not empty. Without a place, a template with DatumFormat 4
            ' shows the date of format 0.
            ReDim Preserve DatumsFormate(UBound(DatumsFormate) + 1)
            DatumsFormate(UBound(DatumsFormate)) = PersoenlicheDaten.Ort & ", " & DatumsFormate(0)
        End If

        ' Einstellen des Fensters
        Call Einstellen_Fenster_SerienBrief()

        ' Einstellen der Druckmargins für die Vorschau
        Breite = prtDocVorschau.PrinterSettings.DefaultPageSettings.PaperSize.Width
        ' PaperSize and Margins are in hundredths of an inch, the unit the print routine works in.
        ' They are copied only once here; afterwards only the landscape swap in
        ' prtDocVorschau_PrintPage changes them for the pages of a job.
        Hoehe = prtDocVorschau.PrinterSettings.DefaultPageSettings.PaperSize.Height
        RandLinks = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Left
        RandRechts = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Right
        RandOben = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Top
        RandUnten = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Bottom

        ' Vorschau erstellen und einstellen
        Call Zeichne_Vorschau_SerienBrief()
        ' Together with the call above, this is the first run with real page values. The
        ' SelectedIndex assignments in Einstellen_Fenster_SerienBrief have already raised the
        ' change handlers while Breite and Hoehe were still 0; the preview skips the sheet while
        ' Breite is not greater than 0.
        lblAnzSeitenWert.Text = AnzSeiten()

    End Sub

    Private Sub mnuOeffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOeffnen.Click
        Dim Datei As FileStream
        Dim DateiLeser As StreamReader

        ' Startverzeichnis für den Öffnen-Dialog festlegen
        opnSerienBrief.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        ' Any language other than Deutsch and English falls back to the German texts, as
        ' everywhere in this form.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                opnSerienBrief.Filter = "Text Dateien (*.txt)|*.txt"
            Case "English"
                opnSerienBrief.Filter = "Text Files (*.txt)|*.txt"
            Case Else
                opnSerienBrief.Filter = "Text Dateien (*.txt)|*.txt"
        End Select

        If opnSerienBrief.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Cancel leaves the text unchanged. Assigning txtInhalt.Text raises TextChanged,
                ' which redraws the preview and recounts the pages.
                Datei = New FileStream(opnSerienBrief.FileName, FileMode.Open, FileAccess.Read)
                ' Closing the reader below also closes Datei.
                DateiLeser = New StreamReader(Datei)

                ' Der Inhalt der Datei wird in das Textfeld übernommen
                txtInhalt.Text = DateiLeser.ReadToEnd()

                ' Alle offenen Datenströme schließen, um die Datei für beliebige
                ' Bearbeitung durch andere Anwendungen freizuschalten
                DateiLeser.Close()

            Catch Ausnahme As Exception
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        MsgBox("Datei konnte nicht geöffnet werden!", , MsgTitle)
                    Case "English"
                        MsgBox("File cannot be opened!", , MsgTitle)
                    Case Else
                        MsgBox("Datei konnte nicht geöffnet werden!", , MsgTitle)
                End Select
            End Try
        End If
    End Sub

    Private Sub mnuSpeichernUnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpeichernUnter.Click
        Dim Datei As FileStream
        Dim DateiSchreiber As StreamWriter
        Dim Dateiname As String
        Dim ZeileUmbruch(0) As String

        ' Startverzeichnis für den Speichern-Dialog festlegen
        savSerienBrief.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        ' Optionen definieren
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                savSerienBrief.Filter = "Text Dateien (*.txt)|*.txt"
            Case "English"
                savSerienBrief.Filter = "Text Files (*.txt)|*.txt"
            Case Else
                savSerienBrief.Filter = "Text Dateien (*.txt)|*.txt"
        End Select

        If savSerienBrief.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dateiname = savSerienBrief.FileName

            Try
                ' FileMode.Create overwrites an existing file with that name.
                Datei = New FileStream(Dateiname, FileMode.Create, FileAccess.Write)
                DateiSchreiber = New StreamWriter(Datei)

                ' ZeilenUmbrüche entfernen und in ZeileUmbruch eintragen
                Call Entferne_ZeilenUmbruch_Matrix(txtInhalt.Text, ZeileUmbruch)

                ' Zeilen in die Datei schreiben, falls vorhanden
                If Not IsNothing(ZeileUmbruch) Then
                    ' Each line is written with WriteLine, so the file gets the system line ending
                    ' regardless of how the text box separated the lines.
                    For ind As Integer = 0 To UBound(ZeileUmbruch)
                        DateiSchreiber.WriteLine(ZeileUmbruch(ind))
                    Next
                End If

                ' Alle offenen Datenströme schließen, um die Datei für beliebige
                ' Bearbeitung durch andere Anwendungen freizuschalten
                DateiSchreiber.Close()

            Catch Ausnahme As Exception
                Schliesse_Datei(Datei)
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        MsgBox("Datei konnte nicht gespeichert werden!", , MsgTitle)
                    Case "English"
                        MsgBox("File cannot be saved!", , MsgTitle)
                    Case Else
                        MsgBox("Datei konnte nicht gespeichert werden!", , MsgTitle)
                End Select
            End Try
        End If
    End Sub

    Private Sub mnuBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click
        ' Das Formular wird verlassen/geschlossen
        Me.Close()
    End Sub

    Private Sub mnuHilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHilfe.Click
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                ' The help path is relative and resolves against the current directory of the
                ' process.
                System.Diagnostics.Process.Start("source/hilfe/adressb_04.htm")
            Case "English"
                System.Diagnostics.Process.Start("source/hilfe/adressb_eng_04.htm")
            Case Else
                System.Diagnostics.Process.Start("source/hilfe/adressb_04.htm")
        End Select
    End Sub

    ''' <summary>
    ''' Every change of template, subject, salutation, body or font redraws the whole preview and
    ''' recalculates the page count.
    ''' </summary>
    Private Sub cmbFormatVorl_SelectedIndexChanged(ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles cmbFormatVorl.SelectedIndexChanged
        ' Zeichnen der Vorschau
        Call Zeichne_Vorschau_SerienBrief()
        lblAnzSeitenWert.Text = AnzSeiten()
    End Sub

    Private Sub txtBetreff_TextChanged(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles txtBetreff.TextChanged
        ' Zeichnen der Vorschau
        Call Zeichne_Vorschau_SerienBrief()
        lblAnzSeitenWert.Text = AnzSeiten()
    End Sub

    Private Sub cmbAnrede_SelectedIndexChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) _
                                           Handles cmbAnrede.SelectedIndexChanged
        ' Zeichnen der Vorschau
        Call Zeichne_Vorschau_SerienBrief()
        lblAnzSeitenWert.Text = AnzSeiten()
    End Sub

    Private Sub cmdVerwalten_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles cmdVerwalten.Click

        ' After the dialog the template list is rebuilt from FormatVorlagen. This also resets the
        ' template to StdFormVorl and the salutation to its first item.
        Dim frmFormatVorl As New frmOptionenFormatVorlagen

        ' Anzeigen des Optionen-Fensters
        frmFormatVorl.ShowDialog()

        ' Einstellen des Fensters
        Call Einstellen_Fenster_SerienBrief()

    End Sub

    Private Sub txtInhalt_TextChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles txtInhalt.TextChanged
        ' Zeichnen der Vorschau
        Call Zeichne_Vorschau_SerienBrief()
        lblAnzSeitenWert.Text = AnzSeiten()
    End Sub

    ''' <summary>
    ''' Cancel in the dialog keeps the current font.
    ''' </summary>
    Private Sub cmdSchrift_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles cmdSchrift.Click

        ' Anzeigen des Auswahlfensters
        If dlgFontSerienBrief.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' Speicher die ausgewählten Werte in die globale Variable StandardEinstellungen
        StandardEinstellungen.SchriftArtText = dlgFontSerienBrief.Font.Name
        StandardEinstellungen.SchriftGradText = dlgFontSerienBrief.Font.Size
        ' Font.Style.ToString gives "Regular", "Bold", "Italic" or "Bold, Italic", the strings the
        ' layout code compares against. With Underline or Strikeout added, the string matches none
        ' of them and Regular is used.
        StandardEinstellungen.SchriftSchnittText = dlgFontSerienBrief.Font.Style.ToString()

        ' Zeichnen der Vorschau
        Call Zeichne_Vorschau_SerienBrief()
        lblAnzSeitenWert.Text = AnzSeiten()

    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdDrucken_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles cmdDrucken.Click

        ' lblAnzSeitenWert.Text is compared with 100 as a number, so the check relies on AnzSeiten
        ' having written a plain integer into the label.
        Dim Auswahl As MsgBoxResult

        ' Rückfrage wegen Anzahl der Seiten
        If lblAnzSeitenWert.Text >= 100 Then
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    Auswahl = MsgBox("Die Anzahl der Seiten beträgt " & lblAnzSeitenWert.Text _
                                     & ". Bitte vergewissern Sie sich, dass sich genug Papier" _
                                     & " im Drucker befindet!", MsgBoxStyle.OkCancel, MsgTitle)
                Case "English"
                    Auswahl = MsgBox("The total number of pages is " & lblAnzSeitenWert.Text _
                                         & ". Please ensure that there is sufficient paper in your printer!", _
                                         MsgBoxStyle.OkCancel, MsgTitle)
                Case Else
                    Auswahl = MsgBox("Die Anzahl der Seiten beträgt " & lblAnzSeitenWert.Text _
                                     & ". Bitte vergewissern Sie sich, dass sich genug Papier" _
                                     & " im Drucker befindet!", MsgBoxStyle.OkCancel, MsgTitle)
            End Select

            If Auswahl = MsgBoxResult.Cancel Then Exit Sub
        End If

        ' Printing requires a selected distribution list; without one the button does nothing.
        If SelVerteiler > -1 Then
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    ' The job name shown in the print queue is Brief_ or Letter_ followed by the
                    ' list's Name.
                    prtDocVorschau.DocumentName = "Brief_" & Verteiler(SelVerteiler).Name
                Case "English"
                    prtDocVorschau.DocumentName = "Letter_" & Verteiler(SelVerteiler).Name
                Case Else
                    prtDocVorschau.DocumentName = "Brief_" & Verteiler(SelVerteiler).Name
            End Select
            ' The dialog edits prtDocVorschau's own PrinterSettings, so the printer chosen there
            ' is the one Print uses.
            dlgPrintSerienBrief.Document = prtDocVorschau
            If dlgPrintSerienBrief.ShowDialog() = Windows.Forms.DialogResult.OK Then
                prtDocVorschau.Print()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the visible texts for Deutsch or English; any other value gets the German texts, which
    ''' are also the designer defaults.
    ''' </summary>
    Private Sub Sprache_Einstellen_SerienBrief()
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Serienbrief erstellen..."
                mnuDatei.Text = "Datei"
                mnuOeffnen.Text = "Öffnen"
                mnuSpeichernUnter.Text = "Speichern unter..."
                mnuBeenden.Text = "Beenden"
                mnuHilfe.Text = "Hilfe"
                lblFormatVorl.Text = "Formatvorlagen"
                lblBetreff.Text = "Betreff"
                lblAnrede.Text = "Anrede"
                lblAnzSeiten.Text = "Anzahl Seiten:"
                lblSchrift.Text = "Schriftart"
                cmdVerwalten.Text = "Verwalten..."
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
            Case "English"
                Me.Text = "Create serial letter..."
                mnuDatei.Text = "File"
                mnuOeffnen.Text = "Open"
                mnuSpeichernUnter.Text = "Save as..."
                mnuBeenden.Text = "Close"
                mnuHilfe.Text = "Help"
                lblFormatVorl.Text = "Style templates"
                lblBetreff.Text = "Subject"
                lblAnrede.Text = "Opening"
                lblAnzSeiten.Text = "Number of pages:"
                lblSchrift.Text = "Font"
                cmdVerwalten.Text = "Manage..."
                cmdAbbrechen.Text = "Cancel"
                cmdDrucken.Text = "Print"
            Case Else
                Me.Text = "Serienbrief erstellen..."
                mnuDatei.Text = "Datei"
                mnuOeffnen.Text = "Öffnen"
                mnuSpeichernUnter.Text = "Speichern unter..."
                mnuBeenden.Text = "Beenden"
                mnuHilfe.Text = "Hilfe"
                lblFormatVorl.Text = "Formatvorlagen"
                lblBetreff.Text = "Betreff"
                lblAnrede.Text = "Anrede"
                lblAnzSeiten.Text = "Anzahl Seiten:"
                lblSchrift.Text = "Schriftart"
                cmdVerwalten.Text = "Verwalten..."
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
        End Select
    End Sub

    Private Sub Einstellen_Fenster_SerienBrief()

        Dim ind As Integer

        ' Formatvorlagen eintragen
        cmbFormatVorl.Items.Clear()
        ' Standard-FormatVorlage einstellen
        If Not IsNothing(FormatVorlagen) Then
            For ind = 0 To UBound(FormatVorlagen)
                cmbFormatVorl.Items.Add(FormatVorlagen(ind).Name)
            Next
            ' StdFormVorl must be a valid index into FormatVorlagen, otherwise setting
            ' SelectedIndex throws. Setting it raises SelectedIndexChanged and with it a preview.
            cmbFormatVorl.SelectedIndex = StandardEinstellungen.StdFormVorl
        End If

        ' Anrede eintragen
        cmbAnrede.Items.Clear()
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                cmbAnrede.Items.Add("Sehr geehrte Damen und Herren,")
                cmbAnrede.Items.Add("Sehr geehrte(r) Herr/Frau Mustermann,")
                cmbAnrede.Items.Add("Liebe(r) Herr/Frau Mustermann,")
                cmbAnrede.Items.Add("Hallo Herr/Frau Mustermann,")
                cmbAnrede.Items.Add("Hallo Michael Mustermann,")
                cmbAnrede.Items.Add("Liebe(r) Michael Mustermann,")
            Case "English"
                ' The position of each item is the index the print routine uses to build the
                ' personalised salutation. The German list has six items, the English list five.
                cmbAnrede.Items.Add("To whom it may concern:")
                cmbAnrede.Items.Add("Dear Mr./Mrs. Doe:")
                cmbAnrede.Items.Add("Hello Mr./Mrs. Doe:")
                cmbAnrede.Items.Add("Hello John Doe:")
                cmbAnrede.Items.Add("Dear John Doe:")
            Case Else
                cmbAnrede.Items.Add("Sehr geehrte Damen und Herren,")
                cmbAnrede.Items.Add("Sehr geehrte(r) Herr/Frau Mustermann,")
                cmbAnrede.Items.Add("Liebe(r) Herr/Frau Mustermann,")
                cmbAnrede.Items.Add("Hallo Herr/Frau Mustermann,")
                cmbAnrede.Items.Add("Hallo Michael Mustermann,")
                cmbAnrede.Items.Add("Liebe(r) Michael Mustermann,")
        End Select
        ' Selecting index 0 raises cmbAnrede_SelectedIndexChanged, so every rebuild also redraws
        ' the preview.
        cmbAnrede.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Draws the first page of the letter for the first list entry into picVorschau, in a logical
    ''' space of 100 by 127 units. The layout steps mirror prtDocVorschau_PrintPage, with page
    ''' values scaled to a sheet 80 units wide. Each section stops drawing once the bottom limit is
    ''' reached, so only one page is ever shown.
    ''' </summary>
    Private Sub Zeichne_Vorschau_SerienBrief()
        Dim Abgeschlossen As Boolean = True                ' Wird gesetzt, solange der Text noch auf die Seite passt
        Dim RestText As String                             ' Enthält die restlichen auszugebenden Zeichen einer Zeile
        Dim Breite_Vorschau_mm As Single                   ' Breite des Bildes in mm
        Dim Weiss As New SolidBrush(Color.White)
        Dim Grau As SolidBrush
        Grau = New SolidBrush(Color.Gray)
        Dim FontKopfFuss As Font                           ' Speicherorte für die Einstellungen bei Schrift-Modifikationen
        Dim FontBetreff, FontText As Font
        Dim GDI As Graphics
        Dim Hoehe_Vorschau_mm As Single                    ' Höhe des Bildes in mm
        Dim ind As Integer
        Dim LogoGroesse As Single
        Dim Stift As New Pen(Color.Black)

        ' Initialisiere die Variablen (Schriftgröße auf den Maßstab der Vorschau umgerechnet)
        FontKopfFuss = New Font(StandardEinstellungen.SchriftArtKopfFussZeile, _
                                0.0985 * StandardEinstellungen.SchriftGradKopfFussZeile)
        ' Font sizes are scaled by 0.0985 into preview units; a 12 pt font becomes about 1.18
        ' units.
        FontText = New Font(StandardEinstellungen.SchriftArtText, _
                            0.0985 * StandardEinstellungen.SchriftGradText)
        FontBetreff = New Font(StandardEinstellungen.SchriftArtText, _
                               0.0985 * StandardEinstellungen.SchriftGradText)
        ' Logo width in preview units. The image is drawn 0.95 of this wide and a third of that
        ' high, 17.1 by about 5.7.
        LogoGroesse = 18

        Dim MargLinks As Single                            ' Randabstand links/rechts in mm
        Dim MargOben As Single                             ' Randabstand oben/unten in mm
        Dim MargRechts As Single
        Dim MargUnten As Single
        Dim formvorlindex As Integer                       ' Index der Formatvorlage
        Dim TabellenIndex As Integer                       ' Index der Adresse
        Dim Anschrift As String
        Dim FussZeilenHoehe As Single                      ' Höhe der Fußzeile
        Dim TextZeilen(0) As String

        ' --------------------------------------------------------------------------------
        ' Initialisierung
        ' --------------------------------------------------------------------------------
        Anschrift = ""

        ' --------------------------------------------------------------------------------
        ' Vorbereitung
        ' --------------------------------------------------------------------------------

        ' Bild neu zeichnen
        picVorschau.Refresh()

        ' GDI initialisieren
        GDI = picVorschau.CreateGraphics()
        ' After this transform the picture box spans 100 by 127 units regardless of its pixel
        ' size. For the 241 × 307 box one unit is about 2.41 by 2.42 pixels. Drawing through
        ' CreateGraphics is not kept by the control: Refresh above clears the old preview, and
        ' OnPaint draws it again.
        GDI.ScaleTransform(picVorschau.Width / 100, picVorschau.Height / 127)

        Stift.Width = 0.1

        ' Umrechnen der Breiten- und Hoehenwerte auf die am Bildschirm verfügbaren Werte (in Millimeter)
        Breite_Vorschau_mm = 80 ' mm
        ' Keeps the paper's aspect ratio at a width of 80. Example: A4 in hundredths of an inch is
        ' 827 × 1169, which gives Hoehe_Vorschau_mm ≈ 113.1.
        Hoehe_Vorschau_mm = Breite_Vorschau_mm / Breite * Hoehe   ' mm

        ' Each margin is scaled by the factor of its side; a margin of 100 on a width of 827
        ' becomes about 9.67.
        MargLinks = Breite_Vorschau_mm * RandLinks / Breite  ' mm
        MargRechts = Breite_Vorschau_mm * RandRechts / Breite  ' mm
        MargOben = Hoehe_Vorschau_mm * RandOben / Hoehe   ' mm
        MargUnten = Hoehe_Vorschau_mm * RandUnten / Hoehe  ' mm

        Dim XRechts As Single                              ' Rechte Grenze des Ausdrucks auf dem Bild in mm
        Dim XStelle As Single                              ' Horizontale und vertikale Lage des
        Dim UntererRand As Single                          ' Enthält die Position des unteren Randes
        Dim YStelle As Single                              ' Ausdrucks auf dem Bild in mm
        Dim Oben_ZweiteSpalte As Single
        ' 63.5 is half of 127, so the sheet is centred vertically; with Hoehe_Vorschau_mm 113.1 its top lies
        ' at about 6.95. Horizontally the sheet runs from x = 10 to 90, which is why left edges
        ' are 10 + MargLinks and right edges 90 - MargRechts.
        Dim BlattOben As Single = 63.5 - Hoehe_Vorschau_mm / 2        ' Oberer Rand des Blattes im Bild (senkrecht zentriert)
        Dim TextPosY As Single = BlattOben + MargOben
        Dim BildObjekt As Bitmap

        ' Abfrage der Schriftzeichen-Einstellungen (für die Kopf- und Fußzeile)
        Select Case StandardEinstellungen.SchriftSchnittKopfFussZeile
            Case "Regular"
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Regular)
            Case "Italic"
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Italic)
            Case "Bold"
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Bold)
            Case "Bold, Italic"
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Bold Or FontStyle.Italic)
            Case Else
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Regular)
        End Select

        ' Abfrage der Schriftzeichen-Einstellungen (für den Text)
        Select Case StandardEinstellungen.SchriftSchnittText
            Case "Regular"
                FontText = New Font(FontText, FontStyle.Regular)
            Case "Italic"
                FontText = New Font(FontText, FontStyle.Italic)
            Case "Bold"
                FontText = New Font(FontText, FontStyle.Bold)
            Case "Bold, Italic"
                FontText = New Font(FontText, FontStyle.Bold Or FontStyle.Italic)
            Case Else
                FontText = New Font(FontText, FontStyle.Regular)
        End Select
        ' Setzen der Betreff-Schriftart
        FontBetreff = New Font(FontText, FontStyle.Bold)

        ' Zeichnen des Bildes
        If Breite > 0 Then
            ' Dunkler Schatten
            GDI.FillRectangle(Grau, 7, BlattOben - 2, Breite_Vorschau_mm + 1, Hoehe_Vorschau_mm + 1)
            ' Weißer Hintergrund
            GDI.FillRectangle(Weiss, 10, BlattOben, Breite_Vorschau_mm, Hoehe_Vorschau_mm)
            ' Schwarzer Rand
            GDI.DrawRectangle(Stift, 10, BlattOben, Breite_Vorschau_mm, Hoehe_Vorschau_mm)
        End If

        ' --------------------------------------------------------------------------------
        ' Die einzelnen Felder füllen
        ' --------------------------------------------------------------------------------

        UntererRand = BlattOben + Hoehe_Vorschau_mm - MargUnten
        YStelle = BlattOben + MargOben

        XRechts = 90 - MargRechts

        ' Index der Adresse feststellen (nur bei gewähltem Verteiler)
        If SelVerteiler > -1 And Not IsNothing(Verteiler) Then TabellenIndex = TabellenIndexVonID(Verteiler(SelVerteiler).IDNummern(0), TabelleAdressbuch)

        ' Falls ein Design/Format gewählt worden ist
        If cmbFormatVorl.Text <> "" And Not IsNothing(FormatVorlagen) Then

            ' Index der Formatvorlage bestimmen
            formvorlindex = cmbFormatVorl.SelectedIndex

            ' Falls Logobild eingefügt werden soll (und ein Pfad angegeben wurde)
            If FormatVorlagen(formvorlindex).Logo = True Then
                If FormatVorlagen(formvorlindex).Logo_Pfad <> "" Then
                    If FormatVorlagen(formvorlindex).Logo_Position = "Links" Then
                        XStelle = 10 + MargLinks
                    ElseIf FormatVorlagen(formvorlindex).Logo_Position = "Mitte" Then
                        ' Centred on the middle of the sheet at x = 50.
                        XStelle = 50 - LogoGroesse / 2
                    Else
                        XStelle = 90 - MargRechts - LogoGroesse
                    End If

                    Try
                        ' An unreadable or missing logo file is caught and the logo area stays
                        ' empty; the space below is still reserved.
                        BildObjekt = New Bitmap(FormatVorlagen(formvorlindex).Logo_Pfad)
                        GDI.DrawImage(BildObjekt, XStelle, YStelle, _
                                      CSng(LogoGroesse * 0.95), _
                                      CSng(LogoGroesse * 0.95 * 0.333))
                        BildObjekt.Dispose()
                    Catch Fehler As Exception
                    End Try
                End If
                ' The space is reserved whenever Logo is set, even when Logo_Pfad is empty.
                TextPosY = TextPosY + LogoGroesse * 0.95 * 0.333 + _
                            DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height
            End If

            ' Falls die Kopf- und Fußzeile eingefügt werden soll
            If FormatVorlagen(formvorlindex).KopfFussZeile = True Then
                Call Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(formvorlindex).KopfFussZeileInhalt, TextZeilen)

                ' Kopfzeile (keine Fußzeile)
                If FormatVorlagen(formvorlindex).FussZeile = False Then
                    ' Falls ein Logo ausgewählt ist, wird der Text neben dem Logo ausgegeben
                    If FormatVorlagen(formvorlindex).Logo = True Then
                        ' Logo links: Text rechts neben dem Logo
                        If FormatVorlagen(formvorlindex).Logo_Position = "Links" Then
                            ' Text starts right of the logo, which is LogoGroesse wide at x = 10 +
                            ' MargLinks.
                            XStelle = 10 + MargLinks + LogoGroesse
                            XRechts = 90 - MargRechts
                            YStelle = BlattOben + MargOben

                            If Not IsNothing(TextZeilen) Then
                                For ind = 0 To UBound(TextZeilen)
                                    ' Zeile ausgeben
                                    Call Schreibe_TextMitUmbruch(TextZeilen(ind), GDI, XStelle, XRechts, YStelle, UntererRand, _
                                                                 DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, RestText)

                                    ' Nächste Zeile beginnt an diesem y-Startpunkt
                                    YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * GDI.MeasureString("X", FontKopfFuss).Height
                                Next
                            End If
                        Else
                            ' Logo in der Mitte: Zeilen abwechselnd links und rechts vom Logo
                            If FormatVorlagen(formvorlindex).Logo_Position = "Mitte" Then
                                YStelle = BlattOben + MargOben
                                Oben_ZweiteSpalte = YStelle

                                If Not IsNothing(TextZeilen) Then
                                    For ind = 0 To UBound(TextZeilen)
                                        ' Same alternation as on paper: even lines left of the
                                        ' logo, odd lines right of it, each column with its own Y
                                        ' position.
                                        If ind Mod 2 = 0 Then
                                            ' für gerade Zeilen (links, da 0 ist gerade)
                                            XStelle = 10 + MargLinks
                                            XRechts = 50 - LogoGroesse / 2
                                            Call Schreibe_TextMitUmbruch(TextZeilen(ind), GDI, XStelle, XRechts, YStelle, UntererRand, _
                                                                         DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, RestText)
                                            YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * GDI.MeasureString("X", FontKopfFuss).Height
                                        Else
                                            ' für ungerade Zeilen (rechts, da 1 ist ungerade)
                                            XStelle = 50 + LogoGroesse / 2
                                            XRechts = 90 - MargRechts
                                            Call Schreibe_TextMitUmbruch(TextZeilen(ind), GDI, XStelle, XRechts, Oben_ZweiteSpalte, UntererRand, _
                                                                         DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, RestText)
                                            Oben_ZweiteSpalte = Oben_ZweiteSpalte + DruckZeilenAbstand_KopfFussZeile * GDI.MeasureString("X", FontKopfFuss).Height
                                        End If
                                    Next
                                End If
                                ' The header ends below the longer column.
                                If YStelle < Oben_ZweiteSpalte Then
                                    YStelle = Oben_ZweiteSpalte
                                End If
                            Else
                                ' Logo rechts: Text links neben dem Logo
                                XStelle = 10 + MargLinks
                                XRechts = 90 - MargRechts - LogoGroesse
                                YStelle = BlattOben + MargOben

                                If Not IsNothing(TextZeilen) Then
                                    For ind = 0 To UBound(TextZeilen)
                                        Call Schreibe_TextMitUmbruch(TextZeilen(ind), GDI, XStelle, XRechts, YStelle, UntererRand, _
                                                                     DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, RestText)
                                        ' Leaving the Sub ends the preview; nothing below the
                                        ' header is drawn.
                                        If Abgeschlossen = False Then Exit Sub

                                        YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * GDI.MeasureString("X", FontKopfFuss).Height
                                        If YStelle >= UntererRand Then Exit Sub
                                    Next
                                End If
                            End If
                        End If
                    Else
                        XStelle = 10 + MargLinks
                        XRechts = 90 - MargRechts
                        YStelle = BlattOben + MargOben

                        If Not IsNothing(TextZeilen) Then
                            For ind = 0 To UBound(TextZeilen)
                                Call Schreibe_TextMitUmbruch_Zentriert(TextZeilen(ind), GDI, _
                                                                       XStelle, XRechts, _
                                                                       YStelle, UntererRand, _
                                                                       DruckZeilenAbstand_KopfFussZeile, _
                                                                       FontKopfFuss, _
                                                                       Abgeschlossen)
                                If Abgeschlossen = False Then Exit Sub
                                YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * GDI.MeasureString("X", FontKopfFuss).Height
                                If YStelle >= UntererRand Then Exit Sub
                            Next
                        End If
                    End If

                    If FormatVorlagen(formvorlindex).Logo = True And FormatVorlagen(formvorlindex).Logo_Pfad <> "" Then
                        ' The separator never lies above the bottom of the logo, LogoGroesse *
                        ' 0.333 ≈ 6.0 below the top margin.
                        If YStelle < BlattOben + MargOben + LogoGroesse * 0.333 Then YStelle = BlattOben + MargOben + LogoGroesse * 0.333
                    End If
                    ' Zeichnen des Trennstriches (unterhalb von Logo und Kopfzeile)
                    GDI.DrawLine(Stift, 10 + MargLinks, YStelle, 90 - MargRechts, YStelle)

                    ' Feststellung des neuen Zeilenanfangs
                    YStelle = YStelle + DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height

                    ' Der Text beginnt unterhalb der Kopfzeile
                    TextPosY = YStelle
                Else ' Falls der Inhalt als Fußzeile gezeichnet werden soll

                    XStelle = 10 + MargLinks
                    XRechts = 90 - MargRechts

                    ' Berechnung der Höhe der Fußzeile
                    FussZeilenHoehe = 0
                    ' The footer height is the sum of the measured heights of its lines, so each
                    ' wrapped row counts.
                    For ind = 0 To UBound(TextZeilen)
                        FussZeilenHoehe = FussZeilenHoehe + _
                            Ermittle_HoeheTextFeld(TextZeilen(ind), GDI, _
                                                   FontKopfFuss, DruckZeilenAbstand_KopfFussZeile, _
                                                   XStelle, XRechts)
                    Next

                    ' YStelle wird auf die Position des Trennstriches über der Fußzeile eingestellt
                    YStelle = BlattOben + Hoehe_Vorschau_mm - MargUnten - FussZeilenHoehe - _
                                DruckZeilenAbstand_KopfFussZeile * GDI.MeasureString("X", FontKopfFuss).Height

                    '!! Dies muss eingestellt werden, damit die Schreibfunktion weiß wann aufzuhören ist
                    UntererRand = YStelle - DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height

                    GDI.DrawLine(Stift, 10 + MargLinks, YStelle, 90 - MargRechts, YStelle)
                    YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * GDI.MeasureString("X", FontKopfFuss).Height

                    If Not IsNothing(TextZeilen) Then
                        For ind = 0 To UBound(TextZeilen)
                            Call Schreibe_TextMitUmbruch_Zentriert(TextZeilen(ind), GDI, XStelle, _
                                                                    XRechts, _
                                                                    YStelle, _
                                                                    MargOben + Hoehe_Vorschau_mm, _
                                                                    DruckZeilenAbstand_KopfFussZeile, _
                                                                    FontKopfFuss, _
                                                                    Abgeschlossen)
                            ' Nächste Zeile beginnt an diesem y-Startpunkt
                            YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * GDI.MeasureString("X", FontKopfFuss).Height
                        Next
                    End If

                    ' Der Text beginnt wieder oben
                    YStelle = TextPosY
                    ' The footer only reserves space at the bottom; the content starts one text
                    ' line below TextPosY.
                    YStelle = YStelle + DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height

                End If
            End If

            ' Falls die Formatvorlage einen Absender-Adresskopf vorsieht
            If FormatVorlagen(formvorlindex).AbsAdressKopf = True Then
                If FormatVorlagen(formvorlindex).AbsAdressKopfInhalt <> "" Then
                    ' ZeilenUmbrüche entfernen und in TextZeilen eintragen
                    Call Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(formvorlindex).AbsAdressKopfInhalt, TextZeilen)

                    XStelle = 10 + MargLinks

                    ' Falls ein Datum ausgegeben wird, verringert sich die Schreibfläche
                    If FormatVorlagen(formvorlindex).Datum = True Then
                        ' Narrowed by 1.2 times the date width, so the right-aligned date on the
                        ' header's last line does not overlap the header.
                        XRechts = 90 - MargRechts - GDI.MeasureString(DatumsFormat_Text( _
                                        FormatVorlagen(formvorlindex).DatumFormat), FontText).Width * 1.2
                    Else
                        XRechts = 90 - MargRechts
                    End If

                    ' The sender header starts at TextPosY, below logo and header.
                    YStelle = TextPosY

                    ' Falls Zeilen vorliegen, eintragen
                    If Not IsNothing(TextZeilen) Then
                        For ind = 0 To UBound(TextZeilen)
                            Call Schreibe_TextMitUmbruch(TextZeilen(ind), GDI, XStelle, XRechts, _
                                                            YStelle, UntererRand, _
                                                            DruckZeilenAbstand, _
                                                            FontText, Abgeschlossen, RestText)
                            If Abgeschlossen = False Then Exit Sub

                            YStelle = YStelle + DruckZeilenAbstand * _
                                            GDI.MeasureString("X", FontText).Height
                            If YStelle >= UntererRand Then Exit Sub ' keine weiteren Zeilen mehr einfügen
                        Next
                    End If

                End If
                ' Without a date, one blank line follows the sender header.
                If FormatVorlagen(formvorlindex).Datum = False Then
                    YStelle = YStelle + DruckZeilenAbstand * _
                                        GDI.MeasureString("X", FontText).Height
                    If YStelle >= UntererRand Then Exit Sub ' keine weiteren Zeilen mehr einfügen
                End If
            End If

            ' Falls die Datumszeile extra eingefügt werden soll
            If FormatVorlagen(formvorlindex).Datum = True Then

                ' Falls ein Absender-Adresskopf ausgegeben worden ist, steht das Datum in dessen letzter Zeile
                If FormatVorlagen(formvorlindex).AbsAdressKopf = True And FormatVorlagen(formvorlindex).AbsAdressKopfInhalt <> "" Then
                    ' Bestimmen der auszugebenden Position
                    YStelle = YStelle - _
                                DruckZeilenAbstand * _
                                GDI.MeasureString("X", FontText).Height
                Else
                    ' Bestimmen der auszugebenden Position
                    YStelle = TextPosY
                End If

                ' Sollte YStelle den unteren Rand verlassen haben, wird abgebrochen
                If YStelle >= UntererRand Then Exit Sub

                ' Ausgabe (immer Rechtsbündig)
                GDI.DrawString(DatumsFormat_Text(FormatVorlagen(formvorlindex).DatumFormat), _
                               FontText, Brushes.Black, 90 - MargRechts - GDI.MeasureString( _
                               DatumsFormat_Text(FormatVorlagen(formvorlindex).DatumFormat), FontText).Width, YStelle)

                ' Bestimmen der neuen Zeilenposition (insgesamt 2 Zeilen weiter)
                YStelle = YStelle + 2 * DruckZeilenAbstand * _
                                    GDI.MeasureString("X", FontText).Height

                ' Sollte YStelle den unteren Rand verlassen haben, wird abgebrochen
                If YStelle >= UntererRand Then Exit Sub
            End If
        End If

        ' Falls ein Verteiler-Adressat zugewiesen worden ist, der im Adressbuch steht
        If SelVerteiler > -1 And Not IsNothing(Verteiler) And TabellenIndex > -1 Then

            ' Anschrift der Adresse zusammensetzen
            If TabelleAdressbuch.Rows(TabellenIndex).Item(4) <> "" Then
                ' Same address layout as in the print routine: column 4, columns 3 and 2 (or 2
                ' alone), then column 5.
                Anschrift = TabelleAdressbuch.Rows(TabellenIndex).Item(4) & _
                                ControlChars.Lf & _
                                ControlChars.Cr
            End If
            If TabelleAdressbuch.Rows(TabellenIndex).Item(2) <> "" Or TabelleAdressbuch.Rows(TabellenIndex).Item(3) <> "" Then
                If TabelleAdressbuch.Rows(TabellenIndex).Item(3) <> "" Then
                    Anschrift = Anschrift & TabelleAdressbuch.Rows(TabellenIndex).Item(3) & _
                                        " " & TabelleAdressbuch.Rows(TabellenIndex).Item(2) & _
                                        ControlChars.Lf & _
                                        ControlChars.Cr
                Else
                    Anschrift = Anschrift & TabelleAdressbuch.Rows(TabellenIndex).Item(2) & _
                                        ControlChars.Lf & _
                                        ControlChars.Cr
                End If
            End If
            Anschrift = Anschrift & TabelleAdressbuch.Rows(TabellenIndex).Item(5)

            XStelle = 10 + MargLinks
            ' Anschrift nur bei vorhandener Adresse ausgeben
            Call Entferne_ZeilenUmbruch_Matrix(Anschrift, TextZeilen)

            ' Falls Zeilen vorliegen, eintragen
            If Not IsNothing(TextZeilen) Then
                For ind = 0 To UBound(TextZeilen)
                    Call Schreibe_TextMitUmbruch(TextZeilen(ind), GDI, XStelle, XRechts, YStelle, UntererRand, DruckZeilenAbstand, FontText, Abgeschlossen, RestText)
                    If Abgeschlossen = False Then Exit Sub

                    YStelle = YStelle + DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height
                    If YStelle >= UntererRand Then Exit Sub ' keine weiteren Zeilen mehr einfügen
                Next
            End If

            YStelle = YStelle + DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height
            If YStelle >= UntererRand Then Exit Sub ' keine weiteren Zeilen mehr einfügen
        End If


        ' Falls Betreff eingegeben
        If txtBetreff.Text <> "" Then
            XStelle = 10 + MargLinks
            XRechts = 90 - MargRechts

            ' The subject is drawn in bold. The two advances after it leave one blank line before
            ' the salutation.
            Call Schreibe_TextMitUmbruch(txtBetreff.Text, GDI, XStelle, XRechts, YStelle, UntererRand, _
                                         DruckZeilenAbstand, FontBetreff, _
                                         Abgeschlossen, RestText)
            If Abgeschlossen = False Then Exit Sub

            YStelle = YStelle + DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height
            If YStelle >= UntererRand Then Exit Sub ' keine weiteren Zeilen mehr einfügen

            YStelle = YStelle + DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height
            If YStelle >= UntererRand Then Exit Sub ' keine weiteren Zeilen mehr einfügen
        End If

        ' Falls Anrede eingegeben
        If cmbAnrede.Text <> "" Then
            XStelle = 10 + MargLinks
            XRechts = 90 - MargRechts

            Call Schreibe_TextMitUmbruch(cmbAnrede.Text, GDI, XStelle, XRechts, YStelle, UntererRand, _
                                         DruckZeilenAbstand, FontText, _
                                         Abgeschlossen, RestText)
            If Abgeschlossen = False Then Exit Sub

            YStelle = YStelle + DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height
            If YStelle >= UntererRand Then Exit Sub ' keine weiteren Zeilen mehr einfügen
        End If

        ' Falls ein Text eingegeben
        If txtInhalt.Text <> "" Then
            ' ZeilenUmbrüche entfernen und in TextZeilen eintragen
            Call Entferne_ZeilenUmbruch_Matrix(txtInhalt.Text, TextZeilen)

            XStelle = 10 + MargLinks
            XRechts = 90 - MargRechts

            ' Falls Zeilen vorliegen, eintragen
            If Not IsNothing(TextZeilen) Then
                For ind = 0 To UBound(TextZeilen)
                    Call Schreibe_TextMitUmbruch(TextZeilen(ind), GDI, XStelle, XRechts, YStelle, UntererRand, DruckZeilenAbstand, FontText, Abgeschlossen, RestText)
                    If Abgeschlossen = False Then Exit Sub

                    ' Nächste Zeile markieren um dort zu beginnen
                    YStelle = YStelle + DruckZeilenAbstand * GDI.MeasureString("X", FontText).Height
                    If YStelle >= UntererRand Then Exit Sub ' keine weiteren Zeilen mehr einfügen
                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' Estimates the page count for the whole job. It measures the height of one letter's content
    ''' with the real font sizes and divides it by the height one page offers. The quotient is
    ''' rounded up per letter and multiplied by the number of list entries. Header, footer and logo
    ''' reduce the usable height; sender header, address, subject, salutation and body make up the
    ''' content. The function returns 0 when no list is selected or the usable height is not
    ''' positive.
    ''' </summary>
    Private Function AnzSeiten() As Integer
        ' Diese Funktion berechnet, wie viele Blätter bedruckt werden müssen

        Dim formvorlindex As Integer                        ' Index der Formatvorlage
        Dim XStelle As Single                               ' X-Koordinate der aktuellen Zeichenstelle
        Dim YKopfZeile As Single
        Dim RestText As String                              ' Rest einer Zeile, die nicht mehr auf die Seite passt
        Dim FontKopfFuss As Font                            ' Speicherung der Darstellung
        Dim FontText As Font
        Dim zaehler As Integer
        Dim LogoGroesse As Single                           ' Logoöffnungsbreite
        ' Used only to get a Graphics for MeasureString. Its measurements are in screen pixels,
        ' while Breite and Hoehe are in hundredths of an inch.
        Dim TempPicBox As New PictureBox

        ' Initialisierung der Variablen
        FontKopfFuss = New Font(StandardEinstellungen.SchriftArtKopfFussZeile, StandardEinstellungen.SchriftGradKopfFussZeile)
        FontText = New Font(StandardEinstellungen.SchriftArtText, StandardEinstellungen.SchriftGradText)
        ' Logo width in the units of PaperSize. The logo block is 130 × 0.95 × 0.333 ≈ 41.1 high.
        LogoGroesse = 130

        Dim Abgeschlossen As Boolean
        Dim GDI_Temp As Graphics
        Dim TabellenIndex As Integer                        ' Index der Adresse
        Dim Anschrift As String                             ' Enthält die Anschrift der Adresse
        Dim FussZeilenHoehe As Single = 0                   ' Höhe der Fußzeile
        Dim DruckText(0) As String

        Abgeschlossen = True
        Anschrift = ""

        ' GDI initialisieren
        GDI_Temp = TempPicBox.CreateGraphics()

        Dim VerfuegbareHoehe As Single                      ' Für den Text verfügbare Höhe einer Seite
        Dim XRechts As Single                               ' Rechte Grenze des Textes
        Dim BenoetigteHoehe As Single                       ' Vom Text benötigte Höhe
        Dim UntererRand As Single = Hoehe - RandUnten
        XRechts = Breite - RandRechts

        ' Index der Adresse feststellen (nur bei gewähltem Verteiler)
        If SelVerteiler > -1 And Not IsNothing(Verteiler) Then TabellenIndex = TabellenIndexVonID(Verteiler(SelVerteiler).IDNummern(0), TabelleAdressbuch)

        ' Verfügbare Höhe einer Seite
        VerfuegbareHoehe = Hoehe - RandOben - RandUnten - GDI_Temp.MeasureString("X", FontText).Height * DruckZeilenAbstand

        Dim Oben_ZweiteSpalte As Single

        ' Falls ein Design/Format gewählt worden ist
        If cmbFormatVorl.Text <> "" And Not IsNothing(FormatVorlagen) Then

            ' Index der Formatvorlage bestimmen
            formvorlindex = cmbFormatVorl.SelectedIndex

            ' Falls Logobild eingefügt werden soll (und ein Pfad angegeben wurde)
            If FormatVorlagen(formvorlindex).Logo = True Then
                If FormatVorlagen(formvorlindex).Logo_Pfad <> "" Then
                    ' Each block that appears on every page is subtracted from VerfuegbareHoehe; here
                    ' that is the logo block plus one text line.
                    VerfuegbareHoehe = VerfuegbareHoehe - LogoGroesse * 0.95 * 0.333 - _
                              DruckZeilenAbstand * GDI_Temp.MeasureString("X", FontText).Height
                End If
            End If

            ' Falls die Kopf- und Fußzeile eingefügt werden soll
            If FormatVorlagen(formvorlindex).KopfFussZeile = True Then
                Call Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(formvorlindex).KopfFussZeileInhalt, DruckText)

                ' Kopfzeile (keine Fußzeile)
                If FormatVorlagen(formvorlindex).FussZeile = False Then
                    If FormatVorlagen(formvorlindex).Logo = True Then
                        ' Logo links: Text rechts neben dem Logo
                        If FormatVorlagen(formvorlindex).Logo_Position = "Links" Then
                            XStelle = RandLinks + LogoGroesse
                            XRechts = Breite - RandRechts
                            BenoetigteHoehe = 0

                            If Not IsNothing(DruckText) Then
                                For zaehler = 0 To UBound(DruckText)
                                    Call Schreibe_TextMitUmbruch(DruckText(zaehler), GDI_Temp, XStelle, XRechts, YKopfZeile, UntererRand, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, RestText)

                                    ' Nächste Zeile beginnt an diesem y-Startpunkt
                                    BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand_KopfFussZeile * GDI_Temp.MeasureString("X", FontKopfFuss).Height
                                Next
                            End If
                        Else
                            ' Logo in der Mitte: Zeilen abwechselnd links und rechts vom Logo
                            If FormatVorlagen(formvorlindex).Logo_Position = "Mitte" Then
                                BenoetigteHoehe = 0
                                Oben_ZweiteSpalte = 0

                                If Not IsNothing(DruckText) Then
                                    For zaehler = 0 To UBound(DruckText)
                                        If zaehler Mod 2 = 0 Then
                                            ' für gerade Zeilen (links, da 0 ist gerade)
                                            XStelle = RandLinks
                                            XRechts = Breite / 2 - LogoGroesse / 2
                                            Call Schreibe_TextMitUmbruch(DruckText(zaehler), GDI_Temp, XStelle, XRechts, BenoetigteHoehe, UntererRand, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, RestText)
                                            BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand_KopfFussZeile * GDI_Temp.MeasureString("X", FontKopfFuss).Height
                                        Else
                                            ' für ungerade Zeilen (rechts, da 1 ist ungerade)
                                            XStelle = Breite / 2 + LogoGroesse / 2
                                            XRechts = Breite - RandRechts
                                            Call Schreibe_TextMitUmbruch(DruckText(zaehler), GDI_Temp, XStelle, XRechts, BenoetigteHoehe, UntererRand, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, RestText)
                                            Oben_ZweiteSpalte = Oben_ZweiteSpalte + DruckZeilenAbstand_KopfFussZeile * GDI_Temp.MeasureString("X", FontKopfFuss).Height
                                        End If
                                    Next
                                End If
                                ' As on paper, the header height is that of the longer column.
                                If BenoetigteHoehe < Oben_ZweiteSpalte Then BenoetigteHoehe = Oben_ZweiteSpalte
                            Else
                                ' Logo rechts: Text links neben dem Logo
                                XStelle = RandLinks
                                XRechts = Breite - LogoGroesse
                                BenoetigteHoehe = 0

                                If Not IsNothing(DruckText) Then
                                    For zaehler = 0 To UBound(DruckText)
                                        Call Schreibe_TextMitUmbruch(DruckText(zaehler), GDI_Temp, XStelle, XRechts, BenoetigteHoehe, UntererRand, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, RestText)
                                        BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand_KopfFussZeile * GDI_Temp.MeasureString("X", FontKopfFuss).Height
                                    Next
                                End If
                            End If
                            ' Die Höhe des Logos ist bereits abgezogen
                        End If
                        ' The logo height was already subtracted above. A header beside the logo
                        ' therefore only costs the part taller than the logo block plus one line.
                        ' Example: logo block with gap 61.1 and a header of 80 subtract another
                        ' 18.9; a header of 50 costs nothing more.
                        If BenoetigteHoehe < LogoGroesse * 0.95 * 0.333 + DruckZeilenAbstand * GDI_Temp.MeasureString("X", FontText).Height Then
                            BenoetigteHoehe = 0
                        Else
                            BenoetigteHoehe = BenoetigteHoehe - (LogoGroesse * 0.95 * 0.333 + DruckZeilenAbstand * GDI_Temp.MeasureString("X", FontText).Height)
                        End If
                    Else
                        XStelle = RandLinks
                        XRechts = Breite - RandRechts
                        BenoetigteHoehe = 0

                        If Not IsNothing(DruckText) Then
                            For zaehler = 0 To UBound(DruckText)
                                Call Schreibe_TextMitUmbruch_Zentriert(DruckText(zaehler), GDI_Temp, XStelle, XRechts, BenoetigteHoehe, UntererRand, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen)
                                BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand_KopfFussZeile * GDI_Temp.MeasureString("X", FontKopfFuss).Height
                            Next
                        End If
                    End If

                    ' Abstand zum Text
                    BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand * GDI_Temp.MeasureString("X", FontText).Height

                    ' Die Höhe der Kopfzeile steht für den Text nicht zur Verfügung
                    VerfuegbareHoehe = VerfuegbareHoehe - BenoetigteHoehe
                Else ' Falls der Inhalt als Fußzeile gezeichnet werden soll

                    XStelle = RandLinks
                    XRechts = Breite - RandRechts

                    ' Berechnung der Höhe der Fußzeile
                    FussZeilenHoehe = 0
                    For zaehler = 0 To UBound(DruckText)
                        FussZeilenHoehe = FussZeilenHoehe + Ermittle_HoeheTextFeld(DruckText(zaehler), GDI_Temp, FontKopfFuss, DruckZeilenAbstand_KopfFussZeile, XStelle, XRechts)
                    Next

                    ' Die Höhe der Fußzeile (mit Abständen) steht für den Text nicht zur Verfügung
                    BenoetigteHoehe = FussZeilenHoehe + 2 * DruckZeilenAbstand_KopfFussZeile * GDI_Temp.MeasureString("X", FontKopfFuss).Height
                    ' A footer takes its own height plus two header/footer lines: one above the
                    ' separator and one between the separator and the footer text.
                    VerfuegbareHoehe = VerfuegbareHoehe - BenoetigteHoehe

                End If
            End If
        End If

        ' Berechnung der Höhe des gesamten Textes
        BenoetigteHoehe = 0

        ' BenoetigteHoehe now adds up the content height. UntererRand is set 20 page heights down, so
        ' the bottom limit passed to the writer does not cut the text being measured.
        UntererRand = Hoehe * 20
        XRechts = Breite - RandRechts

        ' Falls eine Formatvorlage gewählt worden ist
        If cmbFormatVorl.Text <> "" And Not IsNothing(FormatVorlagen) Then
            ' Falls die Formatvorlage einen Absender-Adresskopf vorsieht
            If FormatVorlagen(formvorlindex).AbsAdressKopf = True Then
                If FormatVorlagen(formvorlindex).AbsAdressKopfInhalt <> "" Then
                    Call Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(formvorlindex).AbsAdressKopfInhalt, DruckText)

                    XStelle = RandLinks
                    If FormatVorlagen(formvorlindex).Datum = True Then
                        XRechts = Breite - RandRechts - GDI_Temp.MeasureString(DatumsFormat_Text(FormatVorlagen(formvorlindex).DatumFormat), FontText).Width * 1.2
                    Else
                        XRechts = Breite - RandRechts
                    End If

                    ' Falls Zeilen vorliegen, eintragen
                    If Not IsNothing(DruckText) Then
                        For zaehler = 0 To UBound(DruckText)
                            Call Schreibe_TextMitUmbruch(DruckText(zaehler), GDI_Temp, XStelle, XRechts, _
                                                    BenoetigteHoehe, UntererRand, _
                                                    DruckZeilenAbstand, _
                                                    FontText, Abgeschlossen, RestText)
                            BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand * _
                                                    GDI_Temp.MeasureString("X", FontText).Height
                        Next
                    End If
                End If

                ' One blank line is counted whenever the template has a sender header, even when
                ' its content is empty.
                BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand * _
                                    GDI_Temp.MeasureString("X", FontText).Height

            End If
        End If

        ' Falls ein Verteiler-Adressat zugewiesen worden ist, der im Adressbuch steht
        If SelVerteiler > -1 And Not IsNothing(Verteiler) And TabellenIndex > -1 Then
            ' Anschrift der Adresse zusammensetzen
            If TabelleAdressbuch.Rows(TabellenIndex).Item(4) <> "" Then
                Anschrift = TabelleAdressbuch.Rows(TabellenIndex).Item(4) & _
                                ControlChars.Lf & _
                                ControlChars.Cr
            End If
            If TabelleAdressbuch.Rows(TabellenIndex).Item(2) <> "" Or TabelleAdressbuch.Rows(TabellenIndex).Item(3) <> "" Then
                If TabelleAdressbuch.Rows(TabellenIndex).Item(3) <> "" Then
                    Anschrift = Anschrift & TabelleAdressbuch.Rows(TabellenIndex).Item(3) & _
                                        " " & TabelleAdressbuch.Rows(TabellenIndex).Item(2) & _
                                        ControlChars.Lf & _
                                        ControlChars.Cr
                Else
                    Anschrift = Anschrift & TabelleAdressbuch.Rows(TabellenIndex).Item(2) & _
                                        ControlChars.Lf & _
                                        ControlChars.Cr
                End If
            End If
            Anschrift = Anschrift & TabelleAdressbuch.Rows(TabellenIndex).Item(5)

            Call Entferne_ZeilenUmbruch_Matrix(Anschrift, DruckText)

            ' Falls Zeilen vorliegen, eintragen
            If Not IsNothing(DruckText) Then
                For zaehler = 0 To UBound(DruckText)
                    Call Schreibe_TextMitUmbruch(DruckText(zaehler), GDI_Temp, XStelle, XRechts, _
                                            BenoetigteHoehe, UntererRand, _
                                            DruckZeilenAbstand, FontText, Abgeschlossen, RestText)
                    BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand * _
                                            GDI_Temp.MeasureString("X", FontText).Height
                Next
            End If

            ' Blank line after the address, as in the print routine.
            BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand * GDI_Temp.MeasureString("X", FontText).Height
        End If

        If txtBetreff.Text <> "" Then
            XStelle = RandLinks
            XRechts = Breite - RandRechts
            Call Schreibe_TextMitUmbruch(txtBetreff.Text, GDI_Temp, XStelle, XRechts, BenoetigteHoehe, UntererRand, DruckZeilenAbstand, FontText, Abgeschlossen, RestText)

            ' Zum Betreff-Text wird noch eine Zeile hinzugefügt
            BenoetigteHoehe = BenoetigteHoehe + 2 * DruckZeilenAbstand * _
                                    GDI_Temp.MeasureString("X", FontText).Height
        End If
        If cmbAnrede.Text <> "" Then
            XStelle = RandLinks
            XRechts = Breite - RandRechts
            Call Schreibe_TextMitUmbruch(cmbAnrede.Text, GDI_Temp, XStelle, XRechts, BenoetigteHoehe, UntererRand, DruckZeilenAbstand, FontText, Abgeschlossen, RestText)

            BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand * _
                                        GDI_Temp.MeasureString("X", FontText).Height
        End If

        If txtInhalt.Text <> "" Then
            XStelle = RandLinks
            XRechts = Breite - RandRechts

            ' ZeilenUmbrüche entfernen und in DruckText eintragen
            Call Entferne_ZeilenUmbruch_Matrix(txtInhalt.Text, DruckText)

            ' Falls Zeilen vorliegen, eintragen
            If Not IsNothing(DruckText) Then
                For zaehler = 0 To UBound(DruckText)
                    Call Schreibe_TextMitUmbruch(DruckText(zaehler), GDI_Temp, XStelle, XRechts, _
                                                    BenoetigteHoehe, UntererRand, _
                                                    DruckZeilenAbstand, _
                                                    FontText, Abgeschlossen, RestText)
                    BenoetigteHoehe = BenoetigteHoehe + DruckZeilenAbstand * _
                                            GDI_Temp.MeasureString("X", FontText).Height
                Next
            End If
        End If

        ' Seitenanzahlberechnung: Seiten pro Brief mal Anzahl der Adressaten
        If SelVerteiler > -1 And Not IsNothing(Verteiler) Then
            ' A header or footer taller than the page leaves no room; 0 is returned instead of
            ' dividing.
            If VerfuegbareHoehe > 0 Then
                ' Example: 900 units usable per page and 2000 units of content give Ceiling(2.22)
                ' = 3 pages per letter. With 12 IDs in the list (UBound 11) the result is 36.
                AnzSeiten = (UBound(Verteiler(SelVerteiler).IDNummern) + 1) * Math.Ceiling(BenoetigteHoehe / VerfuegbareHoehe)
            Else
                AnzSeiten = 0
            End If
        End If

        GDI_Temp.Dispose()
        TempPicBox.Dispose()

    End Function

    ''' <summary>
    ''' Prints one page per call. The letter is laid out in fixed sections: sender header, date,
    ''' recipient address, subject, salutation and body. Each section has a Static ...Gedruckt flag.
    ''' When the page fills up, the method sets HasMorePages and returns, so the next call skips the
    ''' finished sections and continues the one it was in. Logo, header and footer carry no flag and
    ''' are drawn again on every page. Static locals keep their values between print jobs as well,
    ''' which is why the last page of a job resets all of them.
    ''' </summary>
    Private Sub prtDocVorschau_PrintPage(ByVal sender As Object, _
                                ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                                Handles prtDocVorschau.PrintPage
        ' Diese Funktion ist der eigentliche Druck-Algorithmus

        ' Zustand des Drucks über mehrere Seiten hinweg
        Static AbsAdressGedruckt As Boolean
        Static RestText As String
        Static DatumGedruckt As Boolean
        Static Seite As Integer
        Static AdressverteilerGedruckt As Boolean
        Static BetreffGedruckt As Boolean
        Static AnredeGedruckt As Boolean
        Static InhaltGedruckt As Boolean
        Static AdressIndex As Integer

        Dim formvorlindex As Integer
        Dim FontKopfFuss As Font        ' Speicherung der Darstellung
        Dim FontBetreff As Font
        Dim FontText As Font
        Dim ind As Integer
        Dim LogoGroesse As Single = 130 ' Logoöffnungsbreite
        Dim hellerStift As Pen
        Dim Abgeschlossen As Boolean
        Dim TabellenIndex As Integer    ' Enthält den Index der Adresse in der Adress-Datenbank
        Dim Anschrift As String
        Dim FussZeilenHoehe As Single = 0

        TabellenIndex = -1
        Anschrift = ""
        Abgeschlossen = True
        hellerStift = New Pen(Color.Black)

        ' Initialisierung der Variablen
        FontKopfFuss = New Font(StandardEinstellungen.SchriftArtKopfFussZeile, StandardEinstellungen.SchriftGradKopfFussZeile)
        FontText = New Font(StandardEinstellungen.SchriftArtText, StandardEinstellungen.SchriftGradText)
        FontBetreff = New Font(StandardEinstellungen.SchriftArtText, StandardEinstellungen.SchriftGradText)

        Dim XRechts, XStelle, UntererRand, YStelle, Oben_ZweiteSpalte, TextPosY As Single
        Dim BildObjekt As Bitmap

        ' Seite is 0 only on the first page of a job, because the last page of the previous job
        ' sets it back to 0.
        If Seite = 0 Then
            ' Breite and Hoehe are form fields, so the exchanged values stay in place for the pages
            ' of this job. The last page swaps them back for the preview, AnzSeiten and the next
            ' job.
            Call Querformat_Tauschen(prtDocVorschau.DefaultPageSettings, Breite, Hoehe)
            ' Anfang des Drucks: noch nichts gedruckt
            AbsAdressGedruckt = False
            DatumGedruckt = False
            AdressverteilerGedruckt = False
            BetreffGedruckt = False
            AnredeGedruckt = False
            InhaltGedruckt = False
        End If

        hellerStift.Width = 0.1 ' hellerStift einstellen

        ' Abfragen der Schriftzeichen-Einstellungen (für die Kopf- und Fußzeile)
        Select Case StandardEinstellungen.SchriftSchnittKopfFussZeile
            Case "Regular"
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Regular)
            Case "Italic"
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Italic)
            Case "Bold"
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Bold)
            Case "Bold, Italic"
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Bold Or FontStyle.Italic)
            Case Else
                FontKopfFuss = New Font(FontKopfFuss, FontStyle.Regular)
        End Select

        ' Abfragen der Schriftzeichen-Einstellungen (für den eigentlichen Brief-Text)
        Select Case StandardEinstellungen.SchriftSchnittText
            Case "Regular"
                FontText = New Font(FontText, FontStyle.Regular)
            Case "Italic"
                FontText = New Font(FontText, FontStyle.Italic)
            Case "Bold"
                FontText = New Font(FontText, FontStyle.Bold)
            Case "Bold, Italic"
                FontText = New Font(FontText, FontStyle.Bold Or FontStyle.Italic)
            Case Else
                FontText = New Font(FontText, FontStyle.Regular)
        End Select
        ' Setzen der Betreff-Schriftart
        FontBetreff = New Font(FontText, FontStyle.Bold)

        ' Bestimmen der Position des Inhalts
        UntererRand = Hoehe - RandUnten
        ' Positions in this routine use the units of PaperSize and Margins (hundredths of an
        ' inch), which is also the default unit of the printer Graphics.
        TextPosY = RandOben
        YStelle = TextPosY
        XRechts = Breite - RandRechts

        ' Die nächste Adresse des Verteilers suchen, die in der Adressdatenbank vorhanden ist
        If Not IsNothing(Verteiler(SelVerteiler).IDNummern) Then
            ' AdressIndex, not ind, is both looked up and advanced. After the loop it points at
            ' the recipient of the current letter, and IDs without a row in TabelleAdressbuch are
            ' passed over. On continuation pages the loop starts at the entry that was already
            ' found.
            For ind = AdressIndex To UBound(Verteiler(SelVerteiler).IDNummern)

                ' Index der Adresse feststellen
                TabellenIndex = TabellenIndexVonID(Verteiler(SelVerteiler).IDNummern(AdressIndex), TabelleAdressbuch)

                ' Index gefunden? Falls ja, wird die Suche beendet
                If TabellenIndex > -1 Then Exit For
                ' Reached only when the lookup returned -1. The next pass then looks up the
                ' following ID in the list.
                AdressIndex = AdressIndex + 1
            Next
        End If

        ' No ID of the list has a row in the address book, so the job ends without a letter.
        If TabellenIndex = -1 Then
            e.HasMorePages = False
            AdressIndex = 0
            Seite = 0
            Call Querformat_Tauschen(prtDocVorschau.DefaultPageSettings, Breite, Hoehe)
            Exit Sub
        End If

        ' Falls ein Design/Format gewählt worden ist
        If cmbFormatVorl.Text <> "" And Not IsNothing(FormatVorlagen) Then

            ' Index der Formatvorlage bestimmen
            formvorlindex = cmbFormatVorl.SelectedIndex

            ' Falls Logobild eingefügt werden soll (und ein Pfad angegeben wurde)
            If FormatVorlagen(formvorlindex).Logo = True Then
                If FormatVorlagen(formvorlindex).Logo_Pfad <> "" Then
                    If FormatVorlagen(formvorlindex).Logo_Position = "Links" Then
                        XStelle = RandLinks
                    ElseIf FormatVorlagen(formvorlindex).Logo_Position = "Mitte" Then
                        XStelle = Breite / 2 - LogoGroesse / 2
                    Else
                        XStelle = Breite - RandRechts - LogoGroesse
                    End If

                    YStelle = RandOben

                    Try
                        BildObjekt = New Bitmap(FormatVorlagen(formvorlindex).Logo_Pfad)
                        e.Graphics.DrawImage(BildObjekt, XStelle, YStelle, _
                                      CSng(LogoGroesse * 0.95), _
                                      CSng(LogoGroesse * 0.95 * 0.333))
                        BildObjekt.Dispose()
                    Catch EingabeKopieFehler As Exception
                    End Try
                End If

                ' The body starts below the logo block plus a one-line gap. With LogoGroesse = 130 the
                ' logo is drawn 123.5 wide and about 41.1 high. This space is reserved whenever
                ' Logo is set, even without a path.
                TextPosY = TextPosY + LogoGroesse * 0.95 * 0.333 + _
                            DruckZeilenAbstand * e.Graphics.MeasureString("X", FontKopfFuss).Height
            End If

            ' Falls die Kopf- und Fußzeile eingefügt werden soll
            If FormatVorlagen(formvorlindex).KopfFussZeile = True Then
                ' The header or footer lines are split again on every page into the shared
                ' DruckTextZeilen array. This overwrites whatever a section had stored there.
                ' Every resumable section below therefore rebuilds its own lines from the source
                ' before putting DruckZeilenRest back.
                Call Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(formvorlindex).KopfFussZeileInhalt, DruckTextZeilen)

                ' Kopfzeile (keine Fußzeile)
                If FormatVorlagen(formvorlindex).FussZeile = False Then
                    If FormatVorlagen(formvorlindex).Logo = True Then
                        ' Logo links: Text rechts neben dem Logo
                        If FormatVorlagen(formvorlindex).Logo_Position = "Links" Then
                            XStelle = RandLinks + LogoGroesse
                            XRechts = Breite - RandRechts
                            YStelle = RandOben

                            If Not IsNothing(DruckTextZeilen) Then
                                For ind = 0 To UBound(DruckTextZeilen)
                                    ' Zeile ausgeben
                                    Call Schreibe_TextMitUmbruch(DruckTextZeilen(ind), e.Graphics, XStelle, XRechts, YStelle, _
                                                                UntererRand, _
                                                                DruckZeilenAbstand_KopfFussZeile, _
                                                                FontKopfFuss, _
                                                                Abgeschlossen, _
                                                                RestText)

                                    ' Nächste Zeile beginnt an diesem y-Startpunkt
                                    YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", FontKopfFuss).Height
                                Next
                            End If
                        Else
                            ' Logo in der Mitte: Zeilen abwechselnd links und rechts vom Logo
                            If FormatVorlagen(formvorlindex).Logo_Position = "Mitte" Then
                                YStelle = RandOben
                                Oben_ZweiteSpalte = YStelle

                                If Not IsNothing(DruckTextZeilen) Then
                                    For ind = 0 To UBound(DruckTextZeilen)
                                        ' Even lines go left of the logo and advance YStelle; odd
                                        ' lines go right and advance Oben_ZweiteSpalte. Example: five
                                        ' lines give three on the left and two on the right.
                                        If ind Mod 2 = 0 Then
                                            ' für gerade Zeilen (links, da 0 ist gerade)
                                            XStelle = RandLinks
                                            XRechts = Breite / 2 - LogoGroesse / 2
                                            Call Schreibe_TextMitUmbruch(DruckTextZeilen(ind), e.Graphics, XStelle, XRechts, YStelle, _
                                                                            UntererRand, _
                                                                            DruckZeilenAbstand_KopfFussZeile, _
                                                                            FontKopfFuss, _
                                                                            Abgeschlossen, _
                                                                            RestText)
                                            YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", FontKopfFuss).Height
                                        Else
                                            ' für ungerade Zeilen (rechts, da 1 ist ungerade)
                                            XStelle = Breite / 2 + LogoGroesse / 2
                                            XRechts = Breite - RandRechts
                                            Call Schreibe_TextMitUmbruch(DruckTextZeilen(ind), e.Graphics, XStelle, XRechts, Oben_ZweiteSpalte, _
                                                                            UntererRand, _
                                                                            DruckZeilenAbstand_KopfFussZeile, _
                                                                            FontKopfFuss, _
                                                                            Abgeschlossen, _
                                                                            RestText)
                                            Oben_ZweiteSpalte = Oben_ZweiteSpalte + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", FontKopfFuss).Height
                                        End If
                                    Next
                                End If
                                ' The header ends below whichever of the two columns is longer.
                                If YStelle < Oben_ZweiteSpalte Then YStelle = Oben_ZweiteSpalte
                            Else
                                ' Logo rechts: Text links neben dem Logo
                                XStelle = RandLinks
                                XRechts = Breite - RandRechts - LogoGroesse
                                YStelle = RandOben

                                If Not IsNothing(DruckTextZeilen) Then
                                    For ind = 0 To UBound(DruckTextZeilen)
                                        Call Schreibe_TextMitUmbruch(DruckTextZeilen(ind), e.Graphics, XStelle, _
                                                                        XRechts, _
                                                                        YStelle, _
                                                                        UntererRand, _
                                                                        DruckZeilenAbstand_KopfFussZeile, _
                                                                        FontKopfFuss, _
                                                                        Abgeschlossen, _
                                                                        RestText)
                                        If Abgeschlossen = False Then Exit Sub
                                        YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", FontKopfFuss).Height
                                        If YStelle >= UntererRand Then Exit Sub
                                    Next
                                End If
                            End If
                        End If
                    Else
                        XStelle = RandLinks
                        XRechts = Breite - RandRechts
                        YStelle = RandOben

                        If Not IsNothing(DruckTextZeilen) Then
                            For ind = 0 To UBound(DruckTextZeilen)
                                Call Schreibe_TextMitUmbruch_Zentriert(DruckTextZeilen(ind), e.Graphics, XStelle, XRechts, YStelle, _
                                                                        UntererRand, _
                                                                        DruckZeilenAbstand_KopfFussZeile, _
                                                                        FontKopfFuss, _
                                                                        Abgeschlossen)
                                If Abgeschlossen = False Then Exit Sub
                                YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", FontKopfFuss).Height
                                If YStelle >= UntererRand Then Exit Sub
                            Next
                        End If
                    End If

                    If FormatVorlagen(formvorlindex).Logo = True And FormatVorlagen(formvorlindex).Logo_Pfad <> "" Then
                        ' The separator never lies above the bottom of the logo block, even when
                        ' the header text is shorter than the logo.
                        If YStelle < TextPosY Then YStelle = TextPosY
                    End If
                    ' Zeichnen des Trennstriches (unterhalb von Logo und Kopfzeile)
                    e.Graphics.DrawLine(hellerStift, RandLinks, YStelle, Breite - RandRechts, YStelle)

                    ' Feststellung des neuen Zeilenanfangs
                    YStelle = YStelle + DruckZeilenAbstand * e.Graphics.MeasureString("X", FontText).Height

                    ' Der Text beginnt unterhalb der Kopfzeile
                    TextPosY = YStelle
                Else ' Falls der Inhalt als Fußzeile gezeichnet werden soll

                    XStelle = RandLinks
                    XRechts = Breite - RandRechts

                    ' Berechnung der Höhe der Fußzeile
                    FussZeilenHoehe = 0
                    For ind = 0 To UBound(DruckTextZeilen)
                        FussZeilenHoehe = FussZeilenHoehe + Ermittle_HoeheTextFeld(DruckTextZeilen(ind), e.Graphics, FontKopfFuss, DruckZeilenAbstand_KopfFussZeile, XStelle, XRechts)
                    Next

                    ' YStelle wird auf die Position des Trennstriches über der Fußzeile eingestellt
                    YStelle = Hoehe - RandUnten - FussZeilenHoehe - DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", FontKopfFuss).Height

                    ' !! Dies muss eingestellt werden, damit die Schreibfunktion weiß wann aufzuhören ist
                    ' (kein Text unter dem Trennstrich ausgeben)
                    UntererRand = YStelle - DruckZeilenAbstand * e.Graphics.MeasureString("X", FontText).Height

                    ' The footer is placed from the page bottom by its measured height. The
                    ' separator comes first, then one header/footer line gap, then the centred
                    ' lines, which may reach down to Hoehe - RandUnten.
                    e.Graphics.DrawLine(hellerStift, RandLinks, YStelle, Breite - RandRechts, YStelle)
                    YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", FontKopfFuss).Height

                    If Not IsNothing(DruckTextZeilen) Then
                        For ind = 0 To UBound(DruckTextZeilen)
                            ' Zeile der Fußzeile wird gedruckt
                            Call Schreibe_TextMitUmbruch_Zentriert(DruckTextZeilen(ind), e.Graphics, XStelle, _
                                                                    XRechts, _
                                                                    YStelle, _
                                                                    Hoehe - RandUnten, _
                                                                    DruckZeilenAbstand_KopfFussZeile, _
                                                                    FontKopfFuss, _
                                                                    Abgeschlossen)

                            YStelle = YStelle + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", FontKopfFuss).Height
                        Next
                    End If

                    ' Der Text beginnt wieder oben
                    YStelle = TextPosY
                    ' The footer only reserves space at the bottom. The content still starts at
                    ' TextPosY, one text line lower.
                    YStelle = YStelle + DruckZeilenAbstand * _
                                    e.Graphics.MeasureString("X", FontText).Height
                End If
            End If

            ' Falls die Formatvorlage einen Absender-Adresskopf vorsieht
            If AbsAdressGedruckt = False Then
                ' Sender header and date are handled only when a template is selected. The address
                ' block checks for a template on its own because it lies outside this If.
                If FormatVorlagen(formvorlindex).AbsAdressKopf = True Then
                    If FormatVorlagen(formvorlindex).AbsAdressKopfInhalt <> "" Then
                        ' ZeilenUmbrüche entfernen und in DruckTextZeilen eintragen
                        Call Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(formvorlindex).AbsAdressKopfInhalt, DruckTextZeilen)

                        XStelle = RandLinks

                        ' Falls Datum geschrieben werden sollte, verringert sich die Schreibfläche
                        ' um das Datum und einen Rand
                        If FormatVorlagen(formvorlindex).Datum = True Then
                            ' The header column is narrowed by 1.2 times the date width, so the
                            ' right-aligned date on the header's last line does not run into it.
                            ' Example: a date 200 units wide moves the header's right edge 240
                            ' units left of the right margin.
                            XRechts = Breite - RandRechts - e.Graphics.MeasureString(DatumsFormat_Text( _
                                            FormatVorlagen(formvorlindex).DatumFormat), FontText).Width * 1.2
                        Else
                            XRechts = Breite - RandRechts
                        End If

                        YStelle = TextPosY

                        ' Falls Zeilen vorliegen, eintragen
                        If Not IsNothing(DruckTextZeilen) Then
                            ' Gegebenenfalls die Restzeilen anfügen
                            If DruckZeilenRest <> "" Then
                                ' DruckTextZeilen has just been rebuilt from the full text. Line
                                ' DruckZeilenIndex is replaced by the part that did not fit on the
                                ' previous page, so the already printed words are not repeated.
                                DruckTextZeilen(DruckZeilenIndex) = DruckZeilenRest
                            End If

                            ' On the first page of a section DruckZeilenIndex is 0. After a page
                            ' break it holds the line to resume with, and the lines before it are
                            ' skipped.
                            For ind = DruckZeilenIndex To UBound(DruckTextZeilen)
                                ' Zeile ausgeben
                                Call Schreibe_TextMitUmbruch(DruckTextZeilen(ind), e.Graphics, XStelle, XRechts, _
                                                                YStelle, UntererRand, _
                                                                DruckZeilenAbstand, _
                                                                FontText, Abgeschlossen, RestText)

                                ' Falls keine weitere Zeile mehr auf die Seite passt, wird der Druck unterbrochen
                                If Abgeschlossen = False Then
                                    ' Rest-Zeilen als Vorgabe für die nächste Seite speichern
                                    DruckZeilenRest = RestText
                                    ' Index speichern
                                    DruckZeilenIndex = ind

                                    Seite = Seite + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                End If

                                ' Nächste Zeile beginnt an diesem y-Startpunkt
                                YStelle = YStelle + DruckZeilenAbstand * e.Graphics.MeasureString("X", FontText).Height

                                ' Falls YStelle den unteren Rand verlassen hat, wird aufgehört
                                If YStelle >= UntererRand Then
                                    ' The line fitted completely, so nothing is carried over and
                                    ' the next page begins with the following line.
                                    DruckZeilenRest = ""
                                    ' Index der nächsten Zeile speichern
                                    DruckZeilenIndex = ind + 1

                                    Seite = Seite + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                End If
                            Next
                        End If

                        ' Without a date, one blank line follows the header. With a date, the date
                        ' block below steps back onto the header's last line instead.
                        If FormatVorlagen(formvorlindex).Datum = False Then
                            YStelle = YStelle + DruckZeilenAbstand * _
                                                e.Graphics.MeasureString("X", FontText).Height
                            If YStelle >= UntererRand Then
                                e.HasMorePages = True
                                Seite = Seite + 1
                                DruckZeilenIndex = 0
                                DruckZeilenRest = ""
                                ' The header counts as done before leaving, so the next page does
                                ' not print it again.
                                AbsAdressGedruckt = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                ' Der Absender-Adresskopf ist erledigt
                DruckZeilenIndex = 0
                DruckZeilenRest = ""
                AbsAdressGedruckt = True
            End If


            ' Falls die Datumszeile extra eingefügt werden soll
            If DatumGedruckt = False Then
                If FormatVorlagen(formvorlindex).Datum = True Then

                    ' Falls ein Absender-Adresskopf ausgegeben worden ist, steht das Datum in dessen letzter Zeile
                    If FormatVorlagen(formvorlindex).AbsAdressKopf = True And FormatVorlagen(formvorlindex).AbsAdressKopfInhalt <> "" Then
                        ' After the header loop YStelle is one line past the header's last line.
                        ' Taking one line back puts the date on that line. Without a sender header
                        ' the date is the first line at TextPosY.
                        YStelle = YStelle - _
                                    DruckZeilenAbstand * _
                                    e.Graphics.MeasureString("X", FontText).Height
                    Else
                        YStelle = TextPosY
                    End If

                    ' Ausgabe (immer Rechtsbündig)
                    Zeichne_Text(DatumsFormat_Text(FormatVorlagen(formvorlindex).DatumFormat), _
                                            e.Graphics, FontText, Breite - RandRechts - _
                                            e.Graphics.MeasureString( _
                                            DatumsFormat_Text(FormatVorlagen(formvorlindex).DatumFormat), _
                                            FontText).Width, YStelle)
                End If

                ' Bestimmen der neuen Zeilenposition (insgesamt 2 Zeilen weiter)
                YStelle = YStelle + 2 * DruckZeilenAbstand * _
                                    e.Graphics.MeasureString("X", FontText).Height

                ' Sollte YStelle den unteren Rand verlassen haben, wird abgebrochen
                If YStelle >= UntererRand Then
                    ' The two-line advance above runs whether or not the template prints a date.
                    ' If it reaches the bottom, the page ends with the date counted as done.
                    e.HasMorePages = True
                    Seite = Seite + 1
                    DruckZeilenIndex = 0
                    DruckZeilenRest = ""
                    DatumGedruckt = True
                    Exit Sub
                End If
                ' Die Datumszeile ist erledigt
                DruckZeilenIndex = 0
                DruckZeilenRest = ""
                DatumGedruckt = True
            End If
        End If

        ' Falls ein Verteiler-Adressat zugewiesen worden ist
        If AdressverteilerGedruckt = False Then
            If SelVerteiler > -1 And Not IsNothing(Verteiler) Then
                ' Anschrift der Adresse zusammensetzen
                If TabelleAdressbuch.Rows(TabellenIndex).Item(4) <> "" Then
                    ' The recipient block is built from column 4, then columns 3 and 2 (or 2 alone
                    ' when 3 is empty), then column 5 of the row. Each part is followed by Lf and
                    ' Cr before the text is split into lines. An empty column 4 is left out;
                    ' column 5 is always appended.
                    Anschrift = TabelleAdressbuch.Rows(TabellenIndex).Item(4) & _
                                    ControlChars.Lf & _
                                    ControlChars.Cr
                End If
                If TabelleAdressbuch.Rows(TabellenIndex).Item(2) <> "" Or TabelleAdressbuch.Rows(TabellenIndex).Item(3) <> "" Then
                    If TabelleAdressbuch.Rows(TabellenIndex).Item(3) <> "" Then
                        Anschrift = Anschrift & TabelleAdressbuch.Rows(TabellenIndex).Item(3) & _
                                            " " & TabelleAdressbuch.Rows(TabellenIndex).Item(2) & _
                                            ControlChars.Lf & _
                                            ControlChars.Cr
                    Else
                        Anschrift = Anschrift & TabelleAdressbuch.Rows(TabellenIndex).Item(2) & _
                                            ControlChars.Lf & _
                                            ControlChars.Cr
                    End If
                End If
                Anschrift = Anschrift & TabelleAdressbuch.Rows(TabellenIndex).Item(5)

                Call Entferne_ZeilenUmbruch_Matrix(Anschrift, DruckTextZeilen)

                XStelle = RandLinks

                ' Falls ein Datum geschrieben wird, wird dieses berücksichtigt
                If cmbFormatVorl.Text <> "" And Not IsNothing(FormatVorlagen) Then
                    If FormatVorlagen(formvorlindex).Datum = True Then
                        XRechts = Breite - RandRechts - _
                                  e.Graphics.MeasureString(DatumsFormat_Text(FormatVorlagen(formvorlindex).DatumFormat), FontText).Width * 1.2
                    Else
                        XRechts = Breite - RandRechts
                    End If
                Else
                    XRechts = Breite - RandRechts
                End If

                ' Falls Zeilen vorliegen, eintragen
                If Not IsNothing(DruckTextZeilen) Then
                    ' Gegebenenfalls die Restzeilen anfügen
                    If DruckZeilenRest <> "" Then
                        ' The address lines are rebuilt on every page, so the unprinted remainder
                        ' is put back at DruckZeilenIndex here.
                        DruckTextZeilen(DruckZeilenIndex) = DruckZeilenRest
                    End If

                    For ind = DruckZeilenIndex To UBound(DruckTextZeilen)
                        Call Schreibe_TextMitUmbruch(DruckTextZeilen(ind), e.Graphics, XStelle, XRechts, YStelle, UntererRand, DruckZeilenAbstand, FontText, Abgeschlossen, RestText)

                        ' Falls keine weitere Zeile mehr auf die Seite passt, wird der Druck unterbrochen
                        If Abgeschlossen = False Then
                            ' Rest-Zeilen als Vorgabe für die nächste Seite speichern
                            DruckZeilenRest = RestText
                            ' Index speichern
                            DruckZeilenIndex = ind
                            Seite = Seite + 1
                            e.HasMorePages = True
                            Exit Sub
                        End If

                        ' Nächste Zeile beginnt an diesem y-Startpunkt
                        YStelle = YStelle + DruckZeilenAbstand * e.Graphics.MeasureString("X", FontText).Height
                        ' Falls YStelle den unteren Rand verlassen hat, wird aufgehört
                        If YStelle >= UntererRand Then
                            DruckZeilenRest = ""
                            ' Index der nächsten Zeile speichern
                            DruckZeilenIndex = ind + 1
                            Seite = Seite + 1
                            e.HasMorePages = True
                            Exit Sub
                        End If
                    Next
                End If

                ' Leerzeile nach der Anschrift
                YStelle = YStelle + DruckZeilenAbstand * e.Graphics.MeasureString("X", FontText).Height

                ' Überprüfen, ob beim Weiterschreiben noch Zeilen in die Seite passen
                If YStelle >= UntererRand Then
                    e.HasMorePages = True
                    Seite = Seite + 1
                    DruckZeilenIndex = 0
                    DruckZeilenRest = ""
                    AdressverteilerGedruckt = True
                    Exit Sub
                End If
            End If
            ' Die Anschrift ist erledigt
            DruckZeilenIndex = 0
            DruckZeilenRest = ""
            AdressverteilerGedruckt = True
        End If

        If BetreffGedruckt = False Then
            ' Falls Betreff eingegeben
            If txtBetreff.Text <> "" Then
                ' The subject is handled as a single line. A subject cut at the page end continues
                ' from DruckZeilenRest in element 0; DruckZeilenIndex is not used.
                ReDim DruckTextZeilen(0)
                DruckTextZeilen(0) = txtBetreff.Text

                ' Gegebenenfalls die Restzeilen anfügen
                If DruckZeilenRest <> "" Then
                    DruckTextZeilen(0) = DruckZeilenRest
                End If

                XStelle = RandLinks
                XRechts = Breite - RandRechts

                ' Der Betreff wird gedruckt
                Call Schreibe_TextMitUmbruch(DruckTextZeilen(0), e.Graphics, XStelle, XRechts, YStelle, _
                                                UntererRand, DruckZeilenAbstand, FontBetreff, _
                                                Abgeschlossen, RestText)

                If Abgeschlossen = False Then
                    ' Rest-Zeilen als Vorgabe für die nächste Seite speichern
                    DruckZeilenRest = RestText

                    Seite = Seite + 1
                    e.HasMorePages = True
                    Exit Sub
                End If

                ' Nächste Zeile beginnt an diesem y-Startpunkt
                YStelle = YStelle + 2 * DruckZeilenAbstand * e.Graphics.MeasureString("X", FontText).Height
                ' Überprüfen, ob beim Weiterschreiben noch Zeilen in die Seite passen
                If YStelle >= UntererRand Then
                    Seite = Seite + 1
                    e.HasMorePages = True
                    DruckZeilenIndex = 0
                    DruckZeilenRest = ""
                    BetreffGedruckt = True
                    Exit Sub
                End If
            End If
            ' Der Betreff ist erledigt
            DruckZeilenIndex = 0
            DruckZeilenRest = ""
            BetreffGedruckt = True
        End If

        If AnredeGedruckt = False Then
            ' Falls die Anrede eingegeben ist
            If cmbAnrede.Text <> "" Then
                ReDim DruckTextZeilen(0)
                ' The indexes follow the order of the items added in
                ' Einstellen_Fenster_SerienBrief. Index 0 and unmatched values print the text as
                ' shown. Indexes 1 to 5 replace the sample name with columns 2 and 3 of the
                ' recipient's row. The English list has five items, so there indexes 1 to 4 map to
                ' the Dear, Hello, Hello and Dear forms.
                Select Case cmbAnrede.SelectedIndex
                    Case 0
                        DruckTextZeilen(0) = cmbAnrede.Text
                    Case 1
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                DruckTextZeilen(0) = "Sehr geehrte(r) Herr/Frau " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                            Case "English"
                                DruckTextZeilen(0) = "Dear Mr./Mrs. " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                            Case Else
                                DruckTextZeilen(0) = "Sehr geehrte(r) Herr/Frau " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                        End Select
                    Case 2
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                DruckTextZeilen(0) = "Liebe(r) Herr/Frau " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                            Case "English"
                                DruckTextZeilen(0) = "Hello Mr./Mrs. " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                            Case Else
                                DruckTextZeilen(0) = "Liebe(r) Herr/Frau " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                        End Select
                    Case 3
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                DruckTextZeilen(0) = "Hallo Herr/Frau " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                            Case "English"
                                DruckTextZeilen(0) = "Hello " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(3) & " " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                            Case Else
                                DruckTextZeilen(0) = "Hallo Herr/Frau " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                        End Select
                    Case 4
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                DruckTextZeilen(0) = "Hallo " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(3) & " " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                            Case "English"
                                DruckTextZeilen(0) = "Dear " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(3) & " " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                            Case Else
                                DruckTextZeilen(0) = "Hallo " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(3) & " " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                        End Select
                    Case 5
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                DruckTextZeilen(0) = "Liebe(r) " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(3) & " " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                            Case "English"
                                DruckTextZeilen(0) = cmbAnrede.Text
                            Case Else
                                DruckTextZeilen(0) = "Liebe(r) " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(3) & " " & _
                                                     TabelleAdressbuch.Rows(TabellenIndex).Item(2) & ","
                        End Select
                    ' Any SelectedIndex outside 0 to 5, such as -1 when no item is selected,
                    ' prints the combo box text unchanged.
                    Case Else
                        DruckTextZeilen(0) = cmbAnrede.Text
                End Select

                XStelle = RandLinks
                XRechts = Breite - RandRechts

                ' Gegebenenfalls die Restzeilen anfügen
                If DruckZeilenRest <> "" Then
                    ' The personalised text is built again on every page, so a remainder from the
                    ' previous page replaces it.
                    DruckTextZeilen(0) = DruckZeilenRest
                End If

                ' Die Anrede wird gedruckt
                Call Schreibe_TextMitUmbruch(DruckTextZeilen(0), e.Graphics, XStelle, XRechts, _
                                                YStelle, UntererRand, _
                                                DruckZeilenAbstand, FontText, Abgeschlossen, _
                                                RestText)

                If Abgeschlossen = False Then
                    ' Rest-Zeilen als Vorgabe für die nächste Seite speichern
                    DruckZeilenRest = RestText
                    Seite = Seite + 1
                    e.HasMorePages = True
                    Exit Sub
                End If

                ' Nächste Zeile beginnt an diesem y-Startpunkt
                YStelle = YStelle + DruckZeilenAbstand * e.Graphics.MeasureString("X", FontText).Height
                ' Überprüfen, ob beim Weiterschreiben noch Zeilen in die Seite passen
                If YStelle >= UntererRand Then
                    Seite = Seite + 1
                    e.HasMorePages = True
                    DruckZeilenIndex = 0
                    DruckZeilenRest = ""
                    AnredeGedruckt = True
                    Exit Sub
                End If
            End If
            ' Die Anrede ist erledigt
            DruckZeilenIndex = 0
            DruckZeilenRest = ""
            AnredeGedruckt = True
        End If

        If InhaltGedruckt = False Then
            ' Falls ein Text vorhanden ist
            If txtInhalt.Text <> "" Then
                ' ZeilenUmbrüche entfernen und in DruckTextZeilen eintragen
                Call Entferne_ZeilenUmbruch_Matrix(txtInhalt.Text, DruckTextZeilen)

                XStelle = RandLinks
                XRechts = Breite - RandRechts

                ' Falls Zeilen vorliegen, eintragen
                If Not IsNothing(DruckTextZeilen) Then
                    ' Gegebenenfalls die Restzeilen anfügen
                    If DruckZeilenRest <> "" Then
                        ' The body text was split again above, so, as in the header, the line at
                        ' DruckZeilenIndex is replaced by its unprinted remainder.
                        DruckTextZeilen(DruckZeilenIndex) = DruckZeilenRest
                    End If

                    For ind = DruckZeilenIndex To UBound(DruckTextZeilen)
                        ' Zeile ausgeben
                        Call Schreibe_TextMitUmbruch(DruckTextZeilen(ind), e.Graphics, XStelle, XRechts, _
                                                        YStelle, UntererRand, _
                                                        DruckZeilenAbstand, _
                                                        FontText, Abgeschlossen, RestText)

                        ' Falls keine weitere Zeile mehr auf die Seite passt, wird der Druck unterbrochen
                        If Abgeschlossen = False Then
                            ' Rest-Zeilen als Vorgabe für die nächste Seite speichern
                            DruckZeilenRest = RestText
                            ' Index speichern
                            DruckZeilenIndex = ind

                            Seite = Seite + 1
                            e.HasMorePages = True
                            Exit Sub
                        End If

                        ' Nächste Zeile beginnt an diesem y-Startpunkt
                        YStelle = YStelle + DruckZeilenAbstand * e.Graphics.MeasureString("X", FontText).Height

                        ' Falls YStelle den unteren Rand verlassen hat, wird aufgehört
                        If YStelle >= UntererRand Then
                            DruckZeilenRest = ""
                            ' Index der nächsten Zeile speichern
                            DruckZeilenIndex = ind + 1

                            Seite = Seite + 1
                            e.HasMorePages = True
                            Exit Sub
                        End If
                    Next
                End If

            End If
            ' Der Text ist erledigt
            DruckZeilenIndex = 0
            DruckZeilenRest = ""
            InhaltGedruckt = True
        End If

        ' AdressIndex >= UBound means the letter just finished belongs to the last list entry.
        ' Example: three IDs give UBound 2 and letters for AdressIndex 0, 1 and 2. Setting
        ' AdressIndex and Seite back to 0 here lets the next print job start with the first
        ' recipient. Following IDs without a row in TabelleAdressbuch get no letter, so they are
        ' passed over first.
        Do While AdressIndex < UBound(Verteiler(SelVerteiler).IDNummern) AndAlso TabellenIndexVonID(Verteiler(SelVerteiler).IDNummern(AdressIndex + 1), TabelleAdressbuch) = -1
            AdressIndex = AdressIndex + 1
        Loop
        If AdressIndex >= UBound(Verteiler(SelVerteiler).IDNummern) Then
            ' Alle Briefe sind gedruckt: Zustand zurücksetzen
            AbsAdressGedruckt = False
            DatumGedruckt = False
            AdressverteilerGedruckt = False
            BetreffGedruckt = False
            AnredeGedruckt = False
            InhaltGedruckt = False

            e.HasMorePages = False
            AdressIndex = 0
            Seite = 0
            ' Breite und Hoehe wieder wie vor dem Druck
            Call Querformat_Tauschen(prtDocVorschau.DefaultPageSettings, Breite, Hoehe)
        Else
            ' Der nächste Brief beginnt auf einer neuen Seite
            AbsAdressGedruckt = False
            DatumGedruckt = False
            AdressverteilerGedruckt = False
            BetreffGedruckt = False
            AnredeGedruckt = False
            InhaltGedruckt = False
            ' The next recipient's letter starts on a new page with all section flags cleared. The
            ' address search at the top of the next call continues from this index.
            AdressIndex = AdressIndex + 1
            Seite = Seite + 1
            e.HasMorePages = True
        End If

    End Sub

    ''' <summary>
    ''' Drawing done through CreateGraphics is lost when the window is repainted, so the preview is
    ''' redrawn on every form paint. MyBase.OnPaint is not called, so the form's Paint event is not
    ''' raised.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Call Zeichne_Vorschau_SerienBrief()
    End Sub
End Class
