''' <summary>
''' Task window. All edits go to TempTabelleAufgabenAktiv and TempTabelleAufgabenArchiv, copies of
''' the stored tables; only cmdOK_Click copies them back, so Abbrechen discards every change.
''' </summary>
Public Class frmAufgaben

    '=========================================
    '==== Ereignisse beim laden des Formulars

    Private Sub frmAufgaben_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Referenz dieser Instanz
        FormAufgaben = Me

        ' Arbeitskopien der Aufgaben erstellen
        TempTabelleAufgabenAktiv = TabelleAufgabenAktiv.Copy
        ' DataTable.Copy duplicates the structure and the rows. Every add and remove below
        ' therefore works on rows of these copies, and TabelleAufgabenAktiv and
        ' TabelleAufgabenArchiv stay as they were until cmdOK_Click. Both copies are taken
        ' together, so a task moved between them stays consistent for the whole session.
        TempTabelleAufgabenArchiv = TabelleAufgabenArchiv.Copy

        '=== Sprache einstellen
        Sprache_Einstellen_Aufgaben()

        ' Tabellenanzeige erneuern
        Erneuern_TabellenAnzeige()

        ' Gespeicherte Sortierung wiederherstellen
        Sortierung_Anwenden(grdAufgabenAktiv, StandardEinstellungen.AufgSortierung, StandardEinstellungen.AufgSortierungRichtung)

    End Sub

    ''' <summary>
    ''' Runs on every close, through OK, Abbrechen or the window frame, so the sort is kept even
    ''' when the task changes are discarded. It passes grdAufgabenAktiv with the same two settings
    ''' that Load hands to Sortierung_Anwenden; the archive grid's sort is not read.
    ''' </summary>
    Private Sub frmAufgaben_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '=== Sortierung des Gridview
        Sortierung_Lesen(grdAufgabenAktiv, StandardEinstellungen.AufgSortierung, StandardEinstellungen.AufgSortierungRichtung)

    End Sub

    ''' <summary>
    ''' The grids are rebuilt after the dialog closes in every case, confirmed or not, and the
    ''' rebuild reads only the working copies.
    ''' </summary>
    Private Sub cmdNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNeu.Click
        ' ================================================
        ' ==== Taste "Neue Aufgabe"
        ' ================================================
        Dim frmAufgabeNeu As New frmAufgabenEintrag

        ' This flag is the one difference from cmdAendern_Click, which opens the same dialog with
        ' it set to False. It has to be set before ShowDialog, because the dialog's Load runs
        ' inside that call.
        AufgabeEintrNeu = True

        ' ShowDialog blocks until the dialog is closed, so the rebuild below runs only after it.
        frmAufgabeNeu.ShowDialog()

        ' Tabellenanzeige erneuern
        Erneuern_TabellenAnzeige()

    End Sub

    ''' <summary>
    ''' Nothing happens when the grid has no current row or the archive tab is shown.
    ''' </summary>
    Private Sub cmdAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAendern.Click
        ' ================================================
        ' ==== Taste "Ändern"
        ' ================================================
        Dim frmAufgabeAendern As New frmAufgabenEintrag

        ' frmAufgabenEintrag reads the current row of grdAufgabenAktiv itself, so only the current tasks can be changed.
        If IsNothing(grdAufgabenAktiv.CurrentRow) = False And tabAufgaben.SelectedIndex = 0 Then

            AufgabeEintrNeu = False

            frmAufgabeAendern.ShowDialog()

            ' Tabellenanzeige erneuern
            Erneuern_TabellenAnzeige()
        End If

    End Sub

    ''' <summary>
    ''' Moves the current active task into the archive. A new archive row gets a fresh ID, the
    ''' task's five data fields and today's date as completion date. Then the active row is removed
    ''' and both grids are rebuilt.
    ''' </summary>
    Private Sub cmdErledigt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdErledigt.Click
        ' ================================================
        ' ==== Taste "Erledigt"
        ' ================================================
        Dim Index_TabArray As Integer
        Dim ArchivZeile As DataRow

        Try
            ' ErmTabellenIndex turns the grid row, whose position can differ from the table once a
            ' header sort has reordered the view, into a row index of TempTabelleAufgabenAktiv.
            ' With no current row, CurrentRow is Nothing and reading Index throws; the Catch maps
            ' this, like any other failure, to -1, so nothing is moved.
            Index_TabArray = ErmTabellenIndex(grdAufgabenAktiv.CurrentRow.Index, grdAufgabenAktiv, TempTabelleAufgabenAktiv)
        Catch ex As Exception
            Index_TabArray = -1
        End Try

        ' Nur eine angezeigte aktuelle Aufgabe wird erledigt
        If Index_TabArray > -1 And tabAufgaben.SelectedIndex = 0 Then
            ' The archive numbers its rows on its own, one above its last ID, like the active list.
            ArchivZeile = TempTabelleAufgabenArchiv.NewRow
            If TempTabelleAufgabenArchiv.Rows.Count > 0 Then
                ' Example: if the last archive row has ID 7, the new row gets 8. The number comes
                ' from column 0 of the last row, not from the largest ID in the table.
                ArchivZeile("ID") = CInt(TempTabelleAufgabenArchiv.Rows(TempTabelleAufgabenArchiv.Rows.Count - 1).Item(0)) + 1
            Else
                ' An empty archive starts at 1.
                ArchivZeile("ID") = 1
            End If
            ' Only the data fields are copied. The task's active ID is not carried over; the
            ' archive row keeps the number set above.
            ArchivZeile("Datum") = TempTabelleAufgabenAktiv.Rows(Index_TabArray)("Datum")
            ArchivZeile("Thema") = TempTabelleAufgabenAktiv.Rows(Index_TabArray)("Thema")
            ArchivZeile("Beschreibung") = TempTabelleAufgabenAktiv.Rows(Index_TabArray)("Beschreibung")
            ArchivZeile("Erinnerung") = TempTabelleAufgabenAktiv.Rows(Index_TabArray)("Erinnerung")
            ArchivZeile("Termin") = TempTabelleAufgabenAktiv.Rows(Index_TabArray)("Termin")
            ' CStr of a Date gives the current culture's short date text; Today carries no time.
            ArchivZeile("DatumErledigt") = CStr(Date.Today)

            ' Aufgabe ins Archiv verschieben
            TempTabelleAufgabenArchiv.Rows.Add(ArchivZeile)
            ' Runs last, after every field of this row has been read. Removing it moves every
            ' later active row down by one index.
            TempTabelleAufgabenAktiv.Rows.RemoveAt(Index_TabArray)

            ' Tabellenanzeige erneuern
            Erneuern_TabellenAnzeige()
        End If

    End Sub

    ''' <summary>
    ''' Deletes every selected row of the tab on view after a single confirmation. The rows go from
    ''' the working copy only, so Abbrechen still brings them back.
    ''' </summary>
    Private Sub cmdLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeschen.Click
        ' ================================================
        ' ==== Taste "Löschen"
        ' ================================================
        Dim Meldung As String
        Dim Grid As DataGridView
        Dim Tabelle As DataTable
        Dim Zeilen As New List(Of DataRow)

        ' Any language value other than "English" gets the German question.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Meldung = "Möchten Sie die selektierten Aufgaben wirklich löschen?"
            Case "English"
                Meldung = "Do you really want to delete the selected tasks?"
            Case Else
                Meldung = "Möchten Sie die selektierten Aufgaben wirklich löschen?"
        End Select

        ' Es wird die Liste der angezeigten Registerkarte bearbeitet
        If tabAufgaben.SelectedIndex = 0 Then
            ' Tab 0 is the active list; any other tab index selects the archive grid and table.
            Grid = grdAufgabenAktiv
            Tabelle = TempTabelleAufgabenAktiv
        Else
            Grid = grdAufgabenArchiv
            Tabelle = TempTabelleAufgabenArchiv
        End If

        ' == Ermitteln der selektierten Zeilen
        For Each GridZeile As DataGridViewRow In Grid.SelectedRows
            ' Each selected grid row is turned into its DataRow first, and all removals come
            ' afterwards. Removing by index during this loop would shift the later indexes: with
            ' table rows 2 and 5 selected, removing row 2 first makes the old row 6 index 5, and
            ' the wrong task would go.
            Dim Index_TabArray As Integer = ErmTabellenIndex(GridZeile.Index, Grid, Tabelle)
            ' Rows that map to -1 are skipped.
            If Index_TabArray > -1 Then Zeilen.Add(Tabelle.Rows(Index_TabArray))
        Next

        ' == Löschen der Einträge
        If Zeilen.Count > 0 Then
            ' The question appears only when at least one row was found; No leaves both tables
            ' untouched.
            If MsgBox(Meldung, MsgBoxStyle.YesNo, MsgTitle) = MsgBoxResult.Yes Then
                For Each Zeile As DataRow In Zeilen
                    ' Rows.Remove takes the DataRow itself, so the order in which the rows were
                    ' selected does not matter.
                    Tabelle.Rows.Remove(Zeile)
                Next
                Erneuern_TabellenAnzeige()
            End If
        End If

    End Sub

    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken.Click
        ' == A new instance each time, so the Static page state of the print routine starts fresh.
        Dim frmAufgDrucken As New frmAufgabenDrucken

        frmAufgDrucken.ShowDialog()

    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim frmAufgExport As New frmAufgabenExport

        ' A fresh modal window each time; the grids are not rebuilt afterwards.
        frmAufgExport.ShowDialog()

    End Sub

    ''' <summary>
    ''' FormClosed still runs and stores the sort of the active grid.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click

        ' == Fenster schließen, die Arbeitskopien werden verworfen
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' == Arbeitskopien übernehmen
        TabelleAufgabenAktiv = TempTabelleAufgabenAktiv.Copy
        ' Copying again instead of assigning the working tables gives the stored tables rows of
        ' their own. A later window that edits its working copies cannot reach them before its own
        ' OK.
        TabelleAufgabenArchiv = TempTabelleAufgabenArchiv.Copy

        ' Close raises FormClosed, which then reads the grid sort.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets the window and button captions only; the grid headers follow the language in
    ''' Erneuern_TabellenAnzeige.
    ''' </summary>
    Private Sub Sprache_Einstellen_Aufgaben()
        '==============================================
        '==== Sprache einstellen gemäß Vorgabe
        '==============================================

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Aufgaben"
                tabAufgaben.TabPages(0).Text = "Aktuelle Aufgaben"
                tabAufgaben.TabPages(1).Text = "Archiv"
                cmdNeu.Text = "Neue Aufgabe"
                cmdAendern.Text = "Ändern"
                cmdErledigt.Text = "Erledigt"
                cmdLoeschen.Text = "Löschen"
                cmdDrucken.Text = "Drucken"
                cmdExport.Text = "Export"
                cmdAbbrechen.Text = "Abbrechen"
            Case "English"
                Me.Text = "Tasks"
                tabAufgaben.TabPages(0).Text = "Current tasks"
                tabAufgaben.TabPages(1).Text = "Archive"
                cmdNeu.Text = "New task"
                cmdAendern.Text = "Change"
                cmdErledigt.Text = "Done"
                cmdLoeschen.Text = "Delete"
                cmdDrucken.Text = "Print"
                cmdExport.Text = "Export"
                cmdAbbrechen.Text = "Cancel"
            ' Any other language value gets the same German captions as "Deutsch".
            Case Else
                Me.Text = "Aufgaben"
                tabAufgaben.TabPages(0).Text = "Aktuelle Aufgaben"
                tabAufgaben.TabPages(1).Text = "Archiv"
                cmdNeu.Text = "Neue Aufgabe"
                cmdAendern.Text = "Ändern"
                cmdErledigt.Text = "Erledigt"
                cmdLoeschen.Text = "Löschen"
                cmdDrucken.Text = "Drucken"
                cmdExport.Text = "Export"
                cmdAbbrechen.Text = "Abbrechen"
        End Select

    End Sub

    '==========================================
    '==== Erneuerung der Anzeigetabellen

    Private Sub Erneuern_TabellenAnzeige()

        ' Rebuilds both grids from the working copies in table order, one grid row per table row.
        ' Active display columns take table columns 0, 1, 2 and 5; the archive adds column 6.
        Dim AufgabeAnzeig As DataRow

        ' New tables on each call, so no column or row from an earlier build remains. The grids
        ' are bound to the views, not directly to the tables.
        TabelleAufgabenAktivAnzeige = New DataTable
        ViewTabelleAufgabenAktivAnzeige = New DataView(TabelleAufgabenAktivAnzeige)
        TabelleAufgabenArchivAnzeige = New DataTable
        ViewTabelleAufgabenArchivAnzeige = New DataView(TabelleAufgabenArchivAnzeige)

        '=== Erstellung der Spalten, die Datumsspalten als Datum, damit sie nach Datum sortieren
        Select Case StandardEinstellungen.Sprache
            Case "English"
                ' The ID column has no type and holds text; a text sort would put 10 before 2.
                TabelleAufgabenAktivAnzeige.Columns.Add("ID-No.")
                TabelleAufgabenAktivAnzeige.Columns.Add("Created on", GetType(Date))
                TabelleAufgabenAktivAnzeige.Columns.Add("Subject")
                TabelleAufgabenAktivAnzeige.Columns.Add("Due on", GetType(Date))
                TabelleAufgabenArchivAnzeige.Columns.Add("ID-No.")
                TabelleAufgabenArchivAnzeige.Columns.Add("Created on", GetType(Date))
                TabelleAufgabenArchivAnzeige.Columns.Add("Subject")
                TabelleAufgabenArchivAnzeige.Columns.Add("Due on", GetType(Date))
                TabelleAufgabenArchivAnzeige.Columns.Add("Completed on", GetType(Date))
            ' Any language except "English" gets German headers. The column positions are the same
            ' in both branches, so the index-based fills below serve either one.
            Case Else
                TabelleAufgabenAktivAnzeige.Columns.Add("ID-Nr.")
                TabelleAufgabenAktivAnzeige.Columns.Add("Eingestellt am", GetType(Date))
                TabelleAufgabenAktivAnzeige.Columns.Add("Thema")
                TabelleAufgabenAktivAnzeige.Columns.Add("Zu erledigen bis", GetType(Date))
                TabelleAufgabenArchivAnzeige.Columns.Add("ID-Nr.")
                TabelleAufgabenArchivAnzeige.Columns.Add("Eingestellt am", GetType(Date))
                TabelleAufgabenArchivAnzeige.Columns.Add("Thema")
                TabelleAufgabenArchivAnzeige.Columns.Add("Zu erledigen bis", GetType(Date))
                TabelleAufgabenArchivAnzeige.Columns.Add("Erledigt am", GetType(Date))
        End Select

        ' Grid row i starts as table row i. Once a header sort reorders the view the two differ,
        ' which is why the handlers map rows through ErmTabellenIndex.
        For i As Integer = 0 To TempTabelleAufgabenAktiv.Rows.Count - 1
            AufgabeAnzeig = TabelleAufgabenAktivAnzeige.NewRow()
            AufgabeAnzeig(0) = TempTabelleAufgabenAktiv.Rows(i)(0)
            AufgabeAnzeig(1) = TempTabelleAufgabenAktiv.Rows(i)(1)
            AufgabeAnzeig(2) = TempTabelleAufgabenAktiv.Rows(i)(2)
            ' Table column 5 fills the due-date column; table columns 3 and 4 are not shown.
            AufgabeAnzeig(3) = TempTabelleAufgabenAktiv.Rows(i)(5)
            TabelleAufgabenAktivAnzeige.Rows.Add(AufgabeAnzeig)
        Next i

        For i As Integer = 0 To TempTabelleAufgabenArchiv.Rows.Count - 1
            AufgabeAnzeig = TabelleAufgabenArchivAnzeige.NewRow()
            AufgabeAnzeig(0) = TempTabelleAufgabenArchiv.Rows(i)(0)
            AufgabeAnzeig(1) = TempTabelleAufgabenArchiv.Rows(i)(1)
            AufgabeAnzeig(2) = TempTabelleAufgabenArchiv.Rows(i)(2)
            AufgabeAnzeig(3) = TempTabelleAufgabenArchiv.Rows(i)(5)
            ' Column 6 is read only from the archive and fills its completion-date column.
            AufgabeAnzeig(4) = TempTabelleAufgabenArchiv.Rows(i)(6)
            TabelleAufgabenArchivAnzeige.Rows.Add(AufgabeAnzeig)
        Next i

        ' A new data source regenerates the grid columns, so the sort mode is set again each time.
        grdAufgabenAktiv.DataSource = ViewTabelleAufgabenAktivAnzeige
        grdAufgabenAktiv.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        grdAufgabenArchiv.DataSource = ViewTabelleAufgabenArchivAnzeige
        grdAufgabenArchiv.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

    End Sub

End Class
