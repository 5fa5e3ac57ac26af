' Lets the user print tasks from FormAufgaben in one of three ways: the entry selected in the open
' tab's grid, the active tasks, or the archived tasks. Loading applies the UI language and
' preselects the single-entry option. The print button names the document, binds it to the print
' dialog and prints only if the matching temporary table has rows. The PrintPage handler builds
' labelled text blocks from table columns and writes them line by line through
' Schreibe_TextMitUmbruch. Static locals in that handler carry the next row index and any
' unprinted text from one page to the next, and the form closes once no further page is requested.
Imports System.Drawing.Printing

Public Class frmAufgabenDrucken

    ''' <summary>
    ''' Applies the language captions first, then makes printing the selected entry the default each
    ''' time the form loads.
    ''' </summary>
    Private Sub frmAufgabenDrucken_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Sprache_Einst_AufgDrucken()

        Me.rdbSelEintrag.Checked = True
        Me.rdbAufgAktiv.Checked = False
        Me.rdbAufgArchiv.Checked = False
    End Sub

    ''' <summary>
    ''' Cancel only closes the form; no print job is started.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Close()
    End Sub

    ''' <summary>
    ''' Chooses which table must be non-empty using the same option and tab tests as the PrintPage
    ''' handler. If that table is empty, no dialog appears, nothing prints and no message is shown.
    ''' Print then raises PrintPage once per page until HasMorePages is False.
    ''' </summary>
    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken.Click
        'Name des Dokumentes festlegen
        Select Case StandardEinstellungen.Sprache
            ' Any language value other than English falls back to the German name, as
            ' Sprache_Einst_AufgDrucken does for the captions.
            Case "Deutsch"
                prtDocDruckenAufgaben.DocumentName = "Aufgaben"
            Case "English"
                prtDocDruckenAufgaben.DocumentName = "Tasks"
            Case Else
                prtDocDruckenAufgaben.DocumentName = "Aufgaben"
        End Select

        ' Binding the document to the dialog makes the printer chosen there apply to
        ' prtDocDruckenAufgaben before Print is called.
        dlgPrintAufgaben.Document = prtDocDruckenAufgaben

        If rdbSelEintrag.Checked = True Then
            ' Tab index 0 means the active-task tab; any other index is treated as the archive,
            ' here and in PrintPage.
            If FormAufgaben.tabAufgaben.SelectedIndex = 0 Then
                If TempTabelleAufgabenAktiv.Rows.Count > 0 Then
                    If dlgPrintAufgaben.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        prtDocDruckenAufgaben.Print()
                    End If
                End If
            Else
                If TempTabelleAufgabenArchiv.Rows.Count > 0 Then
                    If dlgPrintAufgaben.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        prtDocDruckenAufgaben.Print()
                    End If
                End If
            End If
        ElseIf rdbAufgAktiv.Checked = True Then
            If TempTabelleAufgabenAktiv.Rows.Count > 0 Then
                If dlgPrintAufgaben.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    prtDocDruckenAufgaben.Print()
                End If
            End If
        Else
            If TempTabelleAufgabenArchiv.Rows.Count > 0 Then
                If dlgPrintAufgaben.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    prtDocDruckenAufgaben.Print()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the captions of the form and its five controls from StandardEinstellungen.Sprache. Only
    ''' "Deutsch" and "English" are matched exactly, and every other value gets the German captions.
    ''' </summary>
    Private Sub Sprache_Einst_AufgDrucken()
        'Aktuelle Spracheinstellungen auf das Formular anwenden
        'dabei wird die Sprache aus den Einstellungen festgelegt

        Select Case StandardEinstellungen.Sprache
            'Spracheinstellung für Forumlar Aufgaben  - Deutsch
            Case "Deutsch"
                Me.Text = "Drucken..."
                rdbSelEintrag.Text = "Selektierten Eintrag drucken"
                rdbAufgAktiv.Text = "Alle aktuelle Aufgaben drucken"
                rdbAufgArchiv.Text = "Aufgabenarchiv drucken"
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
            Case "English"
                'Spracheinstellung für Forumlar Aufgaben  - English
                Me.Text = "Print..."
                rdbSelEintrag.Text = "Print selected entry"
                rdbAufgAktiv.Text = "Print all current tasks"
                rdbAufgArchiv.Text = "Print task-archive"
                cmdAbbrechen.Text = "Cancel"
                cmdDrucken.Text = "Print"
            Case Else
                Me.Text = "Drucken..."
                rdbSelEintrag.Text = "Selektierten Eintrag drucken"
                rdbAufgAktiv.Text = "Alle aktuelle Aufgaben drucken"
                rdbAufgArchiv.Text = "Aufgabenarchiv drucken"
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
        End Select
    End Sub


    ''' <summary>
    ''' Runs once per page. Each call recomputes page geometry and labels, then either prints the
    ''' single selected task or continues the task list from the static SelEintrag. A page ends when
    ''' Schreibe_TextMitUmbruch reports an unfinished line, or when the next line would start at or
    ''' below sUntererPos. The lines still to print then go into Uberlauf, and HasMorePages is set
    ''' True before returning.
    ''' </summary>
    Private Sub prtDocDruckenAufgaben_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prtDocDruckenAufgaben.PrintPage
        ' Static, so it keeps the row index of the next task to print between PrintPage calls on
        ' this form. It starts at 0, and the selected-entry path overwrites it with -1 or the row
        ' it finds.
        Static SelEintrag As Integer
        Dim sPapierbreite As Single
        Dim sPapierhoehe As Single
        Dim sRandOben As Single
        Dim sRandUnten As Single
        Dim sRandLinks As Single
        Dim sRandRechts As Single
        Dim sOberePosition As Single
        Dim sUntererPos As Single
        Dim sLinkerRand As Single
        Dim sRechterRand As Single
        Dim sDruckschrift As Font
        Dim i As Integer
        Dim j As Integer
        Dim sDruckText As String = ""
        Dim Umbruch As Boolean
        ' Static text still to be printed, as Lf/Cr-separated lines; the next page prints it
        ' before anything else.
        Static Uberlauf As String
        Static iDokumentSeite As Integer
        ' Passed to Entferne_ZeilenUmbruch_Matrix with each text block; its elements afterwards
        ' are written one per printed line.
        Dim Zeilen(0) As String
        ' Label slots: 0 created, 1 due, 2 subject, 3 description heading, 4 completed (archive
        ' blocks only).
        Dim DruckBezeichnung(4) As String
        Dim iCount As Integer

        'Vaiablen Initialisieren
        sDruckschrift = New System.Drawing.Font(StandardEinstellungen.SchriftArtText, StandardEinstellungen.SchriftGradText)

        'Papierbreite und Papierhöhe festlegen
        sPapierbreite = prtDocDruckenAufgaben.PrinterSettings.DefaultPageSettings.PaperSize.Width
        ' Paper sizes and margins come in hundredths of an inch, so A4 portrait is reported as 827
        ' by 1169.
        sPapierhoehe = prtDocDruckenAufgaben.PrinterSettings.DefaultPageSettings.PaperSize.Height

        'Ränder des Dokumentes festlegen
        sRandLinks = prtDocDruckenAufgaben.PrinterSettings.DefaultPageSettings.Margins.Left
        sRandRechts = prtDocDruckenAufgaben.PrinterSettings.DefaultPageSettings.Margins.Right
        sRandOben = prtDocDruckenAufgaben.PrinterSettings.DefaultPageSettings.Margins.Top
        sRandUnten = prtDocDruckenAufgaben.PrinterSettings.DefaultPageSettings.Margins.Bottom

        ' sOberePosition is the y coordinate of the next line; it starts at the top margin and
        ' only grows within a page.
        sOberePosition = sRandOben

        ' prüfen ob quer oder hoch
        Call Querformat_Tauschen(prtDocDruckenAufgaben.DefaultPageSettings, sPapierbreite, sPapierhoehe)
        ' The bottom follows the orientation, so it is set after the swap.
        sUntererPos = sPapierhoehe - sRandUnten

        'Festlegen der Spracheinstellung für die Druckbezeichnungen der
        'zu druckenden Items
        Select Case StandardEinstellungen.Sprache
            ' Labels follow the same language rule as the captions, with German for any unmatched
            ' value.
            Case "Deutsch"
                DruckBezeichnung(0) = "Eingestellt am: "
                DruckBezeichnung(1) = "Zu erledigen bis: "
                DruckBezeichnung(2) = "Thema: "
                DruckBezeichnung(3) = "Beschreibung:"
                DruckBezeichnung(4) = "Erledigt am: "
            Case "English"
                DruckBezeichnung(0) = "Created on: "
                DruckBezeichnung(1) = "Due on: "
                DruckBezeichnung(2) = "Subject: "
                DruckBezeichnung(3) = "Description:"
                DruckBezeichnung(4) = "Completed on: "
            Case Else
                DruckBezeichnung(0) = "Eingestellt am: "
                DruckBezeichnung(1) = "Zu erledigen bis: "
                DruckBezeichnung(2) = "Thema: "
                DruckBezeichnung(3) = "Beschreibung:"
                DruckBezeichnung(4) = "Erledigt am: "
        End Select

        ' --- Startindex berechnen
        If rdbSelEintrag.Checked = True Then
            ' -1 stands for "no selected row found", so a value left over from an earlier page or
            ' job is not reused.
            SelEintrag = -1
            ' --- selektierter tab checken
            If FormAufgaben.tabAufgaben.SelectedIndex = 0 Then
                If TempTabelleAufgabenAktiv.Rows.Count > 0 Then
                    ' Walks grid rows in order, bounded by the table's row count, and keeps the
                    ' first selected one. With several rows selected, only the topmost by grid
                    ' position is printed.
                    For i = 0 To TempTabelleAufgabenAktiv.Rows.Count - 1
                        If FormAufgaben.grdAufgabenAktiv.Rows.Item(i).Selected = True Then
                            SelEintrag = i
                            Exit For
                        End If
                    Next
                End If
                If SelEintrag > -1 Then
                    ' ErmTabellenIndex receives the grid position together with the grid and its
                    ' table, and its result is used below as the row index into the table.
                    SelEintrag = ErmTabellenIndex(SelEintrag, FormAufgaben.grdAufgabenAktiv, TempTabelleAufgabenAktiv)
                End If
            Else
                If TempTabelleAufgabenArchiv.Rows.Count > 0 Then
                    For i = 0 To TempTabelleAufgabenArchiv.Rows.Count - 1
                        If FormAufgaben.grdAufgabenArchiv.Rows.Item(i).Selected = True Then
                            SelEintrag = i
                            Exit For
                        End If
                    Next
                End If
                If SelEintrag > -1 Then
                    SelEintrag = ErmTabellenIndex(SelEintrag, FormAufgaben.grdAufgabenArchiv, TempTabelleAufgabenArchiv)
                End If
            End If

            sLinkerRand = sRandLinks
            ' The writable width runs from the left margin to the paper width minus the right
            ' margin; with a width of 827 and margins of 100, text runs from 100 to 727.
            sRechterRand = sPapierbreite - sRandRechts
            ' einzelnen Eintrag drucken
            If SelEintrag > -1 Then
                If FormAufgaben.tabAufgaben.SelectedIndex = 0 Then
                    ' Builds a five-line block: created (column 1), due (column 5), subject
                    ' (column 2), the description heading, then the description (column 3). Each
                    ' line ends in Lf followed by Cr.
                    sDruckText = DruckBezeichnung(0) & TempTabelleAufgabenAktiv.Rows(SelEintrag)(1) & ControlChars.Lf & ControlChars.Cr
                    sDruckText = sDruckText & DruckBezeichnung(1) & TempTabelleAufgabenAktiv.Rows(SelEintrag)(5) & ControlChars.Lf & ControlChars.Cr
                    sDruckText = sDruckText & DruckBezeichnung(2) & TempTabelleAufgabenAktiv.Rows(SelEintrag)(2) & ControlChars.Lf & ControlChars.Cr
                    sDruckText = sDruckText & DruckBezeichnung(3) & ControlChars.Lf & ControlChars.Cr
                    sDruckText = sDruckText & TempTabelleAufgabenAktiv.Rows(SelEintrag)(3) & ControlChars.Lf & ControlChars.Cr
                Else
                    ' Archive blocks have six lines, with the completed-on date from column 6
                    ' inserted after the due date.
                    sDruckText = DruckBezeichnung(0) & TempTabelleAufgabenArchiv.Rows(SelEintrag)(1) & ControlChars.Lf & ControlChars.Cr
                    sDruckText = sDruckText & DruckBezeichnung(1) & TempTabelleAufgabenArchiv.Rows(SelEintrag)(5) & ControlChars.Lf & ControlChars.Cr
                    sDruckText = sDruckText & DruckBezeichnung(4) & TempTabelleAufgabenArchiv.Rows(SelEintrag)(6) & ControlChars.Lf & ControlChars.Cr
                    sDruckText = sDruckText & DruckBezeichnung(2) & TempTabelleAufgabenArchiv.Rows(SelEintrag)(2) & ControlChars.Lf & ControlChars.Cr
                    sDruckText = sDruckText & DruckBezeichnung(3) & ControlChars.Lf & ControlChars.Cr
                    sDruckText = sDruckText & TempTabelleAufgabenArchiv.Rows(SelEintrag)(3) & ControlChars.Lf & ControlChars.Cr
                End If
                ' This path prints one page only: it never sets HasMorePages and does not act on
                ' the Umbruch or Uberlauf returned for each line.
                Entferne_ZeilenUmbruch_Matrix(sDruckText, Zeilen)
                If Not IsNothing(Zeilen) Then
                    For i = 0 To UBound(Zeilen)
                        Call Schreibe_TextMitUmbruch(Zeilen(i), e.Graphics, sLinkerRand, sRechterRand, sOberePosition, sUntererPos, DruckZeilenAbstand, sDruckschrift, Umbruch, Uberlauf)
                        ' Moves down by the line spacing times the height of "X" in the print
                        ' font; a spacing of 1.5 with a height of 20 moves down 30 units.
                        sOberePosition = sOberePosition + DruckZeilenAbstand * e.Graphics.MeasureString("X", sDruckschrift).Height
                    Next
                End If
            End If
        Else
            'alle aktuellen Aufgaben drucken
            If rdbAufgAktiv.Checked = True Then

                sLinkerRand = sRandLinks
                sRechterRand = sPapierbreite - sRandRechts

                ' Reached when the previous page broke inside the last task. SelEintrag is already
                ' past the last row, so only the carried text is printed, and this page ends the
                ' document.
                If SelEintrag > TempTabelleAufgabenAktiv.Rows.Count - 1 And Uberlauf <> "" Then
                    sDruckText = Uberlauf
                    Entferne_ZeilenUmbruch_Matrix(sDruckText, Zeilen)
                    If Not IsNothing(Zeilen) Then
                        For i = 0 To UBound(Zeilen)
                            Call Schreibe_TextMitUmbruch(Zeilen(i), e.Graphics, sLinkerRand, sRechterRand, sOberePosition, sUntererPos, DruckZeilenAbstand, sDruckschrift, Umbruch, Uberlauf)
                            sOberePosition = sOberePosition + DruckZeilenAbstand * e.Graphics.MeasureString("X", sDruckschrift).Height
                        Next
                    End If
                Else
                    ' iCount only bounds the loop. The row actually read is SelEintrag, which
                    ' advances at the end of each pass and before every page break, so the next
                    ' page resumes at the following task.
                    For iCount = SelEintrag To TempTabelleAufgabenAktiv.Rows.Count - 1
                        If Uberlauf <> "" Then
                            ' The rest of a task cut off on the previous page goes first, ahead of
                            ' the next task's lines.
                            sDruckText = Uberlauf
                        Else
                            sDruckText = ""
                        End If
                        sDruckText = sDruckText & DruckBezeichnung(0) & TempTabelleAufgabenAktiv.Rows(SelEintrag)(1) & ControlChars.Lf & ControlChars.Cr
                        sDruckText = sDruckText & DruckBezeichnung(1) & TempTabelleAufgabenAktiv.Rows(SelEintrag)(5) & ControlChars.Lf & ControlChars.Cr
                        sDruckText = sDruckText & DruckBezeichnung(2) & TempTabelleAufgabenAktiv.Rows(SelEintrag)(2) & ControlChars.Lf & ControlChars.Cr
                        sDruckText = sDruckText & DruckBezeichnung(3) & ControlChars.Lf & ControlChars.Cr
                        sDruckText = sDruckText & TempTabelleAufgabenAktiv.Rows(SelEintrag)(3) & ControlChars.Lf & ControlChars.Cr
                        Entferne_ZeilenUmbruch_Matrix(sDruckText, Zeilen)
                        If Not IsNothing(Zeilen) Then
                            For i = 0 To UBound(Zeilen)
                                Call Schreibe_TextMitUmbruch(Zeilen(i), e.Graphics, sLinkerRand, sRechterRand, sOberePosition, sUntererPos, DruckZeilenAbstand, sDruckschrift, Umbruch, Uberlauf)
                                ' If Umbruch comes back False, the page ends at this line. Uberlauf
                                ' already holds the unprinted rest of line i, so an Lf/Cr pair and
                                ' only the lines after i are carried over.
                                If Umbruch = False Then
                                    Uberlauf = Uberlauf & ControlChars.Lf & ControlChars.Cr
                                    If UBound(Zeilen) > i Then
                                        For j = i + 1 To UBound(Zeilen)
                                            Uberlauf = Uberlauf & Zeilen(j) & ControlChars.Lf & ControlChars.Cr
                                        Next
                                    End If
                                    ' SelEintrag moves past the task whose rest is now in
                                    ' Uberlauf, so the next page prints that rest, then the
                                    ' following task.
                                    SelEintrag = SelEintrag + 1
                                    iDokumentSeite = iDokumentSeite + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    ' After a line is written in full, the carry-over is cleared.
                                    ' If the next line would start at or below the bottom margin,
                                    ' only the lines after i are carried to the next page. After
                                    ' the last line of the last task no page follows.
                                    Uberlauf = ""
                                    sOberePosition = sOberePosition + DruckZeilenAbstand * e.Graphics.MeasureString("X", sDruckschrift).Height
                                    ' Example with 3 rows: if row 1's last line reaches the
                                    ' bottom, i equals UBound and 1 < 2, so the page breaks with
                                    ' an empty Uberlauf and the next page starts at row 2. On row
                                    ' 2's last line both tests fail and the loop simply ends.
                                    If sOberePosition >= sUntererPos And (i < UBound(Zeilen) Or SelEintrag < TempTabelleAufgabenAktiv.Rows.Count - 1) Then
                                        If UBound(Zeilen) > i Then
                                            For j = i + 1 To UBound(Zeilen)
                                                Uberlauf = Uberlauf & Zeilen(j) & ControlChars.Lf & ControlChars.Cr
                                            Next
                                        End If
                                        SelEintrag = SelEintrag + 1
                                        iDokumentSeite = iDokumentSeite + 1
                                        e.HasMorePages = True
                                        Exit Sub
                                    End If
                                End If
                            Next
                        End If
                        ' The task fit on this page, so the next pass reads the following row.
                        SelEintrag = SelEintrag + 1
                    Next
                End If
                ' The loop ran to its end, so every remaining line fit on this page and no further
                ' page is requested.
                e.HasMorePages = False
            Else
                'drucken Archivaufgaben

                sLinkerRand = sRandLinks
                sRechterRand = sPapierbreite - sRandRechts

                ' Same scheme as the active tasks, but over the archive table with six-line
                ' blocks; the branch prints only carried text when the break fell inside the last
                ' archive task.
                If SelEintrag > TempTabelleAufgabenArchiv.Rows.Count - 1 And Uberlauf <> "" Then
                    sDruckText = Uberlauf
                    Entferne_ZeilenUmbruch_Matrix(sDruckText, Zeilen)
                    If Not IsNothing(Zeilen) Then
                        For i = 0 To UBound(Zeilen)
                            Call Schreibe_TextMitUmbruch(Zeilen(i), e.Graphics, sLinkerRand, sRechterRand, sOberePosition, sUntererPos, DruckZeilenAbstand, sDruckschrift, Umbruch, Uberlauf)
                            sOberePosition = sOberePosition + DruckZeilenAbstand * e.Graphics.MeasureString("X", sDruckschrift).Height
                        Next
                    End If
                Else
                    ' As in the active loop, rows are read through SelEintrag and not through
                    ' iCount.
                    For iCount = SelEintrag To TempTabelleAufgabenArchiv.Rows.Count - 1
                        If Uberlauf <> "" Then
                            sDruckText = Uberlauf
                        Else
                            sDruckText = ""
                        End If
                        ' Column order matches the single archive entry: created, due, completed,
                        ' subject, heading, description.
                        sDruckText = sDruckText & DruckBezeichnung(0) & TempTabelleAufgabenArchiv.Rows(SelEintrag)(1) & ControlChars.Lf & ControlChars.Cr
                        sDruckText = sDruckText & DruckBezeichnung(1) & TempTabelleAufgabenArchiv.Rows(SelEintrag)(5) & ControlChars.Lf & ControlChars.Cr
                        sDruckText = sDruckText & DruckBezeichnung(4) & TempTabelleAufgabenArchiv.Rows(SelEintrag)(6) & ControlChars.Lf & ControlChars.Cr
                        sDruckText = sDruckText & DruckBezeichnung(2) & TempTabelleAufgabenArchiv.Rows(SelEintrag)(2) & ControlChars.Lf & ControlChars.Cr
                        sDruckText = sDruckText & DruckBezeichnung(3) & ControlChars.Lf & ControlChars.Cr
                        sDruckText = sDruckText & TempTabelleAufgabenArchiv.Rows(SelEintrag)(3) & ControlChars.Lf & ControlChars.Cr
                        Entferne_ZeilenUmbruch_Matrix(sDruckText, Zeilen)
                        If Not IsNothing(Zeilen) Then
                            For i = 0 To UBound(Zeilen)
                                Call Schreibe_TextMitUmbruch(Zeilen(i), e.Graphics, sLinkerRand, sRechterRand, sOberePosition, sUntererPos, DruckZeilenAbstand, sDruckschrift, Umbruch, Uberlauf)
                                ' As with active tasks, False ends the page and carries the rest
                                ' of line i and the lines after it onward in Uberlauf.
                                If Umbruch = False Then
                                    Uberlauf = Uberlauf & ControlChars.Lf & ControlChars.Cr
                                    If UBound(Zeilen) > i Then
                                        For j = i + 1 To UBound(Zeilen)
                                            Uberlauf = Uberlauf & Zeilen(j) & ControlChars.Lf & ControlChars.Cr
                                        Next
                                    End If
                                    ' Skips past the split task so its rest in Uberlauf is printed
                                    ' first on the next page.
                                    SelEintrag = SelEintrag + 1
                                    iDokumentSeite = iDokumentSeite + 1
                                    e.HasMorePages = True
                                    Exit Sub
                                Else
                                    Uberlauf = ""
                                    sOberePosition = sOberePosition + DruckZeilenAbstand * e.Graphics.MeasureString("X", sDruckschrift).Height
                                    ' Page-full check after a fully written line. Only lines after
                                    ' i are carried over, and none after the last task's last line.
                                    If sOberePosition >= sUntererPos And (i < UBound(Zeilen) Or SelEintrag < TempTabelleAufgabenArchiv.Rows.Count - 1) Then
                                        If UBound(Zeilen) > i Then
                                            For j = i + 1 To UBound(Zeilen)
                                                Uberlauf = Uberlauf & Zeilen(j) & ControlChars.Lf & ControlChars.Cr
                                            Next
                                        End If
                                        ' Page full after a complete line: the next page starts
                                        ' with the lines after i, or with the next task if none
                                        ' remain.
                                        SelEintrag = SelEintrag + 1
                                        iDokumentSeite = iDokumentSeite + 1
                                        e.HasMorePages = True
                                        Exit Sub
                                    End If
                                End If
                            Next
                        End If
                        ' Archive task finished on this page; move on to the next row.
                        SelEintrag = SelEintrag + 1
                    Next
                End If
                ' All archive lines fit, so the print job ends with this page.
                e.HasMorePages = False
            End If
        End If
        ' Reached only when no further page was requested, so the form closes after the last page.
        ' A page break leaves earlier through Exit Sub, which keeps the form and its static state
        ' for the next PrintPage call.
        Me.Close()
    End Sub

End Class
