''' <summary>
''' A letter editor form: the user picks a format template, a recipient, a subject, a salutation, a
''' font and the body, sees a scaled preview in a picture box, and can print across several pages.
''' Every input change ends in Zeichne_Vorschau_Brief, which lays out the whole letter on a fixed
''' 100 by 127 unit canvas. Printing runs through prtDocVorschau_PrintPage, which the print document
''' calls once per page. Both routines place the same sections in the same order: logo, header or
''' footer, sender block with date, recipient, subject, salutation and body. The paper size fields
''' are read at load, and layout data comes from shared globals such as FormatVorlagen,
''' StandardEinstellungen, TabelleAdressbuch and SelAdresse. DruckZeilenIndex, DruckZeilenRest and
''' the static flags in PrintPage carry a page break from one page call to the next.
''' </summary>
Public Class frmAdressbuchBrief
    '*************************************************************************************
    '   Übergabeparameter für die Vorschau und den Druck im frmAdressbuchBrief 
    '    Breite     =    Breite des Papiers (DinA4Hoch nach Eingabe geändert)
    '    Höhe       =    Höhe des Papiers (DinA4Hoch nach Eingabe geändert)
    '    RandLinks  =    Abstand linker Rand zu Papierrand in Millimeter
    '    RandRechts =    Abstand rechter Rand zu Papierrand in Millimeter
    '    RandOben   =    Abstand oberer Rand zu Papierrand in Millimeter
    '    RandUnten  =    Abstand unterer Rand zu Papierrand in Millimeter
    '*************************************************************************************
    Private Breite As Single
    ''' <summary>
    ''' Breite, Hoehe and the four margins are filled once at load from the printer's default page
    ''' settings, all in the same units. The print routine draws with these values directly as
    ''' coordinates. The preview only uses their ratios, so its shape depends on proportions alone.
    ''' </summary>
    Private Hoehe As Single
    Private RandLinks As Single
    Private RandRechts As Single
    Private RandOben As Single
    Private RandUnten As Single

    'Die folgenden Variablen sind für den Text Datendruck bei Ausdruck
    'nötig, damit über mehrere Seiten gedruckt werden kann
    Private DruckTextZeilen(0) As String
    ''' <summary>
    ''' Index of the line within the current print section where the next page resumes. Each section
    ''' resets it to 0 when it finishes, so the section that follows starts from its own first line.
    ''' </summary>
    Private DruckZeilenIndex As Integer = 0
    ''' <summary>
    ''' Unprinted tail of a line that a page break cut off. When it is not empty, it replaces the
    ''' line at DruckZeilenIndex on the next page. An empty value means the line at that index is
    ''' printed whole.
    ''' </summary>
    Private DruckZeilenRest As String

    Private Sub frmAdressbuchBrief_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Adresse As String = ""
        ' The steps below run in a fixed order: captions, date strings, combo boxes, paper size,
        ' first preview, recipient. Filling the combos selects items and so fires previews while
        ' Breite is still 0. The preview skips the page frame in that case.
        Call Sprache_Einst_AdressbuchBrief()

        ' Indices 0 to 3 are always present. A template's DatumFormat selects one of them through
        ' DatumsFormat_Text, which takes format 0 for an index past the end.
        ReDim DatumsFormate(3)
        ' Entry 0 pads day and month to two digits and separates all three parts with dots, so day
        ' 5 appears as 05. The place entry added below reuses this entry.
        DatumsFormate(0) = Format(Today.Date.Day, "00") & "." & _
                            Format(Today.Date.Month, "00") & "." & _
                            Today.Date.Year
        ' Entry 1 writes the month by name through MonthName, so the name follows the current
        ' culture.
        DatumsFormate(1) = Format(Today.Date.Day, "00") & ". " & _
                            MonthName(Today.Date.Month) & " " & _
                            Today.Date.Year
        ' Entry 2 puts the year first and separates the parts with backslashes.
        DatumsFormate(2) = Today.Date.Year & "\" & _
                            Format(Today.Date.Month, "00") & "\" & _
                            Format(Today.Date.Day, "00")
        ' Entry 3 takes the long date form of the current culture.
        DatumsFormate(3) = Today.Date.ToLongDateString
        ' A place in the personal data adds a fifth entry, index 4, which is the place, a comma
        ' and entry 0. Without a place the array keeps four entries.
        If PersoenlicheDaten.Ort <> "" Then
            ReDim Preserve DatumsFormate(UBound(DatumsFormate) + 1)
            DatumsFormate(UBound(DatumsFormate)) = PersoenlicheDaten.Ort & ", " & DatumsFormate(0)
        End If

        Call Einstellen_Fenster_Brief()

        ' The values come from the default settings of the print document's printer. A printer
        ' with a different default paper changes both the preview proportions and the printed
        ' layout.
        Breite = prtDocVorschau.PrinterSettings.DefaultPageSettings.PaperSize.Width
        Hoehe = prtDocVorschau.PrinterSettings.DefaultPageSettings.PaperSize.Height
        RandLinks = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Left
        RandRechts = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Right
        RandOben = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Top
        RandUnten = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Bottom

        ' This is the first preview drawn with the paper size known, so the page frame appears
        ' from here on.
        Call Zeichne_Vorschau_Brief()
        ' SelAdresse above -1 marks a chosen address row. The row access sits inside the Try, so a
        ' row index past the table's end leaves the recipient empty instead of raising an error.
        If SelAdresse > -1 And TabelleAdressbuch.Rows.Count > 0 Then
            Try
                If TabelleAdressbuch.Rows(SelAdresse)(4) <> "" Then
                    Adresse = TabelleAdressbuch.Rows(SelAdresse)(4) & Chr(10)
                End If
                ' Column 4 becomes the first line only when it is not empty. The printed salutation
                ' takes the names from the line below it.
                Adresse = Adresse & TabelleAdressbuch.Rows(SelAdresse)(3) & " " & TabelleAdressbuch.Rows(SelAdresse)(2) & Chr(10)
                ' Column 5 closes the block without a trailing line feed. Lines are joined by
                ' Chr(10) only, so with column 4 set the text has three lines, otherwise two.
                Adresse = Adresse & TabelleAdressbuch.Rows(SelAdresse)(5)
                ' Setting the text fires txtEmpf_TextChanged, which redraws the preview with the
                ' recipient.
                txtEmpf.Text = Adresse
            Catch ex As Exception
                txtEmpf.Text = ""
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Loads a user-chosen text file into the body box and replaces its content. The TextChanged
    ''' handler then redraws the preview. StreamReader detects the encoding from a byte order mark
    ''' and otherwise reads UTF-8.
    ''' </summary>
    Private Sub mnuOeffnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOeffnen.Click
        Dim Datei As System.IO.FileStream
        Dim Datei_R As System.IO.StreamReader
        opnBrief.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        ' Only the filter caption depends on the language. Both captions offer only .txt files,
        ' and any language other than English falls back to German.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                opnBrief.Filter = "Text Dateien (*.txt)|*.txt"
            Case "English"
                opnBrief.Filter = "Text Files (*.txt)|*.txt"
            Case Else
                opnBrief.Filter = "Text Dateien (*.txt)|*.txt"
        End Select

        If opnBrief.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                ' Opening with read access fails for a missing or locked file. Control then lands
                ' in the Catch, which shows the message, and the body box keeps its previous text.
                Datei = New IO.FileStream(opnBrief.FileName, IO.FileMode.Open, IO.FileAccess.Read)
                Datei_R = New IO.StreamReader(Datei)
                txtInhalt.Text = Datei_R.ReadToEnd()
                Datei_R.Close()
            Catch ex As Exception
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        MsgBox("Datei konnte nicht geöffnet werden!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("File cannot be opened!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        MsgBox("Datei konnte nicht geöffnet werden!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the letter body to a chosen file. Each element of the array built from the body goes
    ''' through WriteLine, so each ends with the writer's line terminator.
    ''' </summary>
    Private Sub mnuSpeichernUnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpeichernUnter.Click
        Dim Datei As System.IO.FileStream
        Dim Datei_W As System.IO.StreamWriter
        Dim sFileName As String
        Dim Text(0) As String
        Dim i As Integer
        savBrief.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                savBrief.Filter = "Text Dateien (*.txt)|*.txt"
            Case "English"
                savBrief.Filter = "Text Files (*.txt)|*.txt"
            Case Else
                savBrief.Filter = "Text Dateien (*.txt)|*.txt"
        End Select

        If savBrief.ShowDialog = Windows.Forms.DialogResult.OK Then
            sFileName = savBrief.FileName
            Try
                ' FileMode.Create truncates an existing file of the same name before anything is
                ' written.
                Datei = New IO.FileStream(sFileName, IO.FileMode.Create, IO.FileAccess.Write)
                Datei_W = New IO.StreamWriter(Datei)
                ' Entferne_ZeilenUmbruch_Matrix fills Text from the body. The array is checked for
                ' Nothing before its elements are written.
                Call Entferne_ZeilenUmbruch_Matrix(txtInhalt.Text, Text)
                If Not IsNothing(Text) Then
                    For i = 0 To UBound(Text)
                        Datei_W.WriteLine(Text(i))
                    Next i
                End If
                Datei_W.Close()
            Catch ex As Exception
                ' On any failure the stream is handed to Schliesse_Datei before the localized
                ' message is shown.
                Schliesse_Datei(Datei)
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        MsgBox("Datei konnte nicht gespeichert werden!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("File cannot be saved!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        MsgBox("Datei konnte nicht gespeichert werden!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select
            End Try
        End If
    End Sub

    Private Sub mnuBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The selected index of this combo is used directly as the index into FormatVorlagen by both
    ''' drawing routines.
    ''' </summary>
    Private Sub cmbFormatVorl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFormatVorl.SelectedIndexChanged
        Call Zeichne_Vorschau_Brief()
    End Sub

    ''' <summary>
    ''' After the template dialog closes, the combos are refilled. New or renamed templates then
    ''' appear, the selection returns to the standard template index and the salutation returns to
    ''' index 0. The refill fires the selection events, which redraw the preview.
    ''' </summary>
    Private Sub cmdVerwalten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerwalten.Click
        Dim frmFormVorl As New frmOptionenFormatVorlagen
        frmFormVorl.ShowDialog()
        Call Einstellen_Fenster_Brief()
    End Sub

    ''' <summary>
    ''' Each keystroke in the subject redraws the whole preview. The recipient, salutation and body
    ''' handlers below do the same.
    ''' </summary>
    Private Sub txtBetreff_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBetreff.TextChanged
        Call Zeichne_Vorschau_Brief()
    End Sub

    Private Sub txtEmpf_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmpf.TextChanged
        Call Zeichne_Vorschau_Brief()
    End Sub

    ''' <summary>
    ''' After the recipient dialog, the combos are refilled and the preview is redrawn. The
    ''' recipient text is then rebuilt from row SelAdresse with the same layout as at load, so a new
    ''' selection replaces the earlier address.
    ''' </summary>
    Private Sub cmdAdressbuch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdressbuch.Click
        Dim Adresse As String = ""
        Dim frmBriefEmpf As New frmAdressbuchBriefEmpf
        frmBriefEmpf.ShowDialog()
        Call Einstellen_Fenster_Brief()
        Call Zeichne_Vorschau_Brief()
        If SelAdresse > -1 And TabelleAdressbuch.Rows.Count > 0 Then
            Try
                If TabelleAdressbuch.Rows(SelAdresse)(4) <> "" Then
                    Adresse = TabelleAdressbuch.Rows(SelAdresse)(4) & Chr(10)
                End If
                Adresse = Adresse & TabelleAdressbuch.Rows(SelAdresse)(3) & " " & TabelleAdressbuch.Rows(SelAdresse)(2) & Chr(10)
                Adresse = Adresse & TabelleAdressbuch.Rows(SelAdresse)(5)
                txtEmpf.Text = Adresse
            Catch ex As Exception
                txtEmpf.Text = ""
            End Try
        End If
    End Sub

    Private Sub cmbAnrede_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnrede.SelectedIndexChanged
        Call Zeichne_Vorschau_Brief()
    End Sub

    ''' <summary>
    ''' The help path is relative, so it resolves against the current working directory.
    ''' Process.Start opens it with the program registered for .htm files.
    ''' </summary>
    Private Sub mnuHilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHilfe.Click
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                System.Diagnostics.Process.Start("source\hilfe\adressb_01.htm")
            Case "English"
                System.Diagnostics.Process.Start("source\hilfe\adressb_eng_01.htm")
            Case Else
                System.Diagnostics.Process.Start("source\hilfe\adressb_01.htm")
        End Select
    End Sub

    Private Sub txtInhalt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInhalt.TextChanged
        Call Zeichne_Vorschau_Brief()
    End Sub

    Private Sub cmdSchrift_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchrift.Click
        ' Cancel keeps the current font.
        If dlgFontBrief.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        StandardEinstellungen.SchriftArtText = dlgFontBrief.Font.Name
        StandardEinstellungen.SchriftGradText = dlgFontBrief.Font.Size
        ' Style.ToString gives names such as "Bold, Italic" for combined flags, which are the
        ' exact strings the drawing routines match. Any other combination, for example one with
        ' Underline, falls back to Regular there.
        StandardEinstellungen.SchriftSchnittText = dlgFontBrief.Font.Style.ToString
        Call Zeichne_Vorschau_Brief()
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken.Click
        ' Confirmation is asked only when the recipient is empty. Answering No stops before the
        ' print dialog appears.
        If txtEmpf.Text = "" Then
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    If MsgBox("Die Adresse des Empfängers fehlt. Möchten Sie den Brief trotzdem drucken?", MsgBoxStyle.YesNo, MsgTitle) = MsgBoxResult.No Then Exit Sub
                Case "English"
                    If MsgBox("The recipients address is missing. Do you want to print the letter anyway?", MsgBoxStyle.YesNo, MsgTitle) = MsgBoxResult.No Then Exit Sub
                Case Else
                    If MsgBox("Die Adresse des Empfängers fehlt. Möchten Sie den Brief trotzdem drucken?", MsgBoxStyle.YesNo, MsgTitle) = MsgBoxResult.No Then Exit Sub
            End Select
        End If

            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    ' The document name is the word Brief or Letter followed by the year and a
                    ' two-digit month and day, so month 3 and day 7 give "0307" after the year.
                    prtDocVorschau.DocumentName = "Brief_" & Today.Year & Format(Today.Month, "00") & Format(Today.Day, "00")
                Case "English"
                    prtDocVorschau.DocumentName = "Letter_" & Today.Year & Format(Today.Month, "00") & Format(Today.Day, "00")
                Case Else
                    prtDocVorschau.DocumentName = "Brief_" & Today.Year & Format(Today.Month, "00") & Format(Today.Day, "00")
            End Select
            dlgPrintBrief.Document = prtDocVorschau
            If dlgPrintBrief.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Print calls prtDocVorschau_PrintPage once per page until a call leaves
                ' HasMorePages False.
                prtDocVorschau.Print()
            End If
    End Sub

    Private Sub Sprache_Einst_AdressbuchBrief()
        '*************************************************************************************
        '   Einstellung der Formularbeschriftung
        '*************************************************************************************

        Select Case StandardEinstellungen.Sprache
            ' Any language value other than English falls to the German captions in Case Else.
            ' Every language switch of this form follows the same rule.
            Case "Deutsch"
                Me.Text = "Neuer Brief..."
                Me.mnuDatei.Text = "Datei"
                Me.mnuOeffnen.Text = "Öffnen"
                Me.mnuSpeichernUnter.Text = "Speichern unter..."
                Me.mnuBeenden.Text = "Beenden"
                Me.mnuHilfe.Text = "Hilfe"
                Me.lblFormatVorl.Text = "Formatvorlagen"
                Me.lblEmpfaenger.Text = "Empfänger"
                Me.lblBetreff.Text = "Betreff"
                Me.lblAnrede.Text = "Anrede"
                Me.lblSchrift.Text = "Schriftart"
                Me.cmdVerwalten.Text = "Verwalten..."
                Me.cmdAdressbuch.Text = "Adressbuch..."
                Me.cmdAbbrechen.Text = "Abbrechen"
                Me.cmdDrucken.Text = "Drucken"
            Case "English"
                Me.Text = "New letter..."
                Me.mnuDatei.Text = "File"
                Me.mnuOeffnen.Text = "Open"
                Me.mnuSpeichernUnter.Text = "Save as..."
                Me.mnuBeenden.Text = "Close"
                Me.mnuHilfe.Text = "Help"
                Me.lblFormatVorl.Text = "Style templates"
                Me.lblEmpfaenger.Text = "Recipient"
                Me.lblBetreff.Text = "Subject"
                Me.lblAnrede.Text = "Opening"
                Me.lblSchrift.Text = "Font"
                Me.cmdVerwalten.Text = "Manage..."
                Me.cmdAdressbuch.Text = "Addressbook..."
                Me.cmdAbbrechen.Text = "Cancel"
                Me.cmdDrucken.Text = "Print"
            Case Else
                Me.Text = "Neuer Brief..."
                Me.mnuDatei.Text = "Datei"
                Me.mnuOeffnen.Text = "Öffnen"
                Me.mnuSpeichernUnter.Text = "Speichern unter..."
                Me.mnuBeenden.Text = "Beenden"
                Me.mnuHilfe.Text = "Hilfe"
                Me.lblFormatVorl.Text = "Formatvorlagen"
                Me.lblEmpfaenger.Text = "Empfänger"
                Me.lblBetreff.Text = "Betreff"
                Me.lblAnrede.Text = "Anrede"
                Me.lblSchrift.Text = "Schriftart"
                Me.cmdVerwalten.Text = "Verwalten..."
                Me.cmdAdressbuch.Text = "Adressbuch..."
                Me.cmdAbbrechen.Text = "Abbrechen"
                Me.cmdDrucken.Text = "Drucken"
        End Select
    End Sub

    Private Sub Einstellen_Fenster_Brief()
        Dim i As Integer

        'Die ComboBox der Formatvorlage wird gefüllt
        cmbFormatVorl.Items.Clear()
        If Not IsNothing(FormatVorlagen) Then
            ' Templates are added in array order, so a combo index equals an index into
            ' FormatVorlagen. Both drawing routines rely on this.
            For i = 0 To UBound(FormatVorlagen)
                cmbFormatVorl.Items.Add(FormatVorlagen(i).Name)
            Next i
            ' StdFormVorl must lie within the item range, because an index outside it throws. The
            ' assignment fires the template selection event and so redraws the preview.
            cmbFormatVorl.SelectedIndex = StandardEinstellungen.StdFormVorl
        End If

        'Die ComboBox der Anreden wird gefüllt
        cmbAnrede.Items.Clear()
        ' The salutation lists differ in length: the German list has six entries and the English
        ' list five. PrintPage turns these indices into printed forms, so the order here must stay
        ' in step with its Select Case.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                cmbAnrede.Items.Add("Sehr geehrte Damen und Herren,")
                cmbAnrede.Items.Add("Sehr geehrte(r) Herr/Frau Mustermann,")
                cmbAnrede.Items.Add("Liebe(r) Herr/Frau Mustermann,")
                cmbAnrede.Items.Add("Hallo Herr/Frau Mustermann,")
                cmbAnrede.Items.Add("Hallo Michael Mustermann,")
                cmbAnrede.Items.Add("Liebe(r) Michael Mustermann,")
            Case "English"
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
        ' Index 0 is the general salutation without a name. Selecting it fires the salutation
        ' event, which redraws the preview.
        cmbAnrede.SelectedIndex = 0
    End Sub

    Private Sub Zeichne_Vorschau_Brief()
        ' In both preview and print, the logo is drawn 0.95 of KopfBreite wide and a third of that
        ' width high.
        Const kLogoFaktor As Double = 0.95
        Dim Weiss As New SolidBrush(Color.White)
        Dim Grau As New SolidBrush(Color.Gray)
        ' Both font sizes are multiplied by 0.0985 to fit the scaled canvas, so a size of 12
        ' becomes about 1.18 units.
        Dim fntKopfFuss As New Font(StandardEinstellungen.SchriftArtKopfFussZeile, CSng(0.0985 * StandardEinstellungen.SchriftGradKopfFussZeile))
        Dim fntText As New Font(StandardEinstellungen.SchriftArtText, CSng(0.0985 * StandardEinstellungen.SchriftGradText))
        Dim fntInhalt As Font
        Dim Pen As New Pen(Color.Black)
        ' KopfBreite is the room reserved for the logo on the 80-unit-wide preview page.
        Dim KopfBreite As Single = 18
        Dim grafVorschau As Graphics
        Dim VorschauBreite As Single
        Dim VorschauHoehe As Single
        Dim Offset_Oben As Single
        Dim RandLinks_Mm As Single
        Dim RandRechts_Mm As Single
        Dim RandOben_Mm As Single
        Dim RandUnten_Mm As Single
        Dim FussZeilen_Position As Single
        Dim KopfZeilen_Position As Single
        Dim TextPosition_Links As Single
        Dim TextPosition_Rechts As Single
        Dim TextPosition_Oben As Single
        Dim TextPosition_Unten As Single
        Dim Oben_ZweiteSpalte As Single
        Dim i As Integer
        Dim StdFormVorlIndex As Integer
        Dim strTempZeile(0) As String
        Dim Abgeschlossen As Boolean = True
        Dim ZeilenRest As String
        Dim Adresse As String

        Adresse = ""

        ' Refresh clears the earlier drawing. CreateGraphics draws straight onto the picture box,
        ' so nothing drawn here survives the box's next repaint, which is why OnPaint calls this
        ' routine again.
        picVorschau.Refresh()
        grafVorschau = picVorschau.CreateGraphics
        ' The scale maps the box onto a 100 by 127 unit canvas, whatever its size in pixels. The
        ' page is drawn 80 units wide from x = 10 to x = 90 and is centred vertically on 63.5,
        ' half of 127.
        grafVorschau.ScaleTransform(CType(picVorschau.Width / 100, Single), CType(picVorschau.Height / 127, Single))
        Pen.Width = 0.1
        VorschauBreite = 80
        ' Height and margins use the same scale as the width. For a page of 827 by 1169 with 100
        ' on every side, VorschauHoehe = 80 / 827 × 1169 ≈ 113.1, each margin ≈ 9.7 and
        ' Offset_Oben = 63.5 − 56.55 ≈ 6.95.
        VorschauHoehe = (VorschauBreite / Breite) * Hoehe
        RandLinks_Mm = (VorschauBreite * RandLinks) / Breite
        RandRechts_Mm = (VorschauBreite * RandRechts) / Breite
        RandOben_Mm = (VorschauHoehe * RandOben) / Hoehe
        RandUnten_Mm = (VorschauHoehe * RandUnten) / Hoehe
        Offset_Oben = 63.5 - (VorschauHoehe / 2)
        KopfZeilen_Position = Offset_Oben + RandOben_Mm

        ' The style name stored in the settings picks the font style, and unknown names give
        ' Regular. The same mapping is applied to the text font and again in PrintPage.
        Select Case StandardEinstellungen.SchriftSchnittKopfFussZeile
            Case "Regular"
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Regular)
            Case "Italic"
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Italic)
            Case "Bold"
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Bold)
            Case "Bold, Italic"
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Bold Or FontStyle.Italic)
            Case Else
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Regular)
        End Select
        Select Case StandardEinstellungen.SchriftSchnittText
            Case "Regular"
                fntText = New Font(fntText, FontStyle.Regular)
            Case "Italic"
                fntText = New Font(fntText, FontStyle.Italic)
            Case "Bold"
                fntText = New Font(fntText, FontStyle.Bold)
            Case "Bold, Italic"
                fntText = New Font(fntText, FontStyle.Bold Or FontStyle.Italic)
            Case Else
                fntText = New Font(fntText, FontStyle.Regular)
        End Select
        ' The subject uses a bold copy of the text font, whatever style the text font has.
        fntInhalt = New Font(fntText, FontStyle.Bold)
        ' The frame is drawn only for a positive Breite, because every scale factor above divides
        ' by it.
        If Breite > 0 Then
            ' The gray rectangle starts 3 units left of and 2 units above the white page, so it
            ' shows as a band along the page's left and top edges.
            grafVorschau.FillRectangle(Grau, 7, Offset_Oben - 2, VorschauBreite + 1, VorschauHoehe + 1)
            grafVorschau.FillRectangle(Weiss, 10, Offset_Oben, VorschauBreite, VorschauHoehe)
            grafVorschau.DrawRectangle(Pen, 10, Offset_Oben, VorschauBreite, VorschauHoehe)
        End If

        'Linierung des Kopfes
        FussZeilen_Position = Offset_Oben + VorschauHoehe - RandUnten_Mm
        ' At first the content may reach down to the bottom margin. A footer raises this limit
        ' further below. Each section compares its y position with the limit and ends the whole
        ' preview once it is reached.
        TextPosition_Oben = Offset_Oben + RandOben_Mm
        TextPosition_Rechts = 90 - RandRechts_Mm

        ' Template content is drawn only while a template is selected. Its combo index is used
        ' directly as the FormatVorlagen index.
        If cmbFormatVorl.Text <> "" And Not IsNothing(FormatVorlagen) Then
            StdFormVorlIndex = cmbFormatVorl.SelectedIndex
            If FormatVorlagen(StdFormVorlIndex).Logo Then
                'Einfügen des Logos
                If FormatVorlagen(StdFormVorlIndex).Logo_Pfad <> "" Then
                    ' "Links" puts the logo at the left margin and "Mitte" centres it on x = 50.
                    ' Any other value places it against the right margin.
                    If FormatVorlagen(StdFormVorlIndex).Logo_Position = "Links" Then
                        TextPosition_Links = 10 + RandLinks_Mm
                    Else
                        If FormatVorlagen(StdFormVorlIndex).Logo_Position = "Mitte" Then
                            TextPosition_Links = 50 - (KopfBreite / 2)
                        Else
                            TextPosition_Links = 90 - RandRechts_Mm - KopfBreite
                        End If
                    End If
                    ' A missing or unreadable image file is ignored, and the layout continues as
                    ' if the logo had been drawn.
                    Try
                        Dim LogoBild As New Bitmap(FormatVorlagen(StdFormVorlIndex).Logo_Pfad)
                        ' With KopfBreite 18, the logo is 17.1 units wide and about 5.69 units
                        ' high.
                        grafVorschau.DrawImage(LogoBild, TextPosition_Links, TextPosition_Oben, CType(KopfBreite * kLogoFaktor, Single), CType((KopfBreite * kLogoFaktor * 0.333), Single))
                        LogoBild.Dispose()
                    Catch ex As Exception

                    End Try
                End If
                ' The content moves below the logo by the logo's height plus one text line. This
                ' happens whenever Logo is set, even when no path is given.
                KopfZeilen_Position = KopfZeilen_Position + KopfBreite * kLogoFaktor * 0.333 + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
            End If

            ' KopfFussZeile enables one text block. It goes above the letter, or, when FussZeile
            ' is set, at the bottom of the page.
            If FormatVorlagen(StdFormVorlIndex).KopfFussZeile Then
                'Einfügen einer Kopf- bzw. Fußzeile
                Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(StdFormVorlIndex).KopfFussZeileInhalt, strTempZeile)
                If Not FormatVorlagen(StdFormVorlIndex).FussZeile Then
                    'Einfügen einer Kopfzeile
                    If FormatVorlagen(StdFormVorlIndex).Logo Then
                        If FormatVorlagen(StdFormVorlIndex).Logo_Position = "Links" Then
                            ' With the logo on the left, header lines start to the right of the 18
                            ' units reserved for it.
                            TextPosition_Links = 10 + RandLinks_Mm + KopfBreite
                            TextPosition_Rechts = 90 - RandRechts_Mm
                            TextPosition_Oben = Offset_Oben + RandOben_Mm
                            If Not IsNothing(strTempZeile) Then
                                For i = 0 To UBound(strTempZeile)
                                    Call Schreibe_TextMitUmbruch(strTempZeile(i), grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen, ZeilenRest)
                                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * grafVorschau.MeasureString("X", fntKopfFuss).Height
                                Next
                            End If
                        Else
                            If FormatVorlagen(StdFormVorlIndex).Logo_Position = "Mitte" Then
                                TextPosition_Oben = Offset_Oben + RandOben_Mm
                                Oben_ZweiteSpalte = TextPosition_Oben
                                If Not IsNothing(strTempZeile) Then
                                    For i = 0 To UBound(strTempZeile)
                                        ' With the logo in the middle, header lines alternate
                                        ' between columns. Even indices go left of the logo and
                                        ' odd ones go right, so five lines give three on the left
                                        ' and two on the right. Oben_ZweiteSpalte tracks the y
                                        ' position of the right column.
                                        If i Mod 2 = 0 Then
                                            TextPosition_Links = 10 + RandLinks_Mm
                                            TextPosition_Rechts = 50 - (KopfBreite / 2)
                                            Call Schreibe_TextMitUmbruch(strTempZeile(i), grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen, ZeilenRest)
                                            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * grafVorschau.MeasureString("X", fntKopfFuss).Height
                                        Else
                                            TextPosition_Links = 50 + (KopfBreite / 2)
                                            TextPosition_Rechts = 90 - RandRechts_Mm
                                            Call Schreibe_TextMitUmbruch(strTempZeile(i), grafVorschau, TextPosition_Links, TextPosition_Rechts, Oben_ZweiteSpalte, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen, ZeilenRest)
                                            Oben_ZweiteSpalte = Oben_ZweiteSpalte + DruckZeilenAbstand_KopfFussZeile * grafVorschau.MeasureString("X", fntKopfFuss).Height
                                        End If
                                    Next
                                End If
                                ' The content continues below whichever column is longer.
                                If TextPosition_Oben < Oben_ZweiteSpalte Then TextPosition_Oben = Oben_ZweiteSpalte
                            Else
                                TextPosition_Links = 10 + RandLinks_Mm
                                ' With the logo on the right, the text stops 18 units before the
                                ' right edge. A line that does not fit, or reaching the limit,
                                ' ends the whole preview.
                                TextPosition_Rechts = 90 - RandRechts_Mm - KopfBreite
                                TextPosition_Oben = Offset_Oben + RandOben_Mm
                                If Not IsNothing(strTempZeile) Then
                                    For i = 0 To UBound(strTempZeile)
                                        Call Schreibe_TextMitUmbruch(strTempZeile(i), grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen, ZeilenRest)
                                        If Not Abgeschlossen Then Exit Sub
                                        TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * grafVorschau.MeasureString("X", fntKopfFuss).Height
                                        If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
                                    Next
                                End If
                            End If
                        End If
                    Else
                        TextPosition_Links = 10 + RandLinks_Mm
                        TextPosition_Rechts = 90 - RandRechts_Mm
                        TextPosition_Oben = Offset_Oben + RandOben_Mm
                        If Not IsNothing(strTempZeile) Then
                            For i = 0 To UBound(strTempZeile)
                                'Es wird eine horizontale Ausrichtung benötigt, da bei Logo Pos = mitte, sonst keine Wirkung!
                                Call Schreibe_TextMitUmbruch_Zentriert(strTempZeile(i), grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen)
                                ' A centred header line that does not fit, or reaching the limit,
                                ' ends the whole preview.
                                If Not Abgeschlossen Then Exit Sub
                                TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * grafVorschau.MeasureString("X", fntKopfFuss).Height
                                If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
                            Next
                        End If
                    End If
                    If FormatVorlagen(StdFormVorlIndex).Logo And FormatVorlagen(StdFormVorlIndex).Logo_Pfad <> "" Then
                        ' With a drawn logo, the rule under the header goes no higher than the
                        ' logo's bottom, here a third of KopfBreite (about 6 units) below the top
                        ' margin, even when the header text is shorter.
                        If TextPosition_Oben < (Offset_Oben + RandOben_Mm + (KopfBreite * 0.333)) Then TextPosition_Oben = (Offset_Oben + RandOben_Mm + (KopfBreite * 0.333))
                    End If
                    ' The rule runs from margin to margin. The content starts one text line below
                    ' it, and KopfZeilen_Position records that point for the sender block and
                    ' date.
                    grafVorschau.DrawLine(Pen, 10 + RandLinks_Mm, TextPosition_Oben, 90 - RandRechts_Mm, TextPosition_Oben)
                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
                    KopfZeilen_Position = TextPosition_Oben
                Else
                    'Einfügen einer Fußzeile
                    TextPosition_Links = 10 + RandLinks_Mm
                    ' The footer's height is the sum of the heights of its wrapped lines, which
                    ' Ermittle_HoeheTextFeld measures across the full text width.
                    TextPosition_Rechts = 90 - RandRechts_Mm
                    TextPosition_Unten = 0
                    For i = 0 To UBound(strTempZeile)
                        TextPosition_Unten = TextPosition_Unten + Ermittle_HoeheTextFeld(strTempZeile(i), grafVorschau, fntKopfFuss, DruckZeilenAbstand_KopfFussZeile, TextPosition_Links, TextPosition_Rechts)
                    Next
                    ' The footer rule sits that height plus one footer line above the bottom
                    ' margin, and the content limit sits one text line above the rule. With
                    ' wrapped lines totalling 4 units and a footer line step of 2, the rule lies 6
                    ' units above the bottom margin.
                    TextPosition_Oben = Offset_Oben + VorschauHoehe - RandUnten_Mm - TextPosition_Unten - DruckZeilenAbstand_KopfFussZeile * grafVorschau.MeasureString("X", fntKopfFuss).Height
                    FussZeilen_Position = TextPosition_Oben - DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
                    grafVorschau.DrawLine(Pen, 10 + RandLinks_Mm, TextPosition_Oben, 90 - RandRechts_Mm, TextPosition_Oben)
                    ' Footer lines begin one footer line below the rule, and each one is centred.
                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * grafVorschau.MeasureString("X", fntKopfFuss).Height

                    If Not IsNothing(strTempZeile) Then
                        For i = 0 To UBound(strTempZeile)
                            'Es wird eine horizontale Ausrichtung benötigt, da bei Logo Pos = mitte, sonst keine Wirkung!
                            Call Schreibe_TextMitUmbruch_Zentriert(strTempZeile(i), grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, RandOben_Mm + VorschauHoehe, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen)
                            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * grafVorschau.MeasureString("X", fntKopfFuss).Height
                        Next
                    End If
                    ' After a footer, the content starts one text line below KopfZeilen_Position,
                    ' which already clears a logo.
                    TextPosition_Oben = KopfZeilen_Position
                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
                End If
            End If

            If FormatVorlagen(StdFormVorlIndex).AbsAdressKopf Then
                If FormatVorlagen(StdFormVorlIndex).AbsAdressKopfInhalt <> "" Then
                    'Einfügen des Absenderkopfes
                    Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(StdFormVorlIndex).AbsAdressKopfInhalt, strTempZeile)
                    TextPosition_Links = 10 + RandLinks_Mm
                    If FormatVorlagen(StdFormVorlIndex).Datum Then
                        ' When a date is shown, the sender block's right edge moves in by 1.2
                        ' times the date's width, so the date fits to the right of the block on
                        ' the same lines. A date 20 units wide narrows the block by 24 units.
                        TextPosition_Rechts = (90 - RandRechts_Mm) - (grafVorschau.MeasureString(DatumsFormat_Text(FormatVorlagen(StdFormVorlIndex).DatumFormat), fntText).Width * 1.2)
                    Else
                        TextPosition_Rechts = 90 - RandRechts_Mm
                    End If
                    ' The sender block starts at KopfZeilen_Position, below any logo and header.
                    TextPosition_Oben = KopfZeilen_Position
                    If Not IsNothing(strTempZeile) Then
                        For i = 0 To UBound(strTempZeile)
                            Call Schreibe_TextMitUmbruch(strTempZeile(i), grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntText, Abgeschlossen, ZeilenRest)
                            If Not Abgeschlossen Then Exit Sub
                            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
                            If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
                        Next
                    End If
                End If
                ' Without a date, an empty line follows the sender block. With a date, the step
                ' after the date provides the gap instead.
                If Not FormatVorlagen(StdFormVorlIndex).Datum Then
                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
                    If TextPosition_Oben >= FussZeilen_Position Then
                        Exit Sub
                    End If
                End If
            End If

            If FormatVorlagen(StdFormVorlIndex).Datum Then
                If FormatVorlagen(StdFormVorlIndex).AbsAdressKopf And FormatVorlagen(StdFormVorlIndex).AbsAdressKopfInhalt <> "" Then
                    ' With a sender block, the position steps back one line, so the right-aligned
                    ' date shares the block's last line. Otherwise the date goes at the top of the
                    ' content area.
                    TextPosition_Oben = TextPosition_Oben - DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
                Else
                    TextPosition_Oben = KopfZeilen_Position
                End If
                If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
                grafVorschau.DrawString(DatumsFormat_Text(FormatVorlagen(StdFormVorlIndex).DatumFormat), fntText, Brushes.Black, (90 - RandRechts_Mm) - grafVorschau.MeasureString(DatumsFormat_Text(FormatVorlagen(StdFormVorlIndex).DatumFormat), fntText).Width, TextPosition_Oben)
                ' Two text lines separate the date from the recipient.
                TextPosition_Oben = TextPosition_Oben + 2 * DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
                If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
            End If
        End If

        If txtEmpf.Text <> "" Then
            'Einfügen des Empfängers
            Adresse = txtEmpf.Text
            TextPosition_Links = 10 + RandLinks_Mm
            Entferne_ZeilenUmbruch_Matrix(Adresse, strTempZeile)
            If Not IsNothing(strTempZeile) Then
                For i = 0 To UBound(strTempZeile)
                    ' The recipient lines wrap at TextPosition_Rechts as it was last set above.
                    Schreibe_TextMitUmbruch(strTempZeile(i), grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntText, Abgeschlossen, ZeilenRest)
                    If Not Abgeschlossen Then Exit Sub
                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
                    If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
                Next
            End If
            ' One empty line follows the address.
            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
            If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
        End If

        ' The subject is drawn in bold and followed by two line steps. Each step is checked
        ' against the limit.
        If txtBetreff.Text <> "" Then
            'Einfügen des Betreffs
            TextPosition_Links = 10 + RandLinks_Mm
            TextPosition_Rechts = 90 - RandRechts_Mm
            Call Schreibe_TextMitUmbruch(txtBetreff.Text, grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntInhalt, Abgeschlossen, ZeilenRest)
            If Not Abgeschlossen Then Exit Sub
            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
            If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
            If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
        End If

        ' The preview shows the salutation exactly as chosen in the combo, sample names included.
        ' Only PrintPage puts in the recipient's names.
        If cmbAnrede.Text <> "" Then
            'Einfügen der Anrede
            TextPosition_Links = 10 + RandLinks_Mm
            TextPosition_Rechts = 90 - RandRechts_Mm
            Call Schreibe_TextMitUmbruch(cmbAnrede.Text, grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntText, Abgeschlossen, ZeilenRest)
            If Not Abgeschlossen Then Exit Sub
            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
            If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
        End If

        If txtInhalt.Text <> "" Then
            '   Einfügen des Briefinhaltes
            Entferne_ZeilenUmbruch_Matrix(txtInhalt.Text, strTempZeile)
            TextPosition_Links = 10 + RandLinks_Mm
            TextPosition_Rechts = 90 - RandRechts_Mm
            If Not IsNothing(strTempZeile) Then
                'Es wird hiermit zeilenweise geprüft ob die Zeile auf die Seite passt und ggf ein Umbruch eingefügt
                For i = 0 To UBound(strTempZeile)
                    ' Each body line is wrapped at the margins. A line that does not fit, or
                    ' reaching the limit, ends the preview, so the preview shows at most one page.
                    Call Schreibe_TextMitUmbruch(strTempZeile(i), grafVorschau, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntText, Abgeschlossen, ZeilenRest)
                    If Not Abgeschlossen Then Exit Sub
                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * grafVorschau.MeasureString("X", fntText).Height
                    If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
                Next
            End If
        End If
    End Sub

    Private Sub prtDocVorschau_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prtDocVorschau.PrintPage
        Const kLogoFaktor As Double = 0.95
        ' The static values keep the page count and the per-section flags between the page calls
        ' of a job. Each page draws logo, header and footer again, then skips sections whose flag
        ' is set and resumes the unfinished one at DruckZeilenIndex with DruckZeilenRest.
        Static SeitenNr As Integer
        Static ZeilenRest As String
        Static AbsAdressKopfGedruckt As Boolean
        Static DatumGedruckt As Boolean
        Static EmpfaengerGedruckt As Boolean
        Static BetreffGedruckt As Boolean
        Static AnredeGedruckt As Boolean
        Static InhaltGedruckt As Boolean
        ' Fonts are used at their size in points, without the preview's scale factor.
        Dim fntKopfFuss As New Font(StandardEinstellungen.SchriftArtKopfFussZeile, StandardEinstellungen.SchriftGradKopfFussZeile)
        Dim fntText As New Font(StandardEinstellungen.SchriftArtText, StandardEinstellungen.SchriftGradText)
        Dim fntInhalt As Font
        Dim FussZeilen_Position As Single
        Dim KopfZeilen_Position As Single
        Dim TextPosition_Links As Single
        Dim TextPosition_Rechts As Single
        Dim TextPosition_Oben As Single
        Dim TextPosition_Unten As Single
        Dim Oben_ZweiteSpalte As Single
        Dim i As Integer
        Dim StdFormVorlIndex As Integer
        ' KopfBreite is 130 in page units, so the logo is drawn 123.5 wide and about 41.1 high.
        Dim KopfBreite As Single = 130
        Dim Pen As New Pen(Color.Black)
        Dim Abgeschlossen As Boolean = True
        Dim LeerzeichenEntf As Boolean
        Dim StrVorname As String = ""
        Dim StrName As String = ""
        Dim Adresse As String

        Adresse = ""

        If SeitenNr = 0 Then       'Wenn die Seite eins ist, dann wird das Formular zurückgesetzt
            ' Querformat_Tauschen runs with the page settings and the paper fields at the first
            ' page only. It is paired with the call made after the body's last line.
            Call Querformat_Tauschen(prtDocVorschau.DefaultPageSettings, Breite, Hoehe)
            AbsAdressKopfGedruckt = False
            DatumGedruckt = False
            EmpfaengerGedruckt = False
            BetreffGedruckt = False
            AnredeGedruckt = False
            InhaltGedruckt = False
        End If
        Pen.Width = 0.1


        Select Case StandardEinstellungen.SchriftSchnittKopfFussZeile
            Case "Regular"
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Regular)
            Case "Italic"
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Italic)
            Case "Bold"
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Bold)
            Case "Bold, Italic"
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Bold Or FontStyle.Italic)
            Case Else
                fntKopfFuss = New Font(fntKopfFuss, FontStyle.Regular)
        End Select
        Select Case StandardEinstellungen.SchriftSchnittText
            Case "Regular"
                fntText = New Font(fntText, FontStyle.Regular)
            Case "Italic"
                fntText = New Font(fntText, FontStyle.Italic)
            Case "Bold"
                fntText = New Font(fntText, FontStyle.Bold)
            Case "Bold, Italic"
                fntText = New Font(fntText, FontStyle.Bold Or FontStyle.Italic)
            Case Else
                fntText = New Font(fntText, FontStyle.Regular)
        End Select
        fntInhalt = New Font(fntText, FontStyle.Bold)

        'Linierung des Kopfes
        FussZeilen_Position = Hoehe - RandUnten
        ' Coordinates are page units directly: content may run from the top margin down to Hoehe
        ' minus the bottom margin.
        KopfZeilen_Position = RandOben

        TextPosition_Oben = KopfZeilen_Position
        TextPosition_Rechts = Breite - RandRechts

        If cmbFormatVorl.Text <> "" And Not IsNothing(FormatVorlagen) Then
            StdFormVorlIndex = cmbFormatVorl.SelectedIndex
            ' Logo, header and footer have no flags, so they are drawn again on every page of the
            ' job with the same layout as the preview.
            If FormatVorlagen(StdFormVorlIndex).Logo Then
                'Einfügen des Logos
                If FormatVorlagen(StdFormVorlIndex).Logo_Pfad <> "" Then
                    If FormatVorlagen(StdFormVorlIndex).Logo_Position = "Links" Then
                        TextPosition_Links = RandLinks
                    Else
                        If FormatVorlagen(StdFormVorlIndex).Logo_Position = "Mitte" Then
                            TextPosition_Links = (Breite / 2) - (KopfBreite / 2)
                        Else
                            TextPosition_Links = Breite - RandRechts - KopfBreite
                        End If
                    End If
                    TextPosition_Oben = RandOben
                    Try
                        Dim LogoBild As New Bitmap(FormatVorlagen(StdFormVorlIndex).Logo_Pfad)
                        e.Graphics.DrawImage(LogoBild, TextPosition_Links, TextPosition_Oben, CType(KopfBreite * kLogoFaktor, Single), CType((KopfBreite * kLogoFaktor * 0.333), Single))
                        LogoBild.Dispose()
                    Catch ex As Exception

                    End Try
                End If
                ' Here the step below the logo uses the line height of the header font, while the
                ' preview uses the text font.
                KopfZeilen_Position = KopfZeilen_Position + KopfBreite * kLogoFaktor * 0.333 + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntKopfFuss).Height
            End If
            If FormatVorlagen(StdFormVorlIndex).KopfFussZeile Then
                'Einfügen einer Kopf- bzw. Fußzeile
                Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(StdFormVorlIndex).KopfFussZeileInhalt, DruckTextZeilen)
                If Not FormatVorlagen(StdFormVorlIndex).FussZeile Then
                    'Einfügen einer Kopfzeile
                    If FormatVorlagen(StdFormVorlIndex).Logo Then
                        If FormatVorlagen(StdFormVorlIndex).Logo_Position = "Links" Then
                            TextPosition_Links = RandLinks + KopfBreite
                            TextPosition_Rechts = Breite - RandRechts
                            TextPosition_Oben = RandOben
                            If Not IsNothing(DruckTextZeilen) Then
                                For i = 0 To UBound(DruckTextZeilen)
                                    Call Schreibe_TextMitUmbruch(DruckTextZeilen(i), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen, ZeilenRest)
                                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", fntKopfFuss).Height
                                Next
                            End If
                        Else
                            If FormatVorlagen(StdFormVorlIndex).Logo_Position = "Mitte" Then
                                TextPosition_Oben = RandOben
                                Oben_ZweiteSpalte = TextPosition_Oben
                                If Not IsNothing(DruckTextZeilen) Then
                                    For i = 0 To UBound(DruckTextZeilen)
                                        If i Mod 2 = 0 Then
                                            TextPosition_Links = RandLinks
                                            TextPosition_Rechts = (Breite / 2) - (KopfBreite / 2)
                                            Call Schreibe_TextMitUmbruch(DruckTextZeilen(i), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen, ZeilenRest)
                                            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", fntKopfFuss).Height
                                        Else
                                            TextPosition_Links = (Breite / 2) + (KopfBreite / 2)
                                            TextPosition_Rechts = Breite - RandRechts
                                            Call Schreibe_TextMitUmbruch(DruckTextZeilen(i), e.Graphics, TextPosition_Links, TextPosition_Rechts, Oben_ZweiteSpalte, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen, ZeilenRest)
                                            Oben_ZweiteSpalte = Oben_ZweiteSpalte + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", fntKopfFuss).Height
                                        End If
                                    Next
                                End If
                                If TextPosition_Oben < Oben_ZweiteSpalte Then TextPosition_Oben = Oben_ZweiteSpalte
                            Else
                                TextPosition_Links = RandLinks
                                TextPosition_Rechts = Breite - RandRechts - KopfBreite
                                TextPosition_Oben = RandOben
                                If Not IsNothing(DruckTextZeilen) Then
                                    For i = 0 To UBound(DruckTextZeilen)
                                        Call Schreibe_TextMitUmbruch(DruckTextZeilen(i), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen, ZeilenRest)
                                        If Not Abgeschlossen Then Exit Sub
                                        TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", fntKopfFuss).Height
                                        If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
                                    Next
                                End If
                            End If
                        End If
                    Else
                        TextPosition_Links = RandLinks
                        TextPosition_Rechts = Breite - RandRechts
                        TextPosition_Oben = RandOben
                        If Not IsNothing(DruckTextZeilen) Then
                            For i = 0 To UBound(DruckTextZeilen)
                                'Es wird eine horizontale Ausrichtung benötigt, da bei Logo Pos = mitte, sonst keine Wirkung!
                                Call Schreibe_TextMitUmbruch_Zentriert(DruckTextZeilen(i), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen)
                                If Not Abgeschlossen Then Exit Sub
                                TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", fntKopfFuss).Height
                                If TextPosition_Oben >= FussZeilen_Position Then Exit Sub
                            Next
                        End If
                    End If
                    If FormatVorlagen(StdFormVorlIndex).Logo And FormatVorlagen(StdFormVorlIndex).Logo_Pfad <> "" Then
                        ' With a drawn logo, the rule goes no higher than KopfZeilen_Position,
                        ' which lies one line below the logo.
                        If TextPosition_Oben < KopfZeilen_Position Then TextPosition_Oben = KopfZeilen_Position
                    End If
                    e.Graphics.DrawLine(Pen, RandLinks, TextPosition_Oben, Breite - RandRechts, TextPosition_Oben)
                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                    KopfZeilen_Position = TextPosition_Oben
                Else
                    'Einfügen einer Fußzeile
                    TextPosition_Links = RandLinks
                    TextPosition_Rechts = Breite - RandRechts
                    TextPosition_Unten = 0
                    For i = 0 To UBound(DruckTextZeilen)
                        TextPosition_Unten = TextPosition_Unten + Ermittle_HoeheTextFeld(DruckTextZeilen(i), e.Graphics, fntKopfFuss, DruckZeilenAbstand_KopfFussZeile, TextPosition_Links, TextPosition_Rechts)
                    Next
                    ' The footer is placed the same way as in the preview. Its height plus one
                    ' footer line sets the rule above the bottom margin, and the content limit
                    ' lies one text line above the rule.
                    TextPosition_Oben = Hoehe - RandUnten - TextPosition_Unten - DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", fntKopfFuss).Height
                    FussZeilen_Position = TextPosition_Oben - DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                    e.Graphics.DrawLine(Pen, RandLinks, TextPosition_Oben, Breite - RandRechts, TextPosition_Oben)
                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", fntKopfFuss).Height

                    If Not IsNothing(DruckTextZeilen) Then
                        For i = 0 To UBound(DruckTextZeilen)
                            'Es wird eine horizontale Ausrichtung benötigt, da bei Logo Pos = mitte, sonst keine Wirkung!
                            Call Schreibe_TextMitUmbruch_Zentriert(DruckTextZeilen(i), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, Hoehe - RandUnten, DruckZeilenAbstand_KopfFussZeile, fntKopfFuss, Abgeschlossen)
                            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand_KopfFussZeile * e.Graphics.MeasureString("X", fntKopfFuss).Height
                        Next
                    End If
                    TextPosition_Oben = KopfZeilen_Position
                    TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                End If
            End If
            If Not AbsAdressKopfGedruckt Then
                If FormatVorlagen(StdFormVorlIndex).AbsAdressKopf Then
                    If FormatVorlagen(StdFormVorlIndex).AbsAdressKopfInhalt <> "" Then
                        'Einfügen des Absenderkopfes
                        Entferne_ZeilenUmbruch_Matrix(FormatVorlagen(StdFormVorlIndex).AbsAdressKopfInhalt, DruckTextZeilen)
                        TextPosition_Links = RandLinks
                        If FormatVorlagen(StdFormVorlIndex).Datum Then
                            ' As in the preview, the right edge moves in by 1.2 times the date's
                            ' width to leave room for the date.
                            TextPosition_Rechts = (Breite - RandRechts) - CType((e.Graphics.MeasureString(DatumsFormat_Text(FormatVorlagen(StdFormVorlIndex).DatumFormat), fntText).Width * 1.2), Single)
                        Else
                            TextPosition_Rechts = Breite - RandRechts
                        End If
                        TextPosition_Oben = KopfZeilen_Position
                        If Not IsNothing(DruckTextZeilen) Then
                            ' On a continued page, the saved rest replaces the line where the
                            ' break happened, and the loop restarts at that index.
                            If DruckZeilenRest <> "" Then DruckTextZeilen(DruckZeilenIndex) = DruckZeilenRest
                            For i = DruckZeilenIndex To UBound(DruckTextZeilen)
                                Call Schreibe_TextMitUmbruch(DruckTextZeilen(i), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntText, Abgeschlossen, ZeilenRest)
                                ' A False Abgeschlossen is treated as a page break inside a
                                ' line. The rest in ZeilenRest and the same index i are kept, so
                                ' that line continues on the next page.
                                If Not Abgeschlossen Then
                                    DruckZeilenRest = ZeilenRest
                                    DruckZeilenIndex = i
                                    SeitenNr = SeitenNr + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                End If
                                TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                                ' A line that fits but leaves the position at or past the limit
                                ' ends the page. The next page resumes with the following line and
                                ' no rest.
                                If TextPosition_Oben >= FussZeilen_Position Then
                                    DruckZeilenRest = ""
                                    DruckZeilenIndex = i + 1
                                    SeitenNr = SeitenNr + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                End If
                            Next
                        End If

                        If Not FormatVorlagen(StdFormVorlIndex).Datum Then
                            TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                            ' If the empty line after the sender block crosses the limit, the
                            ' block counts as done and the next page starts with the date.
                            If TextPosition_Oben >= FussZeilen_Position Then
                                e.HasMorePages = True
                                SeitenNr = SeitenNr + 1
                                DruckZeilenIndex = 0
                                DruckZeilenRest = ""
                                AbsAdressKopfGedruckt = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                ' Reached when the block is finished, switched off or empty. Index and rest are
                ' cleared so the next section starts at its own first line.
                DruckZeilenIndex = 0
                DruckZeilenRest = ""
                AbsAdressKopfGedruckt = True
            End If
            If Not DatumGedruckt Then
                If FormatVorlagen(StdFormVorlIndex).Datum Then
                    If FormatVorlagen(StdFormVorlIndex).AbsAdressKopf And FormatVorlagen(StdFormVorlIndex).AbsAdressKopfInhalt <> "" Then
                        ' As in the preview, a sender block moves the date up onto the block's
                        ' last line.
                        TextPosition_Oben = TextPosition_Oben - DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                    Else
                        TextPosition_Oben = KopfZeilen_Position
                    End If
                    Zeichne_Text(DatumsFormat_Text(FormatVorlagen(StdFormVorlIndex).DatumFormat), e.Graphics, fntText, (Breite - RandRechts) - e.Graphics.MeasureString(DatumsFormat_Text(FormatVorlagen(StdFormVorlIndex).DatumFormat), fntText).Width, TextPosition_Oben)
                End If
                ' The two-line step sits outside the Datum check, so it follows whether or not a
                ' date was drawn.
                TextPosition_Oben = TextPosition_Oben + 2 * DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                If TextPosition_Oben >= FussZeilen_Position Then
                    e.HasMorePages = True
                    SeitenNr = SeitenNr + 1
                    DruckZeilenIndex = 0
                    DruckZeilenRest = ""
                    DatumGedruckt = True
                    Exit Sub
                End If
                DruckZeilenIndex = 0
                DruckZeilenRest = ""
                DatumGedruckt = True
            End If
        End If

        If Not EmpfaengerGedruckt Then
            If txtEmpf.Text <> "" Then
                'Einfügen des Empfängers
                Adresse = txtEmpf.Text
                Entferne_ZeilenUmbruch_Matrix(Adresse, DruckTextZeilen)
                TextPosition_Links = RandLinks
                ' The recipient's right edge leaves room for the date as in the sender block, but
                ' only when a template with a date is selected.
                If cmbFormatVorl.Text <> "" And Not IsNothing(FormatVorlagen) Then
                    If FormatVorlagen(StdFormVorlIndex).Datum Then
                        TextPosition_Rechts = (Breite - RandRechts) - CType((e.Graphics.MeasureString(DatumsFormat_Text(FormatVorlagen(StdFormVorlIndex).DatumFormat), fntText).Width * 1.2), Single)
                    Else
                        TextPosition_Rechts = Breite - RandRechts
                    End If
                Else
                    TextPosition_Rechts = Breite - RandRechts
                End If
                If Not IsNothing(DruckTextZeilen) Then
                    If DruckZeilenRest <> "" Then DruckTextZeilen(DruckZeilenIndex) = DruckZeilenRest
                    ' The resume and page-break handling is the same as in the sender block.
                    For i = DruckZeilenIndex To UBound(DruckTextZeilen)
                        Call Schreibe_TextMitUmbruch(DruckTextZeilen(i), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntText, Abgeschlossen, ZeilenRest)
                        If Not Abgeschlossen Then
                            DruckZeilenRest = ZeilenRest
                            DruckZeilenIndex = i
                            SeitenNr = SeitenNr + 1
                            e.HasMorePages = True
                            Exit Sub
                        End If
                        TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                        If TextPosition_Oben >= FussZeilen_Position Then
                            DruckZeilenRest = ""
                            DruckZeilenIndex = i + 1
                            SeitenNr = SeitenNr + 1
                            e.HasMorePages = True
                            Exit Sub
                        End If
                    Next
                End If
                ' An empty line after the address may end the page. The recipient then counts as
                ' done.
                TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                If TextPosition_Oben >= FussZeilen_Position Then
                    e.HasMorePages = True
                    SeitenNr = SeitenNr + 1
                    DruckZeilenIndex = 0
                    DruckZeilenRest = ""
                    EmpfaengerGedruckt = True
                    Exit Sub
                End If
            End If
            DruckZeilenIndex = 0
            DruckZeilenRest = ""
            EmpfaengerGedruckt = True
        End If

        If Not BetreffGedruckt Then
            If txtBetreff.Text <> "" Then
                'Einfügen des Betreffs
                ReDim DruckTextZeilen(0)
                DruckTextZeilen(0) = txtBetreff.Text
                If DruckZeilenRest <> "" Then DruckTextZeilen(0) = DruckZeilenRest
                TextPosition_Links = RandLinks
                TextPosition_Rechts = Breite - RandRechts
                Call Schreibe_TextMitUmbruch(DruckTextZeilen(0), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntInhalt, Abgeschlossen, ZeilenRest)
                If Not Abgeschlossen Then
                    DruckZeilenRest = ZeilenRest
                    SeitenNr = SeitenNr + 1
                    e.HasMorePages = True
                    Exit Sub
                End If
                ' The subject is followed by two line steps, but only one check against the limit.
                TextPosition_Oben = TextPosition_Oben + 2 * DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                If TextPosition_Oben >= FussZeilen_Position Then
                    SeitenNr = SeitenNr + 1
                    e.HasMorePages = True
                    DruckZeilenIndex = 0
                    DruckZeilenRest = ""
                    BetreffGedruckt = True
                    Exit Sub
                End If
            End If
            DruckZeilenIndex = 0
            DruckZeilenRest = ""
            BetreffGedruckt = True
        End If

        If Not AnredeGedruckt Then
            If cmbAnrede.Text <> "" Then
                'Einfügen der Anrede
                ReDim DruckTextZeilen(0)
                StrVorname = ""
                StrName = ""
                If txtEmpf.Text <> "" Then
                    ' The names are read from the first recipient line, or from the second line
                    ' when the first is the company.
                    Entferne_ZeilenUmbruch_Matrix(txtEmpf.Text, DruckTextZeilen)
                    ' The company of the chosen address stands above the name line, which gives the names.
                    If SelAdresse > -1 And SelAdresse < TabelleAdressbuch.Rows.Count And UBound(DruckTextZeilen) > 0 Then
                        If TabelleAdressbuch.Rows(SelAdresse)(4) <> "" And DruckTextZeilen(0) = TabelleAdressbuch.Rows(SelAdresse)(4) Then DruckTextZeilen(0) = DruckTextZeilen(1)
                    End If
                    If Not IsNothing(DruckTextZeilen) Then
                        If DruckTextZeilen(0) <> "" Then
                            i = 0
                            LeerzeichenEntf = False
                            ' Characters before the first space form the first name, and every
                            ' other non-space character after it goes into the last name, so
                            ' spaces are dropped. "Max Mustermann" gives Max and Mustermann, while
                            ' "Max von Mustermann" gives Max and vonMustermann.
                            While i <> Len(DruckTextZeilen(0))
                                If DruckTextZeilen(0).Substring(i, 1) = " " Then
                                    LeerzeichenEntf = True
                                Else
                                    If Not LeerzeichenEntf Then
                                        StrVorname = StrVorname & DruckTextZeilen(0).Substring(i, 1)
                                    Else
                                        StrName = StrName & DruckTextZeilen(0).Substring(i, 1)
                                    End If
                                End If
                                i = i + 1
                            End While
                        End If
                    End If
                    ' Index 0 and unknown indices print the combo text unchanged. In German,
                    ' indices 1 to 3 use the last name and 4 and 5 use both names. In English, 1
                    ' and 2 use the last name, 3 and 4 use both names, and 5 prints the combo
                    ' text. Built forms always end with a comma.
                    Select Case cmbAnrede.SelectedIndex
                        Case 0
                            DruckTextZeilen(0) = cmbAnrede.Text

                        Case 1
                            Select Case StandardEinstellungen.Sprache
                                Case "Deutsch"
                                    DruckTextZeilen(0) = "Sehr geehrte(r) Herr/Frau " & StrName & ","
                                Case "English"
                                    DruckTextZeilen(0) = "Dear Mr./Mrs. " & StrName & ","
                                Case Else
                                    DruckTextZeilen(0) = "Sehr geehrte(r) Herr/Frau " & StrName & ","
                            End Select
                        Case 2
                            Select Case StandardEinstellungen.Sprache
                                Case "Deutsch"
                                    DruckTextZeilen(0) = "Liebe(r) Herr/Frau " & StrName & ","
                                Case "English"
                                    DruckTextZeilen(0) = "Hello Mr./Mrs. " & StrName & ","
                                Case Else
                                    DruckTextZeilen(0) = "Liebe(r) Herr/Frau " & StrName & ","
                            End Select
                        Case 3
                            Select Case StandardEinstellungen.Sprache
                                Case "Deutsch"
                                    DruckTextZeilen(0) = "Hallo Herr/Frau " & StrName & ","
                                Case "English"
                                    DruckTextZeilen(0) = "Hello " & StrVorname & " " & StrName & ","
                                Case Else
                                    DruckTextZeilen(0) = "Hallo Herr/Frau " & StrName & ","
                            End Select
                        Case 4
                            Select Case StandardEinstellungen.Sprache
                                Case "Deutsch"
                                    DruckTextZeilen(0) = "Hallo " & StrVorname & " " & StrName & ","
                                Case "English"
                                    DruckTextZeilen(0) = "Dear " & StrVorname & " " & StrName & ","
                                Case Else
                                    DruckTextZeilen(0) = "Hallo " & StrVorname & " " & StrName & ","
                            End Select
                        Case 5
                            Select Case StandardEinstellungen.Sprache
                                Case "Deutsch"
                                    DruckTextZeilen(0) = "Liebe(r) " & StrVorname & " " & StrName & ","
                                Case "English"
                                    DruckTextZeilen(0) = cmbAnrede.Text
                                Case Else
                                    DruckTextZeilen(0) = "Liebe(r) " & StrVorname & " " & StrName & ","
                            End Select
                        Case Else
                            DruckTextZeilen(0) = cmbAnrede.Text
                    End Select
                Else
                    ' Without a recipient, the combo text is printed as it stands.
                    DruckTextZeilen(0) = cmbAnrede.Text
                End If
                TextPosition_Links = RandLinks
                TextPosition_Rechts = Breite - RandRechts
                ' A rest from the previous page takes precedence over the rebuilt salutation.
                If DruckZeilenRest <> "" Then DruckTextZeilen(0) = DruckZeilenRest
                Call Schreibe_TextMitUmbruch(DruckTextZeilen(0), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntText, Abgeschlossen, ZeilenRest)
                If Not Abgeschlossen Then
                    DruckZeilenRest = ZeilenRest
                    SeitenNr = SeitenNr + 1
                    e.HasMorePages = True
                    Exit Sub
                End If
                TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                If TextPosition_Oben >= FussZeilen_Position Then
                    SeitenNr = SeitenNr + 1
                    e.HasMorePages = True
                    DruckZeilenIndex = 0
                    DruckZeilenRest = ""
                    AnredeGedruckt = True
                    Exit Sub
                End If
            End If
            DruckZeilenIndex = 0
            DruckZeilenRest = ""
            AnredeGedruckt = True
        End If

        If Not InhaltGedruckt Then
            If txtInhalt.Text <> "" Then
                'Einfügen des Briefinhalts
                Entferne_ZeilenUmbruch_Matrix(txtInhalt.Text, DruckTextZeilen)
                TextPosition_Links = RandLinks
                TextPosition_Rechts = Breite - RandRechts
                If Not IsNothing(DruckTextZeilen) Then
                    If DruckZeilenRest <> "" Then DruckTextZeilen(DruckZeilenIndex) = DruckZeilenRest
                    ' The body resumes at the saved line index, and a saved rest replaces that
                    ' line first.
                    For i = DruckZeilenIndex To UBound(DruckTextZeilen)
                        Call Schreibe_TextMitUmbruch(DruckTextZeilen(i), e.Graphics, TextPosition_Links, TextPosition_Rechts, TextPosition_Oben, FussZeilen_Position, DruckZeilenAbstand, fntText, Abgeschlossen, ZeilenRest)
                        If Not Abgeschlossen Then
                            DruckZeilenRest = ZeilenRest
                            DruckZeilenIndex = i
                            SeitenNr = SeitenNr + 1
                            e.HasMorePages = True
                            Exit Sub
                        End If
                        TextPosition_Oben = TextPosition_Oben + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntText).Height
                        ' A new page is requested only while body lines remain. After the last
                        ' line the routine falls through and ends the job, even if the limit was
                        ' reached.
                        If TextPosition_Oben >= FussZeilen_Position And i < UBound(DruckTextZeilen) Then
                            DruckZeilenRest = ""
                            DruckZeilenIndex = i + 1
                            SeitenNr = SeitenNr + 1
                            e.HasMorePages = True
                            Exit Sub
                        End If
                    Next
                End If
            End If
            ' Reached once the body is done or empty. With HasMorePages left False the job ends,
            ' and the set flags are cleared when the next job's first page sees SeitenNr at 0.
            DruckZeilenIndex = 0
            DruckZeilenRest = ""
            InhaltGedruckt = True
            ' Letzte Seite: der nächste Druck beginnt wieder mit Seite eins
            SeitenNr = 0
            ' Width and height are swapped back, so the preview and the next job start from the
            ' paper size again.
            Call Querformat_Tauschen(prtDocVorschau.DefaultPageSettings, Breite, Hoehe)
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Each repaint of the form redraws the preview, because drawing done through
        ' CreateGraphics is lost whenever the picture box repaints.
        Call Zeichne_Vorschau_Brief()
    End Sub


End Class
