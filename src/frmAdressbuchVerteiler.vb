' Lets the user edit distribution lists (Vert entries with a Name and an IDNummern array) against
' the shared address book TabelleAdressbuch, using two grids: the left one shows addresses not in
' the list, the right one the list's members. On load the shared Verteiler array is deep-copied
' into TempVerteiler; the buttons edit only that copy, cmdOK copies it back through
' Swap_Verteiler, and cmdAbbrechen closes without copying. Einstellen_Fenster_AdressbuchVerteiler
' rebuilds the working tables TabelleLinks and TabelleRechts from the address book and the
' selected list. Erneuern_TabellenVerteiler then copies those tables into fresh display tables
' that are bound to the grids. Captions, grid headers and messages branch on
' StandardEinstellungen.Sprache, and any value other than English falls back to German.
Option Strict Off
Option Explicit On
Public Class frmAdressbuchVerteiler

    'Private Property für Form: Adressbuch, Sub: Verteiler
    Private TabelleLinks As New DataTable
    ''' <summary>
    ''' Display copies of the working tables. Erneuern_TabellenVerteiler replaces both tables and
    ''' their DataViews on every refresh, so the instances created here are replaced at the first
    ''' refresh.
    ''' </summary>
    Private TabelleLinksAnzeige As New DataTable
    Private ViewTabelleLinksAnzeige As New DataView(TabelleLinksAnzeige)
    ''' <summary>
    ''' Working table of the current list's members. Its column 0 values are what gets written into
    ''' IDNummern.
    ''' </summary>
    Private TabelleRechts As New DataTable
    Private TabelleRechtsAnzeige As New DataTable
    Private ViewTabelleRechtsAnzeige As New DataView(TabelleRechtsAnzeige)
    ''' <summary>
    ''' Working copy of the shared Verteiler array. Every edit in this form goes here, and it
    ''' reaches Verteiler only in cmdOK_Click.
    ''' </summary>
    Private TempVerteiler() As Vert
    '--------------------------------------------------------------------------------

    'Sub: Load Form: Adressbuch
    '--------------------------------------------------------------------------------
    Private Sub frmAdressbuchVerteiler_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Sprache einstellen
        Call Sprache_Einstellen_AdressbuchVerteiler()

        'Radiobutton auf bestehender Verteiler setzen
        rdbBestVert.Checked = True
        rdbNeuerVert.Checked = False
        ' At start only existing-list mode is active, so creating a new list stays disabled until
        ' the user switches to rdbNeuerVert.
        cmdHinzufuegen.Enabled = False

        'Temp Verteiler füllen
        Call Swap_Verteiler(TempVerteiler, Verteiler)

        'Comboboxen zurücksetzen
        'Werte in Comboboxen kopieren
        If Not IsNothing(TempVerteiler) Then
            ' TempVerteiler was just copied from Verteiler, so combo item i is list i. Later code
            ' relies on cmbBestVert.SelectedIndex indexing TempVerteiler directly.
            cmbBestVert.Items.Clear()
            Dim i As Integer
            For i = 0 To UBound(TempVerteiler)
                cmbBestVert.Items.Add(TempVerteiler(i).Name)
            Next i
            ' Selects the first list by its text. The Einstellen call below then loads that list's
            ' members through SelectedIndex.
            cmbBestVert.Text = TempVerteiler(0).Name
        Else
            ' With no lists at all the combo stays empty, and in existing-list mode Einstellen
            ' leaves both grids empty.
            cmbBestVert.Items.Clear()
        End If

        'Fenster einstellen
        Call Einstellen_Fenster_AdressbuchVerteiler()

    End Sub
    '--------------------------------------------------------------------------------

    'Sub: frmAdressbuchVerteiler
    '--------------------------------------------------------------------------------
    Private Sub rdbBestVert_CheckedChanged(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles rdbBestVert.CheckedChanged
        'Radiobutton auf bestehender Verteiler
        If rdbBestVert.Checked = True Then
            ' Delete applies to an existing list and cmdHinzufuegen to a new one, so exactly one
            ' of the two is enabled. The following Einstellen call rebuilds both grids, which
            ' discards rows moved in new-list mode but not yet saved.
            cmdHinzufuegen.Enabled = False
            cmdLoeschen.Enabled = True
        Else
            cmdHinzufuegen.Enabled = True
            cmdLoeschen.Enabled = False
        End If
        Call Einstellen_Fenster_AdressbuchVerteiler()
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub rdbNeuerVert_CheckedChanged(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles rdbNeuerVert.CheckedChanged
        'Radiobutton auf neuer Verteiler
        If rdbBestVert.Checked = True Then
            ' Tests rdbBestVert just like the other handler does, so whichever handler runs, the
            ' buttons end up in the same state.
            cmdHinzufuegen.Enabled = False
            cmdLoeschen.Enabled = True
        Else
            cmdHinzufuegen.Enabled = True
            cmdLoeschen.Enabled = False
        End If
        Call Einstellen_Fenster_AdressbuchVerteiler()
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub grdLinks_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdLinks.ColumnHeaderMouseClick
        'Spaltenwert in Index gleich Spaltenposition
        Dim Index As Integer
        Index = e.ColumnIndex

        'Wenn die erste Spalte geklickt wird, sortiere Tabelle nach ID-Nr.
        If Index = 0 Then
            ' Rebuilding the display tables gives the grid a new, unsorted view, so rows show in
            ' working-table order again. Only a click on column 0 does this.
            Call Erneuern_TabellenVerteiler()
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub grdRechts_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdRechts.ColumnHeaderMouseClick
        'Spaltenwert in Index gleich Spaltenposition
        Dim Index As Integer
        Index = e.ColumnIndex

        'Wenn die erste Spalte geklickt wird, sortiere Tabelle nach ID-Nr.
        If Index = 0 Then
            ' Same as for grdLinks; the refresh rebuilds both grids.
            Call Erneuern_TabellenVerteiler()
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub cmbBestVert_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBestVert.SelectedIndexChanged
        'Radiobutton auf bestehender Verteiler
        rdbNeuerVert.Checked = False
        ' Picking a list from the combo forces existing-list mode. Einstellen then reloads both
        ' grids for the newly selected index.
        rdbBestVert.Checked = True

        'Einstellen des Fensters
        Call Einstellen_Fenster_AdressbuchVerteiler()
    End Sub
    '--------------------------------------------------------------------------------

    'Sub: Click Form: Adressbuch
    '--------------------------------------------------------------------------------
    Private Sub cmdHinzu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinzu.Click
        'Temp Welches Element wurde im Adressen-Grid selektiert (false)
        Dim ElementeIsSelected() As Integer

        'Wenn Elemente in linker Tabelle sind, dann prüfe Zeilen im Adressgrid links
        If TabelleLinks.Rows.Count > 0 Then
            'Temp Welches Element wurde selektiert + ID (true)
            Dim TempCounter, TempTabellenIndex As Integer

            'Erstelle Tabelle und neue Zeile
            Dim TempZeileRechts As DataRow
            Dim TempZeileLinks As DataRow


            'Suche nach ausgewählten Zeilen
            For TempCounter = 0 To (TabelleLinks.Rows.Count - 1)
                ' Collects the selected grid positions in ascending order. The loop bound is the
                ' table's row count, which matches the grid's because the grid shows a copy of
                ' TabelleLinks made at the last refresh.
                If grdLinks.Rows(TempCounter).Selected = True Then
                    If IsNothing(ElementeIsSelected) Then
                        ' ElementeIsSelected stays Nothing when no row is selected, which skips
                        ' the move below.
                        ReDim ElementeIsSelected(0)
                    Else
                        ReDim Preserve ElementeIsSelected(UBound(ElementeIsSelected) + 1)
                    End If
                    ElementeIsSelected(UBound(ElementeIsSelected)) = TempCounter
                End If
            Next

            'Verschiebe selektierte Zeilen von linker Tabelle nach rechter Tabelle
            If Not IsNothing(ElementeIsSelected) Then
                For TempCounter = 0 To UBound(ElementeIsSelected)
                    Try
                        'Erstelle Zeile Links und Rechts & Element
                        TempTabellenIndex = ErmTabellenIndex(ElementeIsSelected(TempCounter), grdLinks, TabelleLinks)
                        TempZeileLinks = TabelleLinks.Rows(TempTabellenIndex)
                        TempZeileRechts = TabelleRechts.NewRow
                        ' All five columns are copied by position, so TabelleLinks and
                        ' TabelleRechts must keep the same column order.
                        TempZeileRechts(0) = TempZeileLinks(0)
                        TempZeileRechts(1) = TempZeileLinks(1)
                        TempZeileRechts(2) = TempZeileLinks(2)
                        TempZeileRechts(3) = TempZeileLinks(3)
                        TempZeileRechts(4) = TempZeileLinks(4)

                        'Entferne Element von linker Tabelle
                        TabelleLinks.Rows.Remove(TempZeileLinks)

                        'Verschiebe Element auf rechte Tabelle
                        TabelleRechts.Rows.Add(TempZeileRechts)
                    Catch Fehler As Exception
                        ' Any exception ends the whole move loop. Rows already moved stay on the
                        ' right and the rest stay on the left.
                        Exit For
                    End Try
                Next
            End If

            'Adressbuch anzeigen
            Call Erneuern_TabellenVerteiler()

            'Daten im neuen Verteiler speichern
            If rdbBestVert.Checked = True Then
                ' In existing-list mode the list's IDNummern is rewritten from the right table
                ' after each move, in right-table order, so TempVerteiler matches the grid. In
                ' new-list mode the IDs are stored only by cmdHinzufuegen or cmdOK.
                Dim i, Verteilerindex As Integer
                Verteilerindex = cmbBestVert.SelectedIndex
                If TabelleRechts.Rows.Count > 0 Then
                    For i = 0 To (TabelleRechts.Rows.Count - 1)
                        If i = 0 Then
                            ' Example: right rows with IDs 4, 7, 9 give IDNummern = {4, 7, 9}. At
                            ' i = 0 the array is ReDim'd to one slot, and ReDim Preserve grows it
                            ' by one for i = 1 and again for i = 2.
                            ReDim TempVerteiler(Verteilerindex).IDNummern(0)
                        Else
                            ReDim Preserve TempVerteiler(Verteilerindex).IDNummern(i)
                        End If
                        TempVerteiler(Verteilerindex).IDNummern(i) = TabelleRechts.Rows(i)(0)
                    Next
                Else
                    ' An empty right table leaves the list in TempVerteiler with no members.
                    ' cmdOK_Click then offers to delete it.
                    TempVerteiler(Verteilerindex).IDNummern = Nothing
                End If
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub cmdEntfernen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntfernen.Click
        'Temp Welches Element wurde im Adressen-Grid selektiert (false)
        Dim ElementeIsSelected() As Integer

        'Wenn Elemente in rechter Tabelle sind, dann prüfe Zeilen im Adressgrid rechts
        If TabelleRechts.Rows.Count > 0 Then
            'Temp Welches Element wurde selektiert + ID (true)
            Dim TempCounter, TempTabellenIndex As Integer

            'Erstelle Zeilen
            Dim TempZeileRechts As DataRow

            'Suche nach ausgewählten Zeilen
            For TempCounter = 0 To (TabelleRechts.Rows.Count - 1)
                ' Same ascending collection of selected positions as in cmdHinzu_Click, here over
                ' grdRechts.
                If grdRechts.Rows(TempCounter).Selected = True Then
                    If IsNothing(ElementeIsSelected) Then
                        ReDim ElementeIsSelected(0)
                    Else
                        ReDim Preserve ElementeIsSelected(UBound(ElementeIsSelected) + 1)
                    End If
                    ElementeIsSelected(UBound(ElementeIsSelected)) = TempCounter
                End If
            Next

            'Entferne Element von rechter Tabelle
            If Not IsNothing(ElementeIsSelected) Then
                For TempCounter = 0 To UBound(ElementeIsSelected)
                    Try
                        'Erstelle Zeile Rechts
                        TempTabellenIndex = ErmTabellenIndex(ElementeIsSelected(TempCounter), grdRechts, TabelleRechts)
                        TempZeileRechts = TabelleRechts.Rows(TempTabellenIndex)

                        'Entferne Element rechts
                        TabelleRechts.Rows.Remove(TempZeileRechts)
                    Catch Fehler As Exception
                        ' An exception ends the removal loop, and rows removed so far stay
                        ' removed.
                        Exit For
                    End Try
                Next

                'Temp Tabelle incl. ev. gelöschtem Eintrag links übertragen
                TabelleLinks = New DataTable
                TabelleLinks.Columns.Add("ID-Nr.")
                TabelleLinks.Columns.Add("Kategorie")
                TabelleLinks.Columns.Add("Name")
                TabelleLinks.Columns.Add("Vorname")
                TabelleLinks.Columns.Add("E-Mail")
                If TabelleAdressbuch.Rows.Count > 0 Then
                    For TempCounter = 0 To (TabelleAdressbuch.Rows.Count - 1)
                        Dim TempTabellenZeile As DataRow = TabelleLinks.NewRow
                        TempTabellenZeile(0) = TabelleAdressbuch.Rows(TempCounter)(0)
                        ' Address-book column 11 goes into the second column, the same mapping
                        ' Einstellen_Fenster_AdressbuchVerteiler uses.
                        TempTabellenZeile(1) = TabelleAdressbuch.Rows(TempCounter)(11)
                        TempTabellenZeile(2) = TabelleAdressbuch.Rows(TempCounter)(2)
                        TempTabellenZeile(3) = TabelleAdressbuch.Rows(TempCounter)(3)
                        TempTabellenZeile(4) = TabelleAdressbuch.Rows(TempCounter)(9)
                        TabelleLinks.Rows.Add(TempTabellenZeile)
                    Next

                    'Entferne die Einträge der rechten Tabelle aus der linken Tabelle
                    For TempCounter = 0 To (TabelleRechts.Rows.Count - 1)
                        Try
                            ' TempCounter2 stays -1 when no left row has the ID. In that case
                            ' Rows(-1) throws, and the Catch ends this loop for all remaining
                            ' right rows.
                            Dim TempCounter2 As Integer = -1
                            Dim TempRow As DataRow
                            For TempCounter3 = 0 To (TabelleLinks.Rows.Count - 1)
                                If TabelleRechts.Rows(TempCounter)(0) = TabelleLinks.Rows(TempCounter3)(0) Then
                                    TempCounter2 = TempCounter3
                                    Exit For
                                End If
                            Next
                            TempRow = TabelleLinks.Rows(TempCounter2)
                            TabelleLinks.Rows.Remove(TempRow)
                        Catch Fehler As Exception
                            Exit For
                        End Try
                    Next

                End If
            End If

            'Adressbuch anzeigen
            Call Erneuern_TabellenVerteiler()

            'Daten im geöffneten Verteiler speichern
            If rdbBestVert.Checked = True Then
                ' Same write-back of right-table IDs into the open list as in cmdHinzu_Click.
                Dim i, Verteilerindex As Integer
                Verteilerindex = cmbBestVert.SelectedIndex
                If TabelleRechts.Rows.Count > 0 Then
                    For i = 0 To (TabelleRechts.Rows.Count - 1)
                        If i = 0 Then
                            ReDim TempVerteiler(Verteilerindex).IDNummern(0)
                        Else
                            ReDim Preserve TempVerteiler(Verteilerindex).IDNummern(i)
                        End If
                        TempVerteiler(Verteilerindex).IDNummern(i) = TabelleRechts.Rows(i)(0)
                    Next
                Else
                    TempVerteiler(Verteilerindex).IDNummern = Nothing
                End If
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub cmdLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeschen.Click
        'Wenn ein Verteiler gewählt ist
        If Not cmbBestVert.Text = "" Then
            'Lösche Verteiler
            Call Entferne_Verteiler(cmbBestVert.SelectedIndex, TempVerteiler)

            'Werte in Comboboxen wieder kopieren
            If Not IsNothing(TempVerteiler) Then
                ' Entferne_Verteiler has changed TempVerteiler, so the combo is refilled from it
                ' to keep item positions equal to array indices, and the first remaining list is
                ' selected. Verteiler itself is unchanged until OK.
                cmbBestVert.Items.Clear()
                Dim i As Integer
                For i = 0 To UBound(TempVerteiler)
                    cmbBestVert.Items.Add(TempVerteiler(i).Name)
                Next i
                cmbBestVert.Text = TempVerteiler(0).Name
            Else
                ' If TempVerteiler is Nothing afterwards, the combo is left empty.
                cmbBestVert.Items.Clear()
            End If

            'Fenster einstellen
            Call Einstellen_Fenster_AdressbuchVerteiler()
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub cmdHinzufuegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinzufuegen.Click
        'Fehlermeldung neuer Verteiler keine Werte bzw. kein Name
        If TabelleRechts.Rows.Count = 0 Then
            ' A list is created only when it has at least one member on the right and a non-empty
            ' name. Names are not compared with existing lists, so duplicates are accepted.
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    MsgBox("Bitte wählen Sie mindestens ein Mitglied für den neuen Verteiler aus!", , MsgTitle)
                Case "English"
                    MsgBox("Please add at least one member to the new group!", , MsgTitle)
                Case Else
                    MsgBox("Bitte wählen Sie mindestens ein Mitglied für den neuen Verteiler aus!", , MsgTitle)
            End Select
        ElseIf txtNeuerVert.Text = "" Then
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    MsgBox("Bitte geben Sie einen Namen für den neuen Verteiler ein!", , MsgTitle)
                Case "English"
                    MsgBox("Please enter a name for the new group!", , MsgTitle)
                Case Else
                    MsgBox("Bitte geben Sie einen Namen für den neuen Verteiler ein!", , MsgTitle)
            End Select
            txtNeuerVert.Focus()
        Else
            'Erstelle Verteilerposition in Temp Verteiler
            If IsNothing(TempVerteiler) Then
                ' The new list is appended at the end of TempVerteiler, which grows by one slot or
                ' is created with one slot when there are no lists yet.
                ReDim TempVerteiler(0)
            Else
                ReDim Preserve TempVerteiler(UBound(TempVerteiler) + 1)
            End If

            'Trage Namen des Verteilers und Werte in Verteiler ein
            TempVerteiler(UBound(TempVerteiler)).Name = txtNeuerVert.Text
            Dim i As Integer
            For i = 0 To (TabelleRechts.Rows.Count - 1)
                If i = 0 Then
                    ' IDNummern is built from right-table column 0 in row order, as in
                    ' cmdHinzu_Click.
                    ReDim TempVerteiler(UBound(TempVerteiler)).IDNummern(0)
                Else
                    ReDim Preserve TempVerteiler(UBound(TempVerteiler)).IDNummern(i)
                End If
                TempVerteiler(UBound(TempVerteiler)).IDNummern(i) = TabelleRechts.Rows(i)(0)
            Next

            'Werte in Combobox kopieren
            If Not IsNothing(TempVerteiler) Then
                ' The combo is refilled so item positions match TempVerteiler indices again. The
                ' selection returns to the first list, not the new one.
                cmbBestVert.Items.Clear()
                Dim TempCounter As Integer
                For TempCounter = 0 To UBound(TempVerteiler)
                    cmbBestVert.Items.Add(TempVerteiler(TempCounter).Name)
                Next TempCounter
                cmbBestVert.Text = TempVerteiler(0).Name
            Else
                cmbBestVert.Items.Clear()
            End If

            'Setze Radiobutton auf neuer Verteiler
            rdbNeuerVert.Checked = True
            ' Also called directly: if rdbNeuerVert was already checked, setting it again raises
            ' no CheckedChanged, and the button states would not be set.
            Call rdbNeuerVert_CheckedChanged(sender, e)

            'Parameter zurücksetzen
            txtNeuerVert.Text = ""
            ' With the name cleared, the following Einstellen call runs in new-list mode. It puts
            ' the full address book on the left and leaves the right side empty, ready for another
            ' new list.
            txtNeuerVert.Focus()

            'Fenster einstellen
            Call Einstellen_Fenster_AdressbuchVerteiler()
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        'Schliessen des Fensters
        Me.Close()
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'Wenn bestehender Verteiler
        If rdbBestVert.Checked = True Then
            ' In existing-list mode TempVerteiler already holds the right-table members, written
            ' back after each move. A non-empty right table therefore needs only the copy into
            ' Verteiler.
            Dim Antwort As MsgBoxResult
            Dim AktVert As Integer
            AktVert = cmbBestVert.SelectedIndex

            'Wenn Mitglieder im Verteiler, verschiebe Temp Kopie ins Original
            If TabelleRechts.Rows.Count > 0 Then
                Call Swap_Verteiler(Verteiler, TempVerteiler)
                Me.Close()
            Else
                'Wenn Name im Combo, lösche leeren Verteiler aus dem Array
                If Not cmbBestVert.Text = "" Then
                    ' An empty list must be confirmed. OK removes it from TempVerteiler before the
                    ' copy, and Cancel keeps the form open with nothing saved.
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            Antwort = MsgBox("Der aktuelle Verteiler enthält keine Mitglieder und wird deshalb automatisch gelöscht!", MsgBoxStyle.OkCancel, MsgTitle)
                        Case "English"
                            Antwort = MsgBox("The current group does not contain any members and will therefore be removed!", MsgBoxStyle.OkCancel, MsgTitle)
                        Case Else
                            Antwort = MsgBox("Der aktuelle Verteiler enthält keine Mitglieder und wird deshalb automatisch gelöscht!", MsgBoxStyle.OkCancel, MsgTitle)
                    End Select
                    If Antwort = MsgBoxResult.Cancel Then Exit Sub
                    ' AktVert was read before the message box, so it still refers to the list
                    ' shown in the combo.
                    Call Entferne_Verteiler(AktVert, TempVerteiler)
                    Call Swap_Verteiler(Verteiler, TempVerteiler)
                    Me.Close()
                Else
                    ' An empty combo means there is no list to edit, but the copy still commits
                    ' any deletions made in this session.
                    Call Swap_Verteiler(Verteiler, TempVerteiler)
                    Me.Close()
                End If
            End If

        Else
            'Wenn kein neuer Name vorhanden oder keine Mitglieder im Verteiler, gebe Meldung
            If TabelleRechts.Rows.Count = 0 Or txtNeuerVert.Text = "" Then
                ' In new-list mode, a list with no members or no name is dropped after OK. The
                ' copy into Verteiler still commits other changes made in this session, such as
                ' deletions or lists added with cmdHinzufuegen.
                If TabelleRechts.Rows.Count = 0 Then
                    Dim Antwort As MsgBoxResult
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            Antwort = MsgBox("Der neue Verteiler hat noch keine Mitglieder und wird deshalb nicht gespeichert!", MsgBoxStyle.OkCancel, MsgTitle)
                        Case "English"
                            Antwort = MsgBox("The new group does not have any menbers and will therefore not be saved!", MsgBoxStyle.OkCancel, MsgTitle)
                        Case Else
                            Antwort = MsgBox("Der neue Verteiler hat noch keine Mitglieder und wird deshalb nicht gespeichert!", MsgBoxStyle.OkCancel, MsgTitle)
                    End Select
                    If Antwort = MsgBoxResult.Cancel Then Exit Sub
                    Call Swap_Verteiler(Verteiler, TempVerteiler)
                    Me.Close()
                    Exit Sub
                ElseIf txtNeuerVert.Text = "" Then
                    Dim Antwort As MsgBoxResult
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            Antwort = MsgBox("Der neue Verteiler hat noch keinen Namen und wird deshalb nicht gespeichert!", MsgBoxStyle.OkCancel, MsgTitle)
                        Case "English"
                            Antwort = MsgBox("The new group does not have a name and will therefore not be saved!", MsgBoxStyle.OkCancel, MsgTitle)
                        Case Else
                            Antwort = MsgBox("Der neue Verteiler hat noch keinen Namen und wird deshalb nicht gespeichert!", MsgBoxStyle.OkCancel, MsgTitle)
                    End Select
                    ' Cancel returns focus to the name box so the user can type a name and press
                    ' OK again.
                    If Antwort = MsgBoxResult.Cancel Then
                        txtNeuerVert.Focus()
                        Exit Sub
                    Else
                        Call Swap_Verteiler(Verteiler, TempVerteiler)
                        Me.Close()
                    End If
                End If
            Else
                'Erstelle Verteilerposition in Temp Verteiler
                If IsNothing(TempVerteiler) Then
                    ' A valid new list not yet added with cmdHinzufuegen is appended here the same
                    ' way before the copy. After cmdHinzufuegen the name box and right table are
                    ' reset, so the same list is not appended twice.
                    ReDim TempVerteiler(0)
                Else
                    ReDim Preserve TempVerteiler(UBound(TempVerteiler) + 1)
                End If

                'Trage Namen des Verteilers und Werte in Verteiler ein
                TempVerteiler(UBound(TempVerteiler)).Name = txtNeuerVert.Text
                Dim i As Integer
                For i = 0 To (TabelleRechts.Rows.Count - 1)
                    If i = 0 Then
                        ReDim TempVerteiler(UBound(TempVerteiler)).IDNummern(0)
                    Else
                        ReDim Preserve TempVerteiler(UBound(TempVerteiler)).IDNummern(i)
                    End If
                    TempVerteiler(UBound(TempVerteiler)).IDNummern(i) = TabelleRechts.Rows(i)(0)
                Next
                Call Swap_Verteiler(Verteiler, TempVerteiler)
                Me.Close()
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------------

    'Sub: Fensterfunktionen
    '--------------------------------------------------------------------------------
    Private Sub Sprache_Einstellen_AdressbuchVerteiler()
        ' Sets the window title and the captions of the radio buttons and the Delete, Add and
        ' Cancel buttons. Any value other than English falls back to German.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Text = "Verteiler verwalten"
                rdbBestVert.Text = "Bestehende Verteiler"
                rdbNeuerVert.Text = "Neuer Verteiler"
                cmdLoeschen.Text = "Löschen"
                cmdHinzufuegen.Text = "Hinzufügen"
                cmdAbbrechen.Text = "Abbrechen"
            Case "English"
                Text = "Manage groups"
                rdbBestVert.Text = "Current groups"
                rdbNeuerVert.Text = "New groups"
                cmdLoeschen.Text = "Remove"
                cmdHinzufuegen.Text = "Add"
                cmdAbbrechen.Text = "Cancel"
            Case Else
                Text = "Verteiler verwalten"
                rdbBestVert.Text = "Bestehende Verteiler"
                rdbNeuerVert.Text = "Neuer Verteiler"
                cmdLoeschen.Text = "Löschen"
                cmdHinzufuegen.Text = "Hinzufügen"
                cmdAbbrechen.Text = "Abbrechen"
        End Select
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub Einstellen_Fenster_AdressbuchVerteiler()
        'Temp Tabellen reset
        TabelleLinks = New DataTable
        TabelleRechts = New DataTable

        'Spalten hinzufügen in Tabellen
        TabelleLinks.Columns.Add("ID-Nr.")
        TabelleLinks.Columns.Add("Kategorie")
        TabelleLinks.Columns.Add("Name")
        TabelleLinks.Columns.Add("Vorname")
        TabelleLinks.Columns.Add("E-Mail")
        TabelleRechts.Columns.Add("ID-Nr.")
        TabelleRechts.Columns.Add("Kategorie")
        TabelleRechts.Columns.Add("Name")
        TabelleRechts.Columns.Add("Vorname")
        TabelleRechts.Columns.Add("E-Mail")

        'Wenn bestehender Verteiler
        If rdbBestVert.Checked = True Then
            'Wenn kein leerer Combo
            If Not cmbBestVert.Text = "" Then

                'Wenn Temp Verteiler Inhalt hat, bearbeite
                If Not IsNothing(TempVerteiler) Then

                    'Trage Adressen (links) in Tabelle ein dann (rechts)
                    If TabelleAdressbuch.Rows.Count > 0 Then
                        ' The left table first gets every address-book row; members are removed
                        ' from it further down.
                        For i = 0 To (TabelleAdressbuch.Rows.Count - 1)
                            Dim TempTabellenZeile As DataRow = TabelleLinks.NewRow
                            ' Address-book columns map as follows: 0 into the ID column, 11 into
                            ' the second, 2 and 3 into the third and fourth, and 9 into the fifth.
                            TempTabellenZeile(0) = TabelleAdressbuch.Rows(i)(0)
                            TempTabellenZeile(1) = TabelleAdressbuch.Rows(i)(11)
                            TempTabellenZeile(2) = TabelleAdressbuch.Rows(i)(2)
                            TempTabellenZeile(3) = TabelleAdressbuch.Rows(i)(3)
                            TempTabellenZeile(4) = TabelleAdressbuch.Rows(i)(9)
                            TabelleLinks.Rows.Add(TempTabellenZeile)
                        Next
                    End If

                    'Index für gewählten Verteiler und Einträge aus Temp Verteiler in Temp Tabelle eintragen
                    Dim TempCounter As Integer
                    Dim TempVerteilerIndex As Integer
                    ' SelectedIndex picks the list in TempVerteiler, which relies on the combo
                    ' items having been filled in array order.
                    TempVerteilerIndex = cmbBestVert.SelectedIndex
                    If Not IsNothing(TempVerteiler(TempVerteilerIndex).IDNummern) Then
                        'Trage Eintrag in rechte Tabelle ein
                        For TempCounter = 0 To UBound(TempVerteiler(TempVerteilerIndex).IDNummern)

                            ' Right rows follow IDNummern order, not address-book order. An ID
                            ' with no address-book row is skipped, and Exit For takes only the
                            ' first matching row.
                            If TabelleAdressbuch.Rows.Count > 0 Then
                                For i = 0 To (TabelleAdressbuch.Rows.Count - 1)
                                    If TempVerteiler(TempVerteilerIndex).IDNummern(TempCounter) = TabelleAdressbuch.Rows(i)(0) Then
                                        Dim TempTabellenZeile As DataRow = TabelleRechts.NewRow
                                        TempTabellenZeile(0) = TabelleAdressbuch.Rows(i)(0)
                                        TempTabellenZeile(1) = TabelleAdressbuch.Rows(i)(11)
                                        TempTabellenZeile(2) = TabelleAdressbuch.Rows(i)(2)
                                        TempTabellenZeile(3) = TabelleAdressbuch.Rows(i)(3)
                                        TempTabellenZeile(4) = TabelleAdressbuch.Rows(i)(9)
                                        TabelleRechts.Rows.Add(TempTabellenZeile)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next


                        'Entferne Eintrag aus linker Tabelle
                        For TempCounter = 0 To UBound(TempVerteiler(TempVerteilerIndex).IDNummern)
                            ' Each member ID removes at most one left row, the first one with that
                            ' ID.
                            If TabelleLinks.Rows.Count > 0 Then
                                For i = 0 To (TabelleLinks.Rows.Count - 1)
                                    If TempVerteiler(TempVerteilerIndex).IDNummern(TempCounter) = TabelleLinks.Rows(i)(0) Then
                                        Dim TempTabellenZeile As DataRow = TabelleLinks.Rows(i)
                                        TabelleLinks.Rows.Remove(TempTabellenZeile)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                    End If
                End If
            End If

        Else 'Wenn neuer Verteiler

            'Trage komplettes Adressbuch ein
            If TabelleAdressbuch.Rows.Count > 0 Then
                ' New-list mode puts the whole address book on the left and starts the right side
                ' empty.
                For i = 0 To (TabelleAdressbuch.Rows.Count - 1)
                    Dim TempTabellenZeile As DataRow = TabelleLinks.NewRow
                    TempTabellenZeile(0) = TabelleAdressbuch.Rows(i)(0)
                    TempTabellenZeile(1) = TabelleAdressbuch.Rows(i)(11)
                    TempTabellenZeile(2) = TabelleAdressbuch.Rows(i)(2)
                    TempTabellenZeile(3) = TabelleAdressbuch.Rows(i)(3)
                    TempTabellenZeile(4) = TabelleAdressbuch.Rows(i)(9)
                    TabelleLinks.Rows.Add(TempTabellenZeile)
                Next
            End If
        End If

        'Adressbuch anzeigen
        Call Erneuern_TabellenVerteiler()

    End Sub
    '--------------------------------------------------------------------------------

    'Sub: Allgemein
    '--------------------------------------------------------------------------------
    Private Sub Swap_Verteiler(ByRef Verteiler_1() As Vert, ByVal Verteiler_2() As Vert)
        ' Copies Verteiler_2 into the ByRef Verteiler_1 element by element, building new outer and
        ' IDNummern arrays. Example: source lists A {1,2} and B without IDs give a two-slot target
        ' with A {1,2} and B without IDs. A Nothing source makes the target Nothing.
        If Not IsNothing(Verteiler_2) Then
            Dim i, x As Integer
            For i = 0 To UBound(Verteiler_2)
                If i = 0 Then
                    ' ReDim without Preserve at i = 0 drops whatever the target held, so the
                    ' result has exactly the source's length.
                    ReDim Verteiler_1(0)
                Else
                    ReDim Preserve Verteiler_1(i)
                End If
                Verteiler_1(i).Name = Verteiler_2(i).Name
                If Not IsNothing(Verteiler_2(i).IDNummern) Then
                    For x = 0 To UBound(Verteiler_2(i).IDNummern)
                        If x = 0 Then
                            ReDim Verteiler_1(i).IDNummern(0)
                        Else
                            ReDim Preserve Verteiler_1(i).IDNummern(x)
                        End If
                        Verteiler_1(i).IDNummern(x) = Verteiler_2(i).IDNummern(x)
                    Next
                End If
            Next
        Else
            Verteiler_1 = Nothing
        End If
        ' A deleted default group must not leave its index past the end.
        Pruefe_StandardIndizes()
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub Erneuern_TabellenVerteiler()

        'Tabellen anzeige reset
        TabelleLinksAnzeige = New DataTable
        ViewTabelleLinksAnzeige = New DataView(TabelleLinksAnzeige)
        TabelleRechtsAnzeige = New DataTable
        ViewTabelleRechtsAnzeige = New DataView(TabelleRechtsAnzeige)

        'Spalten erstellen
        Select Case StandardEinstellungen.Sprache
            ' Display headers differ by language, while the working tables keep fixed German
            ' names. Rows are copied by position, so only the column order has to match.
            Case "Deutsch"
                TabelleLinksAnzeige.Columns.Add("ID-Nr.")
                TabelleLinksAnzeige.Columns.Add("Kategorie")
                TabelleLinksAnzeige.Columns.Add("Name")
                TabelleLinksAnzeige.Columns.Add("Vorname")
                TabelleLinksAnzeige.Columns.Add("E-Mail")
                TabelleRechtsAnzeige.Columns.Add("ID-Nr.")
                TabelleRechtsAnzeige.Columns.Add("Kategorie")
                TabelleRechtsAnzeige.Columns.Add("Name")
                TabelleRechtsAnzeige.Columns.Add("Vorname")
                TabelleRechtsAnzeige.Columns.Add("E-Mail")
            Case "English"
                TabelleLinksAnzeige.Columns.Add("ID-No.")
                TabelleLinksAnzeige.Columns.Add("Category")
                TabelleLinksAnzeige.Columns.Add("Surname")
                TabelleLinksAnzeige.Columns.Add("Given name")
                TabelleLinksAnzeige.Columns.Add("E-Mail")
                TabelleRechtsAnzeige.Columns.Add("ID-No.")
                TabelleRechtsAnzeige.Columns.Add("Category")
                TabelleRechtsAnzeige.Columns.Add("Surname")
                TabelleRechtsAnzeige.Columns.Add("Given name")
                TabelleRechtsAnzeige.Columns.Add("E-Mail")
            Case Else
                TabelleLinksAnzeige.Columns.Add("ID-Nr.")
                TabelleLinksAnzeige.Columns.Add("Kategorie")
                TabelleLinksAnzeige.Columns.Add("Name")
                TabelleLinksAnzeige.Columns.Add("Vorname")
                TabelleLinksAnzeige.Columns.Add("E-Mail")
                TabelleRechtsAnzeige.Columns.Add("ID-Nr.")
                TabelleRechtsAnzeige.Columns.Add("Kategorie")
                TabelleRechtsAnzeige.Columns.Add("Name")
                TabelleRechtsAnzeige.Columns.Add("Vorname")
                TabelleRechtsAnzeige.Columns.Add("E-Mail")
        End Select

        'Einstellen linke Tabelle
        If TabelleLinks.Rows.Count > 0 Then
            ' Display rows copy the working rows one to one, so grid position i equals
            ' working-table row i until the user sorts the grid.
            For i = 0 To (TabelleLinks.Rows.Count - 1)
                Dim TempTabellenZeile As DataRow = TabelleLinksAnzeige.NewRow
                TempTabellenZeile(0) = TabelleLinks.Rows(i)(0)
                TempTabellenZeile(1) = TabelleLinks.Rows(i)(1)
                TempTabellenZeile(2) = TabelleLinks.Rows(i)(2)
                TempTabellenZeile(3) = TabelleLinks.Rows(i)(3)
                TempTabellenZeile(4) = TabelleLinks.Rows(i)(4)
                TabelleLinksAnzeige.Rows.Add(TempTabellenZeile)
            Next
        End If

        'Einstellen rechte Tabelle
        If TabelleRechts.Rows.Count > 0 Then
            For i = 0 To (TabelleRechts.Rows.Count - 1)
                Dim TempTabellenZeile As DataRow = TabelleRechtsAnzeige.NewRow
                TempTabellenZeile(0) = TabelleRechts.Rows(i)(0)
                TempTabellenZeile(1) = TabelleRechts.Rows(i)(1)
                TempTabellenZeile(2) = TabelleRechts.Rows(i)(2)
                TempTabellenZeile(3) = TabelleRechts.Rows(i)(3)
                TempTabellenZeile(4) = TabelleRechts.Rows(i)(4)
                TabelleRechtsAnzeige.Rows.Add(TempTabellenZeile)
            Next
        End If

        'View verbinden
        grdLinks.DataSource = ViewTabelleLinksAnzeige
        grdRechts.DataSource = ViewTabelleRechtsAnzeige
        ' Widths are set after binding because the grid creates its columns from the bound view.
        ' Only the ID column gets a fixed width of 45.
        grdLinks.Columns.Item(0).Width = 45
        grdRechts.Columns.Item(0).Width = 45

    End Sub
    '--------------------------------------------------------------------------------

End Class
