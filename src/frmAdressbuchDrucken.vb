''' <summary>
''' Prints the address book, either the one entry selected in the grid of FormAdressBuch or every
''' row of TabelleAdressbuch, and estimates the page count the dialog shows. The load and
''' radio-button handlers call AnzSeiten_AdressBuch, which lays all entries out on a Graphics that
''' is never displayed, as one endless strip, and divides that height by the usable page height.
''' cmdDrucken_Click passes prtDocDruckenAdrBuch to the print dialog, and the framework then calls
''' the PrintPage handler once per page for as long as it sets e.HasMorePages. Each entry is drawn
''' as a two-column block (address text on the left, labeled contact rows on the right) followed by
''' category and remarks, and every line goes through Schreibe_TextMitUmbruch. Between PrintPage
''' calls the class fields hold the state: intEintrag is the entry to resume at, blnRestBlaettern
''' says whether that entry's block is already printed, and the two overflow arrays hold the rows
''' left over from the previous page.
''' </summary>
Public Class frmAdressbuchDrucken
    ''' <summary>
    ''' Rows that did not fit on the previous page. These are block rows of the left column, or
    ''' remarks rows when the break came in the remarks part. The next PrintPage call prints them
    ''' first and then sets the array to Nothing. When only a right-column row is carried, this
    ''' array gets an empty string at the same index so that both columns stay row-aligned.
    ''' </summary>
    Private strUeberlaufText() As String
    ''' <summary>
    ''' Right-column contact rows carried to the next page. They are indexed in step with
    ''' strUeberlaufText, so element i of both arrays is printed on the same row of the new page.
    ''' </summary>
    Private strUeberlaufZahlen() As String
    ''' <summary>
    ''' Raised by one at every page break the PrintPage handler takes.
    ''' </summary>
    Private intSeitenZaehler As Integer
    ''' <summary>
    ''' True once the current entry's two-column block is fully on paper, so that a resumed page
    ''' skips straight to the category and remarks part. Set back to False whenever printing moves
    ''' on to the next entry.
    ''' </summary>
    Private blnRestBlaettern As Boolean
    ''' <summary>
    ''' Set to False together with blnRestBlaettern whenever printing moves to the next entry, or to
    ''' a new page for the next entry.
    ''' </summary>
    Private blnSeitenUmbruch As Boolean
    ''' <summary>
    ''' Row index into TabelleAdressbuch. In whole-book printing it survives between PrintPage calls
    ''' as the entry to resume at. While the loop runs it stays equal to the loop variable, because
    ''' both start together and grow by one per pass. It starts at 0 as an Integer field and is set
    ''' back to 0 after the last page.
    ''' </summary>
    Private intEintrag As Integer

    ''' <summary>
    ''' Sets the captions, then preselects single-entry printing when the grid has at least one
    ''' selected row and whole-book printing otherwise. It then shows the estimated page count for
    ''' that choice.
    ''' </summary>
    Private Sub frmAdressbuchDrucken_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Sprache einstellen
        Sprache_Einstellen_AdrDrucken()

        'Pruefen, ob irgendein Eintrag selektiert wurde
        If FormAdressBuch.grdAdressen.SelectedRows.Count > 0 Then
            ' Changing Checked here can already raise rdbSelEintrDrucken_CheckedChanged, which
            ' fills the same label before the explicit call below does.
            rdbSelEintrDrucken.Checked = True
            rdbGesAdrbDrucken.Checked = False
        Else
            ' With no selected row, single-entry printing would find nothing to print, so the
            ' whole book is chosen.
            rdbSelEintrDrucken.Checked = False
            rdbGesAdrbDrucken.Checked = True
        End If

        'Anzahl Seiten ermitteln und anzeigen
        lblAnzSeitenWert.Text = AnzSeiten_AdressBuch()
    End Sub

    ''' <summary>
    ''' Only this button's event is handled, but CheckedChanged fires both when the button becomes
    ''' checked and when it becomes unchecked. The label therefore follows either choice. With
    ''' single-entry printing, AnzSeiten_AdressBuch returns 1.
    ''' </summary>
    Private Sub rdbSelEintrDrucken_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbSelEintrDrucken.CheckedChanged
        'Anzahl Seiten ermitteln und anzeigen
        lblAnzSeitenWert.Text = AnzSeiten_AdressBuch()
    End Sub

    ''' <summary>
    ''' Leaves the dialog without printing anything.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        'Dialogfenster schliessenn
        Me.Close()
    End Sub

    ''' <summary>
    ''' Warns about paper for large jobs, names the document by language, and prints only when the
    ''' print dialog is confirmed. Print() then drives prtDocDruckenAdrBuch_PrintPage page by page.
    ''' </summary>
    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken.Click
        ' The label holds the count as text, which VB converts to a number for this comparison. A
        ' count of "120" asks for confirmation, while "99" goes straight to the print dialog.
        If lblAnzSeitenWert.Text >= 100 Then
            ' Choosing Cancel in the warning leaves the Sub before the print dialog appears. The
            ' text is English only for "English" and German for every other setting.
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    If MsgBox("Die Anzahl der Seiten beträgt " & lblAnzSeitenWert.Text & ". Bitte vergewissern Sie sich, dass sich genug Papier im Drucker befindet!", MsgBoxStyle.OkCancel, MsgTitle) = MsgBoxResult.Cancel Then Exit Sub
                Case "English"
                    If MsgBox("The total number of pages is " & lblAnzSeitenWert.Text & ". Please ensure that there is sufficient paper in your printer!", MsgBoxStyle.OkCancel, MsgTitle) = MsgBoxResult.Cancel Then Exit Sub
                Case Else
                    If MsgBox("Die Anzahl der Seiten beträgt " & lblAnzSeitenWert.Text & ". Bitte vergewissern Sie sich, dass sich genug Papier im Drucker befindet!", MsgBoxStyle.OkCancel, MsgTitle) = MsgBoxResult.Cancel Then Exit Sub
            End Select
        End If

        ' DocumentName is the name the print job carries in the print queue. As elsewhere, only
        ' "English" gets the English form.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                prtDocDruckenAdrBuch.DocumentName = "Adressbuch"
            Case "English"
                prtDocDruckenAdrBuch.DocumentName = "Addressbook"
            Case Else
                prtDocDruckenAdrBuch.DocumentName = "Adressbuch"
        End Select
        ' With the dialog bound to the document, the printer and page choices made there land in
        ' prtDocDruckenAdrBuch.PrinterSettings. The PrintPage handler reads paper size and margins
        ' from there.
        dlgPrintAdrBuch.Document = prtDocDruckenAdrBuch
        ' A cancelled print dialog prints nothing and leaves the form open. After printing, the
        ' PrintPage handler closes the form itself.
        If dlgPrintAdrBuch.ShowDialog() = Windows.Forms.DialogResult.OK Then prtDocDruckenAdrBuch.Print()
    End Sub

    ''' <summary>
    ''' Sets every caption of the dialog from StandardEinstellungen.Sprache. The Case Else branch
    ''' repeats the German texts, so any value other than "English" shows German.
    ''' </summary>
    Private Sub Sprache_Einstellen_AdrDrucken()
        'Stellt die Sprache des Druck-Fensters ein
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Drucken..."

                'Radio Button
                rdbSelEintrDrucken.Text = "Selektierten Eintrag drucken"
                rdbGesAdrbDrucken.Text = "Gesamtes Adressbuch drucken"

                'Labels
                lblAnzSeiten.Text = "Anzahl Seiten:"

                'Command Button
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
            Case "English"
                Me.Text = "Print..."

                'Radio Button
                rdbSelEintrDrucken.Text = "Print selected entry"
                rdbGesAdrbDrucken.Text = "Print entire addressbook"

                'Labels
                lblAnzSeiten.Text = "Number of pages:"

                'Command Button
                cmdAbbrechen.Text = "Cancel"
                cmdDrucken.Text = "Print"
            ' Fallback for any other language value. Its texts must be kept identical to the
            ' "Deutsch" branch when captions change.
            Case Else
                Me.Text = "Drucken..."

                'Radio Button
                rdbSelEintrDrucken.Text = "Selektierten Eintrag drucken"
                rdbGesAdrbDrucken.Text = "Gesamtes Adressbuch drucken"

                'Labels
                lblAnzSeiten.Text = "Anzahl Seiten:"

                'Command Button
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
        End Select
    End Sub

    ''' <summary>
    ''' Draws one page. In single-entry mode it draws the chosen entry on this one page and
    ''' finishes. In whole-book mode it walks TabelleAdressbuch from intEintrag on. When a row ends
    ''' below sngUntererRand, or Schreibe_TextMitUmbruch reports that a row did not fit, it stores
    ''' the unprinted rows in the class fields, sets e.HasMorePages and returns. The next call then
    ''' resumes from that state. After the last entry it clears HasMorePages, resets intEintrag and
    ''' closes the form.
    ''' </summary>
    Private Sub prtDocDruckenAdrBuch_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prtDocDruckenAdrBuch.PrintPage
        ' The code treats blnUmbruch = False from Schreibe_TextMitUmbruch as "this row did not
        ' fit", and then carries strTransfer as the unprinted rest of that row.
        Dim strInhalt, strTransfer As String
        Dim blnUmbruch As Boolean
        Dim fntDruckText As Font
        ' PaperSize and Margins are given in hundredths of an inch. The Y positions and column
        ' limits below are all derived from them.
        Dim sngBreitePapier, sngHoehePapier, sngABRand, sngOBRand As Single
        Dim sngUBRand, sngRBRand, sngDefinierterY, sngDefinierterY2 As Single
        Dim sngSpalte1Beginn, sngSpalte1Ende, sngSpalte2Beginn, sngSpalte2Ende As Single
        ' Bottom edge below which no further row may start. Crossing it forces a page break in
        ' whole-book printing.
        Dim sngUntererRand As Single
        Dim strAufgeteilt() As String
        Dim strAufgeteiltText() As String
        Dim strAufgeteiltZahlen() As String
        ' intAdressbuchSchleife walks the entries, intInhaltSchleife the rows of one entry's text,
        ' and intAdressbuchSchleife2 copies unprinted rows into the overflow arrays.
        Dim intInhaltSchleife, intAdressbuchSchleife, intAdressbuchSchleife2 As Integer
        ' intMax is the larger upper bound of the left and right row arrays, so the row loop
        ' covers the longer column.
        Dim intMax As Integer
        ' Each column of the block has its own Y, because the left and right texts can have
        ' different numbers of rows.
        Dim sngYLinks, sngYRechts As Single


        'Wert zuweisen
        strTransfer = ""
        ' Locals start fresh on every page. Everything that must survive a page break lives in the
        ' class fields.
        strInhalt = ""

        'Char Array
        ReDim strAufgeteilt(0)
        ' strAufgeteiltText and strAufgeteiltZahlen hold the left and right block rows in
        ' whole-book printing, and strAufgeteilt holds single-column texts.
        ReDim strAufgeteiltText(0)
        ReDim strAufgeteiltZahlen(0)

        'Font
        fntDruckText = New Font(StandardEinstellungen.SchriftArtText, StandardEinstellungen.SchriftGradText)

        'PaperSize.Rechts ist nicht das tatsächliche Blatt sondern nur der druckbare Teil!!!
        'PaperSize.Unten ist ebenfalls nicht das tatsächliche Blatt sondern nur der druckbare Teil!!!
        sngBreitePapier = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.PaperSize.Width
        sngHoehePapier = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.PaperSize.Height
        sngABRand = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.Margins.Left
        sngRBRand = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.Margins.Right
        sngOBRand = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.Margins.Top
        sngUBRand = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.Margins.Bottom

        'Y-Position
        sngDefinierterY = sngOBRand

        'turning printer
        ' In landscape, width and height are swapped for the column layout and the bottom.
        Call Querformat_Tauschen(prtDocDruckenAdrBuch.DefaultPageSettings, sngBreitePapier, sngHoehePapier)

        'Unterer Rand
        sngUntererRand = sngHoehePapier - sngUBRand - DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height

        'Prüfen, welche Radio-Button aktiviert ist
        If rdbSelEintrDrucken.Checked = True Then

            'Dieser Code wird benötigt, um die selektierten Zeile zu ermitteln,
            'da der Wert von grdAdressen.SelectedRows.Item(0).Index nicht benötigt wird
            '-------------------------------------------------------------------------------------------
            intEintrag = -1
            ' Scans the grid rows, using the table's row count as the limit, and keeps the first
            ' selected one. If none is selected, intEintrag stays -1 and nothing is drawn, so the
            ' handler goes straight to the end and closes the form.
            If TabelleAdressbuch.Rows.Count > 0 Then
                For intAdressbuchSchleife = 0 To TabelleAdressbuch.Rows.Count - 1
                    If FormAdressBuch.grdAdressen.Rows.Item(intAdressbuchSchleife).Selected = True Then
                        intEintrag = intAdressbuchSchleife
                        Exit For
                    End If

                Next
            End If
            '-------------------------------------------------------------------------------------------
            If intEintrag > -1 Then
                ' The loop found a position in the grid. ErmTabellenIndex turns it, given the grid
                ' and the table, into the index used for every TabelleAdressbuch access below.
                intEintrag = ErmTabellenIndex(intEintrag, FormAdressBuch.grdAdressen, TabelleAdressbuch)

                'Datei in einem String-Array speichern
                sngSpalte1Beginn = sngABRand
                ' Left column, from the left margin to the middle of the sheet. With a width of
                ' 850 and margins of 100, it spans 100 to 425, and the right column later spans
                ' 425 to 750.
                sngSpalte1Ende = (sngBreitePapier / 2)

                ' Column 4 opens the left text. The name follows: columns 3 and 2 joined by a
                ' space when column 3 is filled, column 2 alone otherwise, and nothing when both
                ' are empty. Column 5 comes last. The parts are separated by Chr(10) & Chr(13).
                If TabelleAdressbuch.Rows.Item(intEintrag).Item(4) <> "" Then
                    strInhalt = TabelleAdressbuch.Rows.Item(intEintrag).Item(4) & Chr(10) & Chr(13)
                End If
                If TabelleAdressbuch.Rows.Item(intEintrag).Item(2) <> "" Or TabelleAdressbuch.Rows.Item(intEintrag).Item(3) <> "" Then

                    'Überprüfung auf leeren Vornamen
                    If TabelleAdressbuch.Rows.Item(intEintrag).Item(3) <> "" Then
                        strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(3) & " " & TabelleAdressbuch.Rows.Item(intEintrag).Item(2) & Chr(10) & Chr(13)
                    Else
                        strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(2) & Chr(10) & Chr(13)
                    End If
                End If
                strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(5)
                ' Entferne_ZeilenUmbruch_Matrix fills strAufgeteilt from strInhalt, and each
                ' element is drawn as one row. The Nothing check covers an array left unset.
                Entferne_ZeilenUmbruch_Matrix(strInhalt, strAufgeteilt)

                'Datei linke Seite aufgeteilt in Papierblatt drucken
                If Not IsNothing(strAufgeteilt) Then
                    'Datei aufgeteilt in Papierblatt drucken
                    For intInhaltSchleife = 0 To UBound(strAufgeteilt)
                        ' In this mode the result flag and strTransfer are not examined, so rows
                        ' are drawn without any page break.
                        Schreibe_TextMitUmbruch(strAufgeteilt(intInhaltSchleife), e.Graphics, sngSpalte1Beginn, sngSpalte1Ende, sngDefinierterY, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                        ' Each row moves the pen down by DruckZeilenAbstand times the height of an
                        ' "X" in the print font. With a height of 20 and a spacing of 1.5, rows
                        ' are 30 units apart.
                        sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                    Next
                End If

                'DefinierterY zwischenspeichern
                sngDefinierterY2 = sngDefinierterY

                'Datei rechte Seite aufgeteilt in Papierblatt drucken
                sngSpalte1Beginn = sngBreitePapier / 2
                sngSpalte1Ende = sngBreitePapier - sngRBRand
                ' The right column restarts at the top margin, so the contact rows sit beside the
                ' address rows.
                sngDefinierterY = sngOBRand
                strInhalt = ""
                ' Each contact field adds a labeled row only when it is filled. The separator goes
                ' before every later label, so with column 6 empty the text begins with the
                ' separator.
                If TabelleAdressbuch.Rows.Item(intEintrag).Item(6) <> "" Then
                    strInhalt = "Tel.: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(6)
                End If
                If TabelleAdressbuch.Rows.Item(intEintrag).Item(7) <> "" Then
                    strInhalt = strInhalt & Chr(10) & Chr(13) & "Fax: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(7)
                End If
                If TabelleAdressbuch.Rows.Item(intEintrag).Item(8) <> "" Then
                    strInhalt = strInhalt & Chr(10) & Chr(13) & "Mobil: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(8)
                End If
                If TabelleAdressbuch.Rows.Item(intEintrag).Item(9) <> "" Then
                    strInhalt = strInhalt & Chr(10) & Chr(13) & "E-Mail: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(9)
                End If
                If TabelleAdressbuch.Rows.Item(intEintrag).Item(10) <> "" Then
                    strInhalt = strInhalt & Chr(10) & Chr(13) & "Internet: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(10)
                End If
                Entferne_ZeilenUmbruch_Matrix(strInhalt, strAufgeteilt)

                'Datei rechte Seite aufgeteilt in Papierblatt drucken
                If Not IsNothing(strAufgeteilt) Then
                    'Datei aufgeteilt in Papierblatt drucken
                    For intInhaltSchleife = 0 To UBound(strAufgeteilt)
                        Schreibe_TextMitUmbruch(strAufgeteilt(intInhaltSchleife), e.Graphics, sngSpalte1Beginn, sngSpalte1Ende, sngDefinierterY, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                        sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                    Next
                End If

                'Den grösseren Wert von beiden Spalten ermitteln, da dieser als Ausgangswert für
                'den Reststeil benötigt wird 
                If sngDefinierterY <= sngDefinierterY2 Then
                    ' The remarks part starts one row pitch below whichever column ended lower.
                    ' With the left column ending at 400 and the right at 300, it starts at 400
                    ' plus one pitch.
                    sngDefinierterY = sngDefinierterY2 + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                Else
                    sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                End If

                'Rest drucken
                'Linke Spalte
                sngSpalte1Beginn = sngABRand
                ' In single-entry printing, category and remarks stay in the left half of the
                ' sheet.
                sngSpalte1Ende = (sngBreitePapier / 2)

                'Text zusammensetzen
                strInhalt = ""
                ' Category comes first when it is filled. The remarks heading is a row of its own,
                ' with the remarks text below it. Any language value other than "English" gets the
                ' German labels.
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        If TabelleAdressbuch.Rows.Item(intEintrag).Item(11) <> "" Then
                            strInhalt = "Kategorie: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(11) & Chr(10) & Chr(13)
                        End If
                        If TabelleAdressbuch.Rows.Item(intEintrag).Item(12) <> "" Then
                            strInhalt = strInhalt & "Bemerkungen: " & Chr(10) & Chr(13)
                            strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(12) & Chr(10) & Chr(13)
                        End If
                    Case "English"
                        If TabelleAdressbuch.Rows.Item(intEintrag).Item(11) <> "" Then
                            strInhalt = "Category: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(11) & Chr(10) & Chr(13)
                        End If
                        If TabelleAdressbuch.Rows.Item(intEintrag).Item(12) <> "" Then
                            strInhalt = strInhalt & "Remarks: " & Chr(10) & Chr(13)
                            strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(12) & Chr(10) & Chr(13)
                        End If
                    Case Else
                        If TabelleAdressbuch.Rows.Item(intEintrag).Item(11) <> "" Then
                            strInhalt = "Kategorie: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(11) & Chr(10) & Chr(13)
                        End If
                        If TabelleAdressbuch.Rows.Item(intEintrag).Item(12) <> "" Then
                            strInhalt = strInhalt & "Bemerkungen: " & Chr(10) & Chr(13)
                            strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(12) & Chr(10) & Chr(13)
                        End If
                End Select
                ' Category and remarks are split into rows exactly like the address text.
                Entferne_ZeilenUmbruch_Matrix(strInhalt, strAufgeteilt)

                'Datei rechte Seite aufgeteilt in Papierblatt drucken
                If Not IsNothing(strAufgeteilt) Then
                    'Datei aufgeteilt in Papierblatt drucken
                    For intInhaltSchleife = 0 To UBound(strAufgeteilt)
                        Schreibe_TextMitUmbruch(strAufgeteilt(intInhaltSchleife), e.Graphics, sngSpalte1Beginn, sngSpalte1Ende, sngDefinierterY, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                        ' This branch never sets e.HasMorePages, so a single entry is always drawn
                        ' on one page. The code after the If ends the job.
                        sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                    Next
                End If
            End If
        Else
            'Gesamtes Adressbuch drucken
            sngSpalte1Beginn = sngABRand
            ' Whole-book printing starts every page at the top margin. The block code below
            ' narrows the columns to the two halves again.
            sngSpalte1Ende = sngBreitePapier - sngRBRand
            'y-Position
            sngDefinierterY = sngOBRand

            'Einträge drucken
            If TabelleAdressbuch.Rows.Count > 0 Then
                ' Starts at intEintrag rather than 0, so a continued page resumes at the entry
                ' where the previous page stopped. The loop body reads the row through intEintrag,
                ' which moves in step with the loop variable.
                For intAdressbuchSchleife = intEintrag To TabelleAdressbuch.Rows.Count - 1
                    ' False means the current entry's block still has rows to print. They come
                    ' either from the overflow arrays of the previous page or freshly from the
                    ' table row.
                    If blnRestBlaettern = False Then
                        'Erstellung des Weiterblättertext
                        '-----------------------------
                        If IsNothing(strUeberlaufText) = False Or IsNothing(strUeberlaufZahlen) = False Then
                            ' Carried block rows from the previous page are printed at the top of
                            ' this page in both columns, without rebuilding the entry from the
                            ' table. These rows are not checked against the bottom edge again.
                            intInhaltSchleife = 0
                            sngYLinks = sngDefinierterY
                            sngYRechts = sngDefinierterY
                            intMax = 0

                            'Grösste Zeile finden
                            If IsNothing(strUeberlaufText) = False Then
                                ' intMax takes the larger upper bound. With 3 left rows and 5
                                ' right rows it is 4, and the shorter column simply skips the rows
                                ' it lacks.
                                intMax = UBound(strUeberlaufText)
                            End If
                            If IsNothing(strUeberlaufZahlen) = False Then
                                If UBound(strUeberlaufZahlen) > intMax Then intMax = UBound(strUeberlaufZahlen)
                            End If

                            ' Row i of the left column and row i of the right column are drawn in
                            ' the same pass, each at its own Y.
                            Do While intInhaltSchleife <= intMax
                                'Text schreiben..,
                                If IsNothing(strUeberlaufText) = False Then
                                    If intInhaltSchleife <= UBound(strUeberlaufText) Then
                                        'Linke Spalten
                                        sngSpalte1Beginn = sngABRand
                                        sngSpalte1Ende = sngBreitePapier / 2
                                        Schreibe_TextMitUmbruch(strUeberlaufText(intInhaltSchleife), e.Graphics, sngSpalte1Beginn, sngSpalte1Ende, sngYLinks, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                                        sngYLinks = sngYLinks + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                                    End If
                                End If

                                'Zahlen
                                If IsNothing(strUeberlaufZahlen) = False Then
                                    If intInhaltSchleife <= UBound(strUeberlaufZahlen) Then
                                        sngSpalte2Beginn = sngBreitePapier / 2
                                        sngSpalte2Ende = sngBreitePapier - sngRBRand
                                        Schreibe_TextMitUmbruch(strUeberlaufZahlen(intInhaltSchleife), e.Graphics, sngSpalte2Beginn, sngSpalte2Ende, sngYRechts, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                                        sngYRechts = sngYRechts + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                                    End If
                                End If
                                intInhaltSchleife = intInhaltSchleife + 1
                            Loop
                            'Grössere Y-Position übertragen
                            sngDefinierterY = sngYLinks
                            ' The next part continues below the lower of the two columns.
                            If sngYRechts > sngYLinks Then
                                sngDefinierterY = sngYRechts
                            End If
                            ' The carried rows complete the block. Clearing both arrays matters
                            ' because the remarks part treats a non-Nothing strUeberlaufText as
                            ' carried remarks rows.
                            blnRestBlaettern = True
                            strUeberlaufText = Nothing
                            strUeberlaufZahlen = Nothing
                        Else
                            strInhalt = ""
                            ' Fresh block. The left text is built from columns 4, 3, 2 and 5 as in
                            ' single-entry printing and goes to strAufgeteiltText. The labeled
                            ' contact rows from columns 6 to 10 go to strAufgeteiltZahlen.
                            If TabelleAdressbuch.Rows.Item(intEintrag).Item(4) <> "" Then
                                strInhalt = TabelleAdressbuch.Rows.Item(intEintrag).Item(4) & Chr(10) & Chr(13)
                            End If
                            If TabelleAdressbuch.Rows.Item(intEintrag).Item(2) <> "" Or TabelleAdressbuch.Rows.Item(intEintrag).Item(3) <> "" Then

                                'Überprüfung auf leeren Vornamen
                                If TabelleAdressbuch.Rows.Item(intEintrag).Item(3) <> "" Then
                                    strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(3) & " " & TabelleAdressbuch.Rows.Item(intEintrag).Item(2) & Chr(10) & Chr(13)
                                Else
                                    strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(2) & Chr(10) & Chr(13)
                                End If
                            End If
                            strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(5)
                            Entferne_ZeilenUmbruch_Matrix(strInhalt, strAufgeteiltText)

                            'Datei rechte Seite aufgeteilt in Papierblatt drucken
                            strInhalt = ""
                            If TabelleAdressbuch.Rows.Item(intEintrag).Item(6) <> "" Then
                                strInhalt = "Tel.: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(6)
                            End If
                            If TabelleAdressbuch.Rows.Item(intEintrag).Item(7) <> "" Then
                                strInhalt = strInhalt & Chr(10) & Chr(13) & "Fax: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(7)
                            End If
                            If TabelleAdressbuch.Rows.Item(intEintrag).Item(8) <> "" Then
                                strInhalt = strInhalt & Chr(10) & Chr(13) & "Mobil: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(8)
                            End If
                            If TabelleAdressbuch.Rows.Item(intEintrag).Item(9) <> "" Then
                                strInhalt = strInhalt & Chr(10) & Chr(13) & "E-Mail: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(9)
                            End If
                            If TabelleAdressbuch.Rows.Item(intEintrag).Item(10) <> "" Then
                                strInhalt = strInhalt & Chr(10) & Chr(13) & "Internet: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(10)
                            End If
                            Entferne_ZeilenUmbruch_Matrix(strInhalt, strAufgeteiltZahlen)

                            ' When both splits are Nothing the block is skipped, but the category
                            ' and remarks part below still runs for this entry.
                            If IsNothing(strAufgeteiltText) = False Or IsNothing(strAufgeteiltZahlen) = False Then
                                intInhaltSchleife = 0
                                sngYLinks = sngDefinierterY
                                sngYRechts = sngDefinierterY
                                intMax = 0

                                'Grösste Zeile finden
                                If IsNothing(strAufgeteiltText) = False Then
                                    intMax = UBound(strAufgeteiltText)
                                End If
                                If IsNothing(strAufgeteiltZahlen) = False Then
                                    If UBound(strAufgeteiltZahlen) > intMax Then intMax = UBound(strAufgeteiltZahlen)
                                End If

                                ' Each pass prints the left row and then the right row of the same
                                ' index, and afterwards checks both Y positions against the bottom
                                ' edge.
                                Do While intInhaltSchleife <= intMax
                                    'Text schreiben..,
                                    If IsNothing(strAufgeteiltText) = False Then
                                        If intInhaltSchleife <= UBound(strAufgeteiltText) Then
                                            'Linke Spalten
                                            sngSpalte1Beginn = sngABRand
                                            sngSpalte1Ende = sngBreitePapier / 2
                                            ' Draws from the left margin to mid-page. Afterwards
                                            ' blnUmbruch tells whether the row fit.
                                            Schreibe_TextMitUmbruch(strAufgeteiltText(intInhaltSchleife), e.Graphics, sngSpalte1Beginn, sngSpalte1Ende, sngYLinks, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                                            sngYLinks = sngYLinks + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                                            ' The left row did not fit. Its unprinted rest in
                                            ' strTransfer becomes carried left row 0, and the
                                            ' right row of the same index, not yet drawn, is
                                            ' carried beside it. All later rows of both columns
                                            ' follow. The page ends with blnRestBlaettern still
                                            ' False, so the next call prints the carried rows as
                                            ' this entry's block.
                                            If blnUmbruch = False Then
                                                'Überlauftext aufgeteilt auf Listen-Variable schreiben
                                                '**********************************************************
                                                For intAdressbuchSchleife2 = intInhaltSchleife To intMax
                                                    If intAdressbuchSchleife2 = intInhaltSchleife Then
                                                        If UBound(strAufgeteiltText) >= intAdressbuchSchleife2 Then
                                                            ReDim strUeberlaufText(0)
                                                            strUeberlaufText(0) = strTransfer
                                                        End If
                                                        If UBound(strAufgeteiltZahlen) >= intAdressbuchSchleife2 Then
                                                            ReDim strUeberlaufZahlen(0)
                                                            strUeberlaufZahlen(0) = strAufgeteiltZahlen(intAdressbuchSchleife2)
                                                        End If
                                                    Else
                                                        If UBound(strAufgeteiltText) >= intAdressbuchSchleife2 Then
                                                            ' ReDim Preserve grows the array by one and keeps
                                                            ' the earlier rows. A column that has run out of
                                                            ' rows stops growing, so the shorter column's array
                                                            ' ends earlier.
                                                            ReDim Preserve strUeberlaufText(UBound(strUeberlaufText) + 1)
                                                            strUeberlaufText(UBound(strUeberlaufText)) = strAufgeteiltText(intAdressbuchSchleife2)
                                                        End If
                                                        If UBound(strAufgeteiltZahlen) >= intAdressbuchSchleife2 Then
                                                            ReDim Preserve strUeberlaufZahlen(UBound(strUeberlaufZahlen) + 1)
                                                            strUeberlaufZahlen(UBound(strUeberlaufZahlen)) = strAufgeteiltZahlen(intAdressbuchSchleife2)
                                                        End If
                                                    End If
                                                Next
                                                '**********************************************************

                                                'Adressbuch hochsetzen
                                                intSeitenZaehler = intSeitenZaehler + 1

                                                'Seitenumbruch, da kein Platz mehr zum Schreiben 
                                                e.HasMorePages = True
                                                ' intEintrag already equals the loop variable here,
                                                ' so the same entry is resumed on the next page.
                                                intEintrag = intAdressbuchSchleife
                                                Exit Sub
                                            Else
                                                'Listen-Variable löschen
                                                strUeberlaufText = Nothing
                                                ' The row fit, so both overflow arrays are set to
                                                ' Nothing. This way a later check in this pass finds
                                                ' no rows from before.
                                                strUeberlaufZahlen = Nothing
                                            End If
                                        End If
                                    End If

                                    'Zahlen
                                    If IsNothing(strAufgeteiltZahlen) = False Then
                                        If intInhaltSchleife <= UBound(strAufgeteiltZahlen) Then
                                            sngSpalte2Beginn = sngBreitePapier / 2
                                            sngSpalte2Ende = sngBreitePapier - sngRBRand
                                            Schreibe_TextMitUmbruch(strAufgeteiltZahlen(intInhaltSchleife), e.Graphics, sngSpalte2Beginn, sngSpalte2Ende, sngYRechts, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                                            sngYRechts = sngYRechts + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                                            ' The right row did not fit. Its rest becomes carried
                                            ' right row 0, and an empty string becomes carried
                                            ' left row 0 because the left row of this index is
                                            ' already on the page. Starting both arrays at index 0
                                            ' keeps the later rows of both columns aligned.
                                            If blnUmbruch = False Then
                                                '********************************************************
                                                For intAdressbuchSchleife2 = intInhaltSchleife To intMax
                                                    If intAdressbuchSchleife2 = intInhaltSchleife Then
                                                        If UBound(strAufgeteiltZahlen) >= intAdressbuchSchleife2 Then
                                                            ReDim strUeberlaufZahlen(0)
                                                            strUeberlaufZahlen(0) = strTransfer
                                                            ReDim strUeberlaufText(0)
                                                            strUeberlaufText(0) = ""
                                                        End If
                                                    Else
                                                        If UBound(strAufgeteiltText) >= intAdressbuchSchleife2 Then
                                                            ReDim Preserve strUeberlaufText(UBound(strUeberlaufText) + 1)
                                                            strUeberlaufText(UBound(strUeberlaufText)) = strAufgeteiltText(intAdressbuchSchleife2)
                                                        End If
                                                        If UBound(strAufgeteiltZahlen) >= intAdressbuchSchleife2 Then
                                                            ReDim Preserve strUeberlaufZahlen(UBound(strUeberlaufZahlen) + 1)
                                                            strUeberlaufZahlen(UBound(strUeberlaufZahlen)) = strAufgeteiltZahlen(intAdressbuchSchleife2)
                                                        End If
                                                    End If
                                                Next
                                                '*********************************************************

                                                'Adressbuch hochsetzen
                                                intSeitenZaehler = intSeitenZaehler + 1

                                                'Seitenumbruch, da kein Platz mehr zum Schreiben 
                                                e.HasMorePages = True
                                                ' As with the left column, blnRestBlaettern stays
                                                ' False so the next page resumes this entry's block
                                                ' from the carried rows.
                                                intEintrag = intAdressbuchSchleife
                                                Exit Sub
                                            Else
                                                'Listen-Variable löschen
                                                strUeberlaufText = Nothing
                                                strUeberlaufZahlen = Nothing
                                            End If
                                        End If
                                    End If
                                    ' The columns advance separately, so the break is taken when
                                    ' either one passes the bottom. Only the rows after the
                                    ' current one are carried, since this row is fully printed.
                                    ' intEintrag already equals the loop index. With rows carried,
                                    ' blnRestBlaettern stays False and the next page resumes this
                                    ' entry's block; after its last row the block is done.
                                    If sngYLinks > sngUntererRand Or sngYRechts > sngUntererRand Then
                                        'Variablen füllen, damit gestellt "wo" man weiter schreiben muss...
                                        If IsNothing(strAufgeteiltText) = False Then
                                            ' Only rows after intInhaltSchleife are copied. With
                                            ' left rows 0 to 4 and the break after row 2, rows 3
                                            ' and 4 become carried rows 0 and 1.
                                            If intInhaltSchleife < UBound(strAufgeteiltText) Then
                                                For intAdressbuchSchleife2 = intInhaltSchleife + 1 To UBound(strAufgeteiltText)
                                                    If intAdressbuchSchleife2 = intInhaltSchleife + 1 Then
                                                        ReDim strUeberlaufText(0)
                                                    Else
                                                        ReDim Preserve strUeberlaufText(UBound(strUeberlaufText) + 1)
                                                    End If
                                                    strUeberlaufText(UBound(strUeberlaufText)) = strAufgeteiltText(intAdressbuchSchleife2)
                                                Next
                                            End If
                                        End If
                                        ' The right column is carried the same way, independently
                                        ' of the left. A column with no rows left keeps its array
                                        ' at Nothing.
                                        If IsNothing(strAufgeteiltZahlen) = False Then
                                            If intInhaltSchleife < UBound(strAufgeteiltZahlen) Then
                                                For intAdressbuchSchleife2 = intInhaltSchleife + 1 To UBound(strAufgeteiltZahlen)
                                                    If intAdressbuchSchleife2 = intInhaltSchleife + 1 Then
                                                        ReDim strUeberlaufZahlen(0)
                                                    Else
                                                        ReDim Preserve strUeberlaufZahlen(UBound(strUeberlaufZahlen) + 1)
                                                    End If
                                                    strUeberlaufZahlen(UBound(strUeberlaufZahlen)) = strAufgeteiltZahlen(intAdressbuchSchleife2)
                                                Next
                                            End If
                                        End If

                                        'Adressbuch hochsetzen
                                        intSeitenZaehler = intSeitenZaehler + 1

                                        'Seitenumbruch, da kein Platz mehr zum Schreiben 
                                        e.HasMorePages = True
                                        blnRestBlaettern = (intInhaltSchleife >= intMax)
                                        Exit Sub
                                    Else
                                        'Listen-Variable löschen
                                        strUeberlaufText = Nothing
                                        strUeberlaufZahlen = Nothing
                                    End If
                                    ' Next row index for both columns.
                                    intInhaltSchleife = intInhaltSchleife + 1
                                Loop

                                'Grössere Y-Position übertragen
                                sngDefinierterY = sngYLinks
                                ' After the last row both columns are done. The next part starts
                                ' below the lower one, and blnRestBlaettern marks the block as
                                ' printed so that a page break in the remarks does not repeat it.
                                If sngYRechts > sngYLinks Then
                                    sngDefinierterY = sngYRechts
                                End If
                                blnRestBlaettern = True
                            End If
                        End If
                    End If

                    'Linke Seite aufgeteilt in Papierblatt drucken
                    'Spalte 1
                    sngSpalte1Beginn = sngABRand
                    ' In whole-book printing the remarks run across both columns, from the left
                    ' margin to the right margin.
                    sngSpalte1Ende = (sngBreitePapier - sngRBRand)
                    ' Filled here only by a page break inside the remarks part, since the block
                    ' code clears both arrays. These remarks rows go at the top of the new page
                    ' without another bottom check, and then the entry counts as finished.
                    If Not IsNothing(strUeberlaufText) Then
                        'Datei aufgeteilt in Papierblatt drucken
                        For intInhaltSchleife = 0 To UBound(strUeberlaufText)
                            Schreibe_TextMitUmbruch(strUeberlaufText(intInhaltSchleife), e.Graphics, sngSpalte1Beginn, sngSpalte1Ende, sngDefinierterY, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                            sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                        Next
                        ' Cleared so the next entry builds its own remarks instead of repeating
                        ' these rows.
                        strUeberlaufText = Nothing
                    Else
                        ' A one-row gap separates the block from category and remarks.
                        sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height

                        'Text zusammensetzen
                        strInhalt = ""
                        ' Same labels and language rule as in single-entry printing, but drawn
                        ' across the full width set above.
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                If TabelleAdressbuch.Rows.Item(intEintrag).Item(11) <> "" Then
                                    strInhalt = "Kategorie: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(11) & Chr(10) & Chr(13)
                                End If
                                If TabelleAdressbuch.Rows.Item(intEintrag).Item(12) <> "" Then
                                    strInhalt = strInhalt & "Bemerkungen: " & Chr(10) & Chr(13)
                                    strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(12) & Chr(10) & Chr(13)
                                End If
                            Case "English"
                                If TabelleAdressbuch.Rows.Item(intEintrag).Item(11) <> "" Then
                                    strInhalt = "Category: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(11) & Chr(10) & Chr(13)
                                End If
                                If TabelleAdressbuch.Rows.Item(intEintrag).Item(12) <> "" Then
                                    strInhalt = strInhalt & "Remarks: " & Chr(10) & Chr(13)
                                    strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(12) & Chr(10) & Chr(13)
                                End If
                            Case Else
                                If TabelleAdressbuch.Rows.Item(intEintrag).Item(11) <> "" Then
                                    strInhalt = "Kategorie: " & TabelleAdressbuch.Rows.Item(intEintrag).Item(11) & Chr(10) & Chr(13)
                                End If
                                If TabelleAdressbuch.Rows.Item(intEintrag).Item(12) <> "" Then
                                    strInhalt = strInhalt & "Bemerkungen: " & Chr(10) & Chr(13)
                                    strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intEintrag).Item(12) & Chr(10) & Chr(13)
                                End If
                        End Select
                        Entferne_ZeilenUmbruch_Matrix(strInhalt, strAufgeteilt)

                        'Datei rechte Seite aufgeteilt in Papierblatt drucken
                        If Not IsNothing(strAufgeteilt) Then
                            'Datei aufgeteilt in Papierblatt drucken
                            For intInhaltSchleife = 0 To UBound(strAufgeteilt)
                                ' Unlike the block rows, every remarks row is checked both for fit
                                ' and, after it is drawn, for the bottom edge.
                                Schreibe_TextMitUmbruch(strAufgeteilt(intInhaltSchleife), e.Graphics, sngSpalte1Beginn, sngSpalte1Ende, sngDefinierterY, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                                ' The remarks row did not fit. Its rest and all later rows are
                                ' carried in strUeberlaufText. blnRestBlaettern is still True, so
                                ' the next page skips the block and prints these rows through the
                                ' carried-remarks branch above.
                                If blnUmbruch = False Then
                                    'Überlauftext aufgeteilt auf Listen-Variable schreiben
                                    '**********************************************************
                                    For intAdressbuchSchleife2 = intInhaltSchleife To UBound(strAufgeteilt)
                                        If intAdressbuchSchleife2 = intInhaltSchleife Then
                                            ReDim strUeberlaufText(0)
                                            strUeberlaufText(0) = strTransfer
                                        Else
                                            ReDim Preserve strUeberlaufText(UBound(strUeberlaufText) + 1)
                                            strUeberlaufText(UBound(strUeberlaufText)) = strAufgeteilt(intAdressbuchSchleife2)
                                        End If
                                    Next
                                    '**********************************************************

                                    'Adressbuch hochsetzen
                                    intSeitenZaehler = intSeitenZaehler + 1

                                    'Seitenumbruch, da kein Platz mehr zum Schreiben 
                                    e.HasMorePages = True
                                    ' The same entry is resumed on the next page.
                                    intEintrag = intAdressbuchSchleife
                                    Exit Sub
                                Else
                                    'Listen-Variable löschen
                                    strUeberlaufText = Nothing
                                End If

                                'Zeilenumbruch
                                sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                                ' The check runs after each fully printed remarks line. If lines
                                ' remain, they are carried and the same entry continues. If none
                                ' remain, intEintrag moves on to the next entry, block first.
                                If sngDefinierterY > sngUntererRand Then

                                    'Variable füllen, damit gestellt "wo" man weitersch
                                    'reiben muss...
                                    If UBound(strAufgeteilt) > intInhaltSchleife Then
                                        ' Rows after the current one are copied in order. With
                                        ' remarks rows 0 to 3 and the break after row 1, rows 2
                                        ' and 3 become carried rows 0 and 1.
                                        For intAdressbuchSchleife2 = intInhaltSchleife + 1 To UBound(strAufgeteilt)
                                            If intAdressbuchSchleife2 = intInhaltSchleife + 1 Then
                                                ReDim strUeberlaufText(0)
                                            Else
                                                ReDim Preserve strUeberlaufText(UBound(strUeberlaufText) + 1)
                                            End If
                                            strUeberlaufText(UBound(strUeberlaufText)) = strAufgeteilt(intAdressbuchSchleife2)
                                        Next

                                        'Adressbuch hochsetzen
                                        intEintrag = intAdressbuchSchleife
                                    Else
                                        'Hier wird das Hochsetzen erzwungen. Ansonsten
                                        'geht noch der gleiche Eintrag zum Schluss verloren 
                                        intEintrag = intAdressbuchSchleife + 1
                                        ' The next entry starts with its block.
                                        blnRestBlaettern = False
                                    End If
                                    ' Both outcomes end the page here. What differs is only where
                                    ' the next call resumes.
                                    intSeitenZaehler = intSeitenZaehler + 1

                                    'Seitenumbruch, da kein Platz mehr zum Schreiben 
                                    e.HasMorePages = True
                                    Exit Sub
                                End If
                            Next
                        End If

                        ' Gap after the entry. If it reaches below sngUntererRand, the next entry
                        ' starts on a new page with its block; otherwise the loop goes on to the
                        ' next entry on this page.
                        sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * e.Graphics.MeasureString("X", fntDruckText).Height
                        If sngDefinierterY > sngUntererRand Then

                            'Alles gedruckt? Nein -> weitermachen..
                            intSeitenZaehler = intSeitenZaehler + 1

                            'Variable füllen, damit gestellt "wo" man weiterschreiben muss...
                            e.HasMorePages = True
                            ' The current entry is complete, so the next page begins with the
                            ' following entry and its block.
                            intEintrag = intAdressbuchSchleife + 1
                            blnRestBlaettern = False
                            blnSeitenUmbruch = False
                            Exit Sub
                        End If
                    End If
                    ' Keeps intEintrag in step with the loop variable and marks the next entry's
                    ' block as not yet printed.
                    intEintrag = intEintrag + 1
                    blnRestBlaettern = False
                    blnSeitenUmbruch = False
                Next
            End If
        End If

        'Seiten-Umbruch
        e.HasMorePages = False
        ' Reached only after the last entry, or in single-entry mode. Resetting to 0 makes the
        ' next print job, including a whole-book job after a single entry, start at the first row.
        intEintrag = 0
        ' The dialog closes by itself once the last page is drawn, in both modes.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Estimates the page count by laying out every entry as whole-book printing does, but without
    ''' page breaks: rows are measured on a Graphics from a PictureBox that is never shown, and the
    ''' total height is divided by the usable page height. Only whole-book printing is estimated.
    ''' Single-entry printing and an empty table keep the start value of 1.
    ''' </summary>
    Private Function AnzSeiten_AdressBuch() As Integer
        'Berechnet die Anzahl Seiten des Adressbuches
        Dim strTransfer, strInhalt As String
        Dim blnUmbruch As Boolean
        Dim fntDruckText As Font
        Dim sngBreitePapier, sngHoehePapier, sngABRand, sngOBRand As Single
        Dim sngUBRand, sngRBRand, sngDefinierterY, sngUntererRand As Single
        Dim sngSpalte1Beginn, sngSpalte1Ende, sngSpalte2Beginn, sngSpalte2Ende As Single
        Dim intInhaltSchleife, intAdressbuchSchleife As Integer
        Dim intMax As Integer
        Dim strAufgeteilt() As String
        Dim strAufgeteiltZahlen() As String
        Dim p As PictureBox
        Dim sngYLinks, sngYRechts As Single
        Dim tmpgrafik As Graphics
        Dim intSeiten As Integer

        'Wert zuweisen
        strInhalt = ""
        ReDim strAufgeteilt(0)
        ReDim strAufgeteiltZahlen(0)

        'Font
        fntDruckText = New Font(StandardEinstellungen.SchriftArtText, StandardEinstellungen.SchriftGradText)

        'Anzahl Seiten
        intSeiten = 1

        'PaperSize.Rechts ist nicht das tatsächliche Blatt sondern nur der druckbare Teil!!!
        'PaperSize.Unten ist ebenfalls nicht das tatsächliche Blatt sondern nur der druckbare Teil!!!
        sngBreitePapier = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.PaperSize.Width
        sngHoehePapier = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.PaperSize.Height
        sngABRand = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.Margins.Left
        sngRBRand = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.Margins.Right
        sngOBRand = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.Margins.Top
        sngUBRand = prtDocDruckenAdrBuch.PrinterSettings.DefaultPageSettings.Margins.Bottom

        ' A PictureBox the size of the paper supplies the Graphics for MeasureString and
        ' Schreibe_TextMitUmbruch. It is disposed at the end of the function.
        p = New PictureBox()
        p.Width = CInt(sngBreitePapier)
        p.Height = CInt(sngHoehePapier)
        tmpgrafik = p.CreateGraphics()

        'Prüfen, welche Radio-Button aktiviert ist
        If rdbGesAdrbDrucken.Checked = True Then
            'Gesamtes Adressbuch drucken
            'Unterer Rand und Y-Position
            sngUntererRand = sngHoehePapier * 10000
            ' The bottom limit above is 10000 times the paper height, so no row of the book comes
            ' near the limit passed to Schreibe_TextMitUmbruch. Y starts at 0, so the final Y is
            ' the height of the whole book.
            sngDefinierterY = 0

            'Einträge drucken
            If TabelleAdressbuch.Rows.Count > 0 Then
                ' Mirrors the whole-book layout of prtDocDruckenAdrBuch_PrintPage: block in two
                ' half-width columns, a one-row gap, category and remarks at full width, and a gap
                ' after the entry.
                For intAdressbuchSchleife = 0 To TabelleAdressbuch.Rows.Count - 1
                    'Erstellung des Weiterblättertext
                    '-----------------------------
                    strInhalt = ""
                    ' The left text uses the same columns 4, 3, 2 and 5 as in printing, read
                    ' directly through the loop variable.
                    If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(4) <> "" Then
                        strInhalt = TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(4) & Chr(10) & Chr(13)
                    End If
                    If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(2) <> "" Or TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(3) <> "" Then

                        'Überprüfung auf leeren Vornamen
                        If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(3) <> "" Then
                            strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(3) & " " & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(2) & Chr(10) & Chr(13)
                        Else
                            strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(2) & Chr(10) & Chr(13)
                        End If
                    End If
                    strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(5)
                    Entferne_ZeilenUmbruch_Matrix(strInhalt, strAufgeteilt)

                    'Datei rechte Seite aufgeteilt in Papierblatt drucken
                    strInhalt = ""
                    ' The same labeled contact rows as in printing, from columns 6 to 10.
                    If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(6) <> "" Then
                        strInhalt = "Tel.: " & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(6)
                    End If
                    If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(7) <> "" Then
                        strInhalt = strInhalt & Chr(10) & Chr(13) & "Fax: " & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(7)
                    End If
                    If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(8) <> "" Then
                        strInhalt = strInhalt & Chr(10) & Chr(13) & "Mobil: " & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(8)
                    End If
                    If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(9) <> "" Then
                        strInhalt = strInhalt & Chr(10) & Chr(13) & "E-Mail: " & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(9)
                    End If
                    If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(10) <> "" Then
                        strInhalt = strInhalt & Chr(10) & Chr(13) & "Internet: " & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(10)
                    End If
                    Entferne_ZeilenUmbruch_Matrix(strInhalt, strAufgeteiltZahlen)

                    ' An entry whose left and right splits are both Nothing adds no height here,
                    ' including its remarks.
                    If IsNothing(strAufgeteilt) = False Or IsNothing(strAufgeteiltZahlen) = False Then
                        intInhaltSchleife = 0
                        sngYLinks = sngDefinierterY
                        sngYRechts = sngDefinierterY
                        intMax = 0
                        If IsNothing(strAufgeteilt) = False Then
                            intMax = UBound(strAufgeteilt)
                        End If
                        If IsNothing(strAufgeteiltZahlen) = False Then
                            If UBound(strAufgeteiltZahlen) > intMax Then intMax = UBound(strAufgeteiltZahlen)
                        End If

                        'Datei aufgeteilt in Papierblatt drucken
                        Do While intInhaltSchleife <= intMax
                            'Text schreiben
                            If IsNothing(strAufgeteilt) = False Then
                                If intInhaltSchleife <= UBound(strAufgeteilt) Then
                                    'Linke Spalten
                                    sngSpalte1Beginn = sngABRand
                                    sngSpalte1Ende = sngBreitePapier / 2
                                    ' Drawing on the measuring Graphics only matters for the row
                                    ' pitch added below. The result flag is never examined here.
                                    Schreibe_TextMitUmbruch(strAufgeteilt(intInhaltSchleife), tmpgrafik, sngSpalte1Beginn, sngSpalte1Ende, sngYLinks, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                                    sngYLinks = sngYLinks + DruckZeilenAbstand * tmpgrafik.MeasureString("X", fntDruckText).Height
                                End If
                            End If

                            'Zahlen schreiben
                            If IsNothing(strAufgeteiltZahlen) = False Then
                                If intInhaltSchleife <= UBound(strAufgeteiltZahlen) Then
                                    sngSpalte2Beginn = sngBreitePapier / 2
                                    sngSpalte2Ende = sngBreitePapier - sngRBRand
                                    Schreibe_TextMitUmbruch(strAufgeteiltZahlen(intInhaltSchleife), tmpgrafik, sngSpalte2Beginn, sngSpalte2Ende, sngYRechts, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                                    sngYRechts = sngYRechts + DruckZeilenAbstand * tmpgrafik.MeasureString("X", fntDruckText).Height
                                End If
                            End If
                            intInhaltSchleife = intInhaltSchleife + 1
                        Loop

                        'Grössere Y-Position übertragen
                        sngDefinierterY = sngYLinks
                        ' The remarks are placed below the longer of the two columns, as in
                        ' printing.
                        If sngYRechts > sngYLinks Then
                            sngDefinierterY = sngYRechts
                        End If
                        sngSpalte1Beginn = sngABRand
                        ' The remarks are measured across both columns up to the right margin, as
                        ' in whole-book printing.
                        sngSpalte1Ende = sngBreitePapier - sngRBRand
                        ' Gap between block and remarks, as in printing.
                        sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * tmpgrafik.MeasureString("X", fntDruckText).Height

                        'Text zusammensetzen
                        strInhalt = ""
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(11) <> "" Then
                                    strInhalt = "Kategorie: " & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(11) & Chr(10) & Chr(13)
                                End If
                                If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(12) <> "" Then
                                    strInhalt = strInhalt & "Bemerkungen: " & Chr(10) & Chr(13)
                                    strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(12) & Chr(10) & Chr(13)
                                End If
                            Case "English"
                                If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(11) <> "" Then
                                    strInhalt = "Category: " & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(11) & Chr(10) & Chr(13)
                                End If
                                If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(12) <> "" Then
                                    strInhalt = strInhalt & "Remarks: " & Chr(10) & Chr(13)
                                    strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(12) & Chr(10) & Chr(13)
                                End If
                            Case Else
                                If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(11) <> "" Then
                                    strInhalt = "Kategorie: " & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(11) & Chr(10) & Chr(13)
                                End If
                                If TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(12) <> "" Then
                                    strInhalt = strInhalt & "Bemerkungen: " & Chr(10) & Chr(13)
                                    strInhalt = strInhalt & TabelleAdressbuch.Rows.Item(intAdressbuchSchleife).Item(12) & Chr(10) & Chr(13)
                                End If
                        End Select
                        ' Category and remarks are built with the same labels and language rule as
                        ' in printing.
                        Entferne_ZeilenUmbruch_Matrix(strInhalt, strAufgeteilt)

                        'Datei rechte Seite aufgeteilt in Papierblatt drucken
                        If Not IsNothing(strAufgeteilt) Then
                            'Datei aufgeteilt in Papierblatt drucken
                            For intInhaltSchleife = 0 To UBound(strAufgeteilt)
                                Schreibe_TextMitUmbruch(strAufgeteilt(intInhaltSchleife), tmpgrafik, sngSpalte1Beginn, sngSpalte1Ende, sngDefinierterY, sngUntererRand, DruckZeilenAbstand, fntDruckText, blnUmbruch, strTransfer)
                                sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * tmpgrafik.MeasureString("X", fntDruckText).Height
                            Next
                        End If
                        ' Gap after each entry. After the loop the total height is divided by the
                        ' paper height minus both margins and one row height, then rounded up. For
                        ' example, 5000 over 1100 - 100 - 100 - 20 = 880 gives 5.68, so 6 pages.
                        sngDefinierterY = sngDefinierterY + DruckZeilenAbstand * tmpgrafik.MeasureString("X", fntDruckText).Height
                    End If
                Next

                'Anzahl Seiten ermitteln
                '#####################################################################################
                'Variablen zuweisen
                intSeiten = CInt(Math.Ceiling((sngDefinierterY / (sngHoehePapier - sngOBRand - sngUBRand - tmpgrafik.MeasureString("X", fntDruckText).Height))))
            End If
        End If
        ' Disposes the measuring Graphics, the PictureBox and the font created for this estimate.
        tmpgrafik.Dispose()
        p.Dispose()
        fntDruckText.Dispose()
        Return intSeiten
    End Function
End Class
