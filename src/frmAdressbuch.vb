''' <summary>
''' Shows the shared address table TabelleAdressbuch in a grid through a six-column display table
''' that is rebuilt after every change, and copies the selected row's full record into detail
''' labels. The menu and button handlers add, change, delete, import and export entries, and each
''' one that alters the table calls Erneuern_TabellenAnzeige afterwards. Grid positions and table
''' indices are translated through ErmTabellenIndex and ErmGridIndex, and the shared SelAdresse
''' holds the table index of the current selection. The sort column and direction are stored in
''' StandardEinstellungen on close and reapplied on load and after deletion. Every user-visible text
''' is chosen by StandardEinstellungen.Sprache, and any value other than English gets the German
''' texts.
''' </summary>
Public Class frmAdressbuch

    '=========================================
    '==== Ereignisse beim laden des Formulars

    Private Sub frmAdressbuch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Referenz dieser Instanz
        FormAdressBuch = Me

        '=== Sprache einstellen
        Sprache_Einstellen_Adressbuch()

        ' Tabellenanzeige erneuern
        Erneuern_TabellenAnzeige()

        ' A stored column index of 0 means no saved sort, because column 0 (ID) is made unsortable
        ' in Erneuern_TabellenAnzeige and FormClosed writes 0 when no column was sorted. The sort
        ' runs before the selection is restored below, so the row position found by ErmGridIndex
        ' refers to the sorted order.
        If StandardEinstellungen.AdrSortierung > 0 Then
            ' The direction is the DataGridView SortOrder value saved on close, where 1 is
            ' Ascending and 2 is Descending; any value other than 1 sorts descending.
            If StandardEinstellungen.AdrSortierungRichtung = 1 Then
                grdAdressen.Sort(grdAdressen.Columns(StandardEinstellungen.AdrSortierung), System.ComponentModel.ListSortDirection.Ascending)
            Else
                grdAdressen.Sort(grdAdressen.Columns(StandardEinstellungen.AdrSortierung), System.ComponentModel.ListSortDirection.Descending)
            End If
        End If

        ' Index des selektierten Eintrages im Datagrid ermitteln
        Dim GridIndex As Integer

        Try
            ' GridIndex becomes the table index of the current row in the main form's address
            ' grid. If that grid has no current row, CurrentRow is Nothing, and the exception
            ' leaves GridIndex at -1.
            GridIndex = ErmTabellenIndex(FormHaupt.grdAdressBuch.CurrentRow.Index, FormHaupt.grdAdressBuch, TabelleAdressbuch)
        Catch ex As Exception
            GridIndex = -1
        End Try

        ' Selektierten Eintrag im DataGridView selektieren
        If SelAdresse > -1 Then
            ' Restoring runs only when SelAdresse already holds a table index. ErmGridIndex
            ' translates the table index back into this grid's row position, which differs from
            ' the table index once the grid is sorted.
            Dim YNeu As Integer = ErmGridIndex(GridIndex, grdAdressen, TabelleAdressbuch)

            If YNeu > -1 Then

                ' An exception from a row index that no longer exists is swallowed, so the form
                ' still opens, with no row selected.
                Try
                    grdAdressen.Rows(YNeu).Selected = True
                    grdAdressen.CurrentCell = grdAdressen.Item(0, YNeu)
                    ' Calling the selection handler directly fills the detail labels for the
                    ' restored row.
                    Call grdAdressen_SelectionChanged(sender, e)
                Catch ex As Exception

                End Try
            End If
        End If

        '--- Ist dies die Vollversion?
        If StandardEinstellungen.Vollversion <> True Then
            ' Outside the full version the print and serial-letter menus stay disabled, so their
            ' Click handlers cannot be reached.
            mnuDrucken.Enabled = False
            mnuSerienBrief.Enabled = False
        Else
            mnuDrucken.Enabled = True
            mnuSerienBrief.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Saves the grid sort so that frmAdressbuch_Load and cmdLoeschen_Click can reapply it.
    ''' SortedColumn is Nothing when no column is sorted, so reading its Index throws, and the Catch
    ''' stores column 0 with direction 1, which Load treats as no sort. For example, closing after
    ''' sorting the surname column descending stores column 2 with direction 2.
    ''' </summary>
    Private Sub frmAdressbuch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '=== Sortierung des Gridview
        Try
            StandardEinstellungen.AdrSortierung = grdAdressen.SortedColumn.Index
            StandardEinstellungen.AdrSortierungRichtung = grdAdressen.SortOrder
        Catch ex As Exception
            StandardEinstellungen.AdrSortierung = 0
            StandardEinstellungen.AdrSortierungRichtung = 1
        End Try
        ' Mono keeps SortedColumn after the grid is rebuilt unsorted; the view's Sort is empty then.
        If ViewTabelleAdressbuchAnzeige.Sort = "" Then StandardEinstellungen.AdrSortierung = 0

    End Sub

    Private Sub mnuNeuerEintrag_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNeuerEintrag.Click
        ' ================================================
        ' ==== Menü "Neuer Eintrag"
        ' ================================================

        ' == öffnen des Formulars zur Eintragserstellung
        Dim frmAdressBuchNeu As New frmAdressbuchEintrag

        ' AdressBuchEintrNeu is a shared flag that is set before the modal form opens;
        ' cmdAendern_Click sets it to False for the same form, so the flag tells a new entry apart
        ' from a change.
        AdressBuchEintrNeu = True

        ' ShowDialog blocks until the entry form closes, so the rebuild below sees whatever the
        ' form left in TabelleAdressbuch.
        frmAdressBuchNeu.ShowDialog()

        ' Tabellenanzeige erneuern
        Erneuern_TabellenAnzeige()

        ' Grid erneuern
        grdAdressen.Refresh()

    End Sub

    ''' <summary>
    ''' Imports a semicolon-separated file whose first line names the columns. German or English
    ''' header names, the same names that mnuExport_Click writes, decide which field each value
    ''' fills. Unknown headers such as the ID and date columns are ignored, the ID is assigned anew
    ''' and Datum is set to today's date. Rows without a surname are skipped, and each likely
    ''' duplicate needs the user's confirmation.
    ''' </summary>
    Private Sub mnuImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        ' ================================================
        ' ==== Menü "Import"
        ' ================================================
        Dim AdressenDatei As String = ""

        Dim ZerlegteZeile() As String
        Dim ZeilenText As String = ""

        ' ZerlegteZeile2 holds the header fields and ZerlegteZeile the current data line.
        ' Zerlege_CSV_Zeile resizes both by reference, so these ReDims only give the arrays a
        ' defined upper bound before the first call.
        Dim ZerlegteZeile2() As String
        ReDim ZerlegteZeile2(0)
        ReDim ZerlegteZeile(0)

        Dim ArrayGroesse As Integer

        ' The duplicate scan resets this for each row. True means a row with the same name and the
        ' same phone number or e-mail already exists.
        Dim EintrLoeschen As Boolean = False
        ' Keeps the missing-name warning to one message per import, however many rows lack a name.
        Dim AbfrageBereitsAusgegeben As Boolean = False

        ' == Öffnen eines Fensters zum anzeigen der CSV-Dateien
        opnAdressBuch.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' The filter strings use the dialog's description|pattern pairs, and unknown languages
        ' fall back to the German texts.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                opnAdressBuch.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
            Case "English"
                opnAdressBuch.Filter = "CSV Files (*.csv)|*.csv|All Files(*.*)|*.*"
            Case Else
                opnAdressBuch.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
        End Select

        ' Cancelling the dialog ends the handler without touching the table or
        ' AdressBuchAenderung.
        If opnAdressBuch.ShowDialog = Windows.Forms.DialogResult.OK Then

            AdressenDatei = opnAdressBuch.FileName

            Try
                ' The outer Try covers opening the file: a missing or locked file lands in its
                ' Catch, while errors during reading are handled by the inner Try.
                Dim fs As New System.IO.FileStream(AdressenDatei, IO.FileMode.Open, IO.FileAccess.Read)
                Dim sr As New System.IO.StreamReader(fs)
                Try

                    '=== Lesen der Überschrift
                    ZeilenText = sr.ReadLine

                    ' == Auswertung der eingelesenen Zeile
                    If Len(ZeilenText) > 0 Then

                        ' For example, the header 'Surname;Given name;Telephone' yields three
                        ' names at positions 0 to 2, and a data line 'A;B;1' then fills Name with
                        ' A, Vorname with B and Telefon with 1.
                        Call Zerlege_CSV_Zeile(ZerlegteZeile2, ZeilenText)

                        '= Einlesen der Einträge bis zum Ende der Datei
                        While True

                            ZeilenText = sr.ReadLine

                            ' ReadLine returns Nothing at the end of the file, and in Visual Basic
                            ' Nothing compares equal to "", so the loop ends there. An empty line
                            ' inside the file ends reading the same way, and rows after it are not
                            ' imported.
                            If ZeilenText = "" Then Exit While

                            ' == Auswertung der eingelesenen Zeile
                            Call Zerlege_CSV_Zeile(ZerlegteZeile, ZeilenText)

                            ' == Neuen Datensatz erstellen

                            Dim AdressBuchNeu As DataRow = TabelleAdressbuch.NewRow

                            ' == ID-Nummer ermitteln
                            If TabelleAdressbuch.Rows.Count > 0 Then
                                ' The new ID is the last table row's ID plus one, read from column
                                ' 0 and stored as text. For example, if the last row holds ID 57,
                                ' the imported row gets '58', and the next imported row, which is
                                ' now last, gets '59'. Skipped rows are never added, so they use
                                ' up no numbers. An empty table starts at '1'.
                                AdressBuchNeu("ID") = CStr(CInt(TabelleAdressbuch.Rows(TabelleAdressbuch.Rows.Count - 1)(0)) + 1)
                            Else
                                AdressBuchNeu("ID") = "1"
                            End If

                            ' == Daten initialisieren
                            AdressBuchNeu("Datum") = Date.Today
                            ' Every text column is preset to an empty string, so a field that the
                            ' file does not provide ends up as empty text instead of DBNull.
                            AdressBuchNeu("Name") = ""
                            AdressBuchNeu("Vorname") = ""
                            AdressBuchNeu("Firma") = ""
                            AdressBuchNeu("Adresse") = ""
                            AdressBuchNeu("Telefon") = ""
                            AdressBuchNeu("Fax") = ""
                            AdressBuchNeu("Mobil") = ""
                            AdressBuchNeu("EMail") = ""
                            AdressBuchNeu("Internet") = ""
                            AdressBuchNeu("Kategorie") = ""
                            AdressBuchNeu("Bemerkungen") = ""
                            AdressBuchNeu("Statistik") = ""

                            ' == Durchsuchen der eingelesenen Daten

                            ArrayGroesse = UBound(ZerlegteZeile)

                            ' Values are matched to headers by position. The loop runs over the
                            ' data fields and leaves at the first field beyond the header count,
                            ' so extra values at the end of a line are dropped, and a line with
                            ' fewer fields than the header leaves the remaining columns empty.
                            For i As Integer = 0 To ArrayGroesse

                                If UBound(ZerlegteZeile2) >= i Then
                                    ' The German and the English header name of a field map to the
                                    ' same column, and Fax, Mobil, EMail and Internet have one
                                    ' spelling only. If a header appears twice, the later column
                                    ' wins, because it is assigned last.
                                    Select Case ZerlegteZeile2(i)
                                        Case "Name"
                                            AdressBuchNeu("Name") = ZerlegteZeile(i)
                                        Case "Surname"
                                            AdressBuchNeu("Name") = ZerlegteZeile(i)

                                        Case "Vorname"
                                            AdressBuchNeu("Vorname") = ZerlegteZeile(i)
                                        Case "Given name"
                                            AdressBuchNeu("Vorname") = ZerlegteZeile(i)

                                        Case "Firma"
                                            AdressBuchNeu("Firma") = ZerlegteZeile(i)
                                        Case "Company"
                                            AdressBuchNeu("Firma") = ZerlegteZeile(i)

                                        Case "Adresse"
                                            AdressBuchNeu("Adresse") = ZerlegteZeile(i)
                                        Case "Address"
                                            AdressBuchNeu("Adresse") = ZerlegteZeile(i)

                                        Case "Telefon"
                                            AdressBuchNeu("Telefon") = ZerlegteZeile(i)
                                        Case "Telephone"
                                            AdressBuchNeu("Telefon") = ZerlegteZeile(i)

                                        Case "Fax"
                                            AdressBuchNeu("Fax") = ZerlegteZeile(i)

                                        Case "Mobil"
                                            AdressBuchNeu("Mobil") = ZerlegteZeile(i)

                                        Case "EMail"
                                            AdressBuchNeu("EMail") = ZerlegteZeile(i)

                                        Case "Internet"
                                            AdressBuchNeu("Internet") = ZerlegteZeile(i)

                                        Case "Kategorie"
                                            AdressBuchNeu("Kategorie") = ZerlegteZeile(i)
                                        Case "Category"
                                            AdressBuchNeu("Kategorie") = ZerlegteZeile(i)

                                        Case "Bemerkungen"
                                            AdressBuchNeu("Bemerkungen") = ZerlegteZeile(i)
                                        Case "Remarks"
                                            AdressBuchNeu("Bemerkungen") = ZerlegteZeile(i)
                                        ' Headers such as ID-Nr., Datum or Date end up here, so
                                        ' their values are not taken over.
                                        Case Else
                                            ' Kein Text in Liste gefunden
                                    End Select
                                Else

                                    Exit For
                                End If

                            Next i

                            ' == Prüfung auf Eintrag ohne Namen
                            If AdressBuchNeu("Name") = "" Then
                                ' === Aktuellen Eintrag ignorieren, da kein Name vorhanden
                                If AbfrageBereitsAusgegeben = False Then

                                    ' A row without a surname is never added to the table; only
                                    ' the first such row in a file triggers this message.
                                    Select Case StandardEinstellungen.Sprache
                                        Case "Deutsch"
                                            MsgBox("Mindestens ein Eintrag enthält keinen Namen. Diese Einträge werden ignoriert und nicht eingelesen. Bitte überprüfen Sie die *.csv Datei um diesen Fehler zu beheben!", MsgBoxStyle.OkOnly, MsgTitle)

                                        Case "English"
                                            MsgBox("At least one entry does not contain a name. These entries will be ignored and not be imported. Please check the *.csv file to fix this error!", MsgBoxStyle.OkOnly, MsgTitle)
                                        Case Else
                                            MsgBox("Mindestens ein Eintrag enthält keinen Namen. Diese Einträge werden ignoriert und nicht eingelesen. Bitte überprüfen Sie die *.csv Datei um diesen Fehler zu beheben!", MsgBoxStyle.OkOnly, MsgTitle)

                                    End Select

                                    AbfrageBereitsAusgegeben = True

                                End If

                            Else
                                ' == Prüfung, ob bereits ein Eintrag mit derselben Telefonnummer oder
                                '    E-Mail Adresse vorhanden ist.
                                EintrLoeschen = False

                                ' A row counts as a duplicate when surname and given name both
                                ' match an existing row and either the telephone number or the
                                ' e-mail matches as well. For example, an imported A, B with phone
                                ' 1 matches an existing A, B with phone 1 even if the e-mails
                                ' differ, but a different given name never matches. The scan also
                                ' covers rows added earlier from the same file.
                                If TabelleAdressbuch.Rows.Count > 0 Then

                                    For i As Integer = 0 To TabelleAdressbuch.Rows.Count - 1

                                        If AdressBuchNeu("Name") = TabelleAdressbuch.Rows(i)("Name") And _
                                            AdressBuchNeu("Vorname") = TabelleAdressbuch.Rows(i)("Vorname") Then

                                            If AdressBuchNeu("Telefon") = TabelleAdressbuch.Rows(i)("Telefon") Or _
                                                AdressBuchNeu("EMail") = TabelleAdressbuch.Rows(i)("EMail") Then
                                                EintrLoeschen = True
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If

                                ' =========> Text
                                If EintrLoeschen = True Then

                                    Dim MsgBoxErgebnis As MsgBoxResult

                                    Select Case StandardEinstellungen.Sprache
                                        Case "Deutsch"

                                            ' Indices 3 and 2 are Vorname and Name, so the prompt
                                            ' shows the given name before the surname.
                                            MsgBoxErgebnis = MsgBox _
                                            ("Es ist bereits ein Eintrag '" _
                                           & AdressBuchNeu(3) & " " & AdressBuchNeu(2) _
                                            & "' mit derselben Telefonnummer oder E-Mail Adresse vorhanden. Möchten Sie den Eintrag trotzdem hinzufügen?" _
                                             , MsgBoxStyle.YesNoCancel, MsgTitle)

                                        Case "English"

                                            MsgBoxErgebnis = MsgBox _
                                           ("There is already a contact '" _
                                           & AdressBuchNeu(3) & " " & AdressBuchNeu(2) _
                                           & "' with the same telephone number or e-mail address. Do you want to add the new entry anyways?" _
                                            , MsgBoxStyle.YesNoCancel, MsgTitle)

                                        Case Else

                                            MsgBoxErgebnis = MsgBox _
                                        ("Es ist bereits ein Eintrag '" _
                                       & AdressBuchNeu(3) & " " & AdressBuchNeu(2) _
                                        & "' mit derselben Telefonnummer oder E-Mail Adresse vorhanden. Möchten Sie den Eintrag trotzdem hinzufügen?" _
                                         , MsgBoxStyle.YesNoCancel, MsgTitle)

                                    End Select

                                    ' Yes adds the row and No skips it. Cancel stops reading, and
                                    ' rows already added stay in the table and are stored.
                                    If MsgBoxErgebnis = MsgBoxResult.Yes Then
                                        ' === Datensatz soll eingefügt werden
                                        TabelleAdressbuch.Rows.Add(AdressBuchNeu)

                                    ElseIf MsgBoxErgebnis = MsgBoxResult.Cancel Then
                                        ' === Einlesen der Datei abbrechen
                                        ' Tabellenanzeige erneuern
                                        Erneuern_TabellenAnzeige()
                                        ' The rebuild and the change flag are repeated here
                                        ' because Exit Sub skips the same two steps after the
                                        ' outer Try.
                                        AdressBuchAenderung = True

                                        Exit Sub

                                    Else
                                        ' === Aktuellen Eintrag ignorieren

                                    End If

                                Else
                                    ' === Eintrag hinzufügen
                                    TabelleAdressbuch.Rows.Add(AdressBuchNeu)
                                End If
                            End If


                        End While

                    Else

                        ' A missing first line has Len 0 just like an empty one, so an empty file
                        ' is rejected here before any row is read.
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                MsgBox("Inhalt der Datei kann nicht gelesen werden! Die erste Zeile enthält keine Daten.", MsgBoxStyle.OkOnly, MsgTitle)
                            Case "English"
                                MsgBox("The content of the file cannot be read! The first row does not contain any data.", MsgBoxStyle.OkOnly, MsgTitle)
                            Case Else
                                MsgBox("Inhalt der Datei kann nicht gelesen werden! Die erste Zeile enthält keine Daten.", MsgBoxStyle.OkOnly, MsgTitle)
                        End Select

                        Exit Sub
                    End If


                Catch ex As Exception

                    ' Any exception while reading or converting a row ends the import, for example
                    ' a last ID that CInt cannot convert. Rows added before the failure stay in
                    ' TabelleAdressbuch.
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            MsgBox("Inhalt der Datei kann nicht gelesen werden!", MsgBoxStyle.OkOnly, MsgTitle)
                        Case "English"
                            MsgBox("The content of the file cannot be read!", MsgBoxStyle.OkOnly, MsgTitle)
                        Case Else
                            MsgBox("Inhalt der Datei kann nicht gelesen werden!", MsgBoxStyle.OkOnly, MsgTitle)
                    End Select

                    Exit Sub

                Finally
                    ' Closing the reader also closes fs, on every Exit Sub above as well.
                    sr.Close()
                End Try

            Catch ex As Exception

                ' Reached when the FileStream cannot be opened, for example while another program
                ' holds the file locked; the table is not touched.
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        MsgBox("Datei kann nicht geöffnet werden. Stellen Sie sicher, dass die Datei nicht von einer anderen Anwendung genutzt wird!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("File cannot be opened. Please ensure that the file is not in used by a different application!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        MsgBox("Datei kann nicht geöffnet werden. Stellen Sie sicher, dass die Datei nicht von einer anderen Anwendung genutzt wird!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select

                Exit Sub

            End Try
            '=== Tabellenanzeige erneuern
            Erneuern_TabellenAnzeige()

            ' Set after every complete read, so the address book is marked as changed even if all
            ' rows were skipped.
            AdressBuchAenderung = True

        End If
    End Sub

    ''' <summary>
    ''' Writes every row of TabelleAdressbuch to a semicolon-separated file, with a header in the
    ''' current language. The header names are those that mnuImport_Click recognises, so an exported
    ''' file can be read back in, though the ID and date columns are ignored on import. With an
    ''' empty table no dialog appears and nothing is written.
    ''' </summary>
    Private Sub mnuExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExport.Click
        ' ================================================
        ' ==== Menü "Export"
        ' ================================================

        '=== Öffnen eines Fensters zum Speichern

        savAdressBuch.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        ' Only the suggested file name and the filter depend on the language; the user can still
        ' change both in the Save dialog.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                savAdressBuch.FileName = "Adressbuch.csv"
                savAdressBuch.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
            Case "English"
                savAdressBuch.FileName = "AdressBook.csv"
                savAdressBuch.Filter = "CSV Files (*.csv)|*.csv|All Files(*.*)|*.*"
            Case Else
                savAdressBuch.FileName = "Adressbuch.csv"
                savAdressBuch.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
        End Select

        If TabelleAdressbuch.Rows.Count > 0 Then

            If savAdressBuch.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' Ausgewählte Datei
                Dim AdressenDatei As String = savAdressBuch.FileName

                Dim AdresseCSV As String
                Dim KommentarCSV As String

                Try
                    Dim fs As New System.IO.FileStream(AdressenDatei, IO.FileMode.Create, IO.FileAccess.Write)
                    Dim sw As New System.IO.StreamWriter(fs)

                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            sw.WriteLine("ID-Nr." & ";" & "Datum" & ";" & "Name" & ";" & "Vorname" & ";" & "Firma" & ";" & "Adresse" & ";" & "Telefon" & ";" & "Fax" & ";" & "Mobil" & ";" & "EMail" & ";" & "Internet" & ";" & "Kategorie" & ";" & "Bemerkungen")
                        Case "English"
                            sw.WriteLine("ID-No." & ";" & "Date" & ";" & "Surname" & ";" & "Given name" & ";" & "Company" & ";" & "Address" & ";" & "Telephone" & ";" & "Fax" & ";" & "Mobil" & ";" & "EMail" & ";" & "Internet" & ";" & "Category" & ";" & "Remarks")
                        Case Else
                            sw.WriteLine("ID-Nr." & ";" & "Datum" & ";" & "Name" & ";" & "Vorname" & ";" & "Firma" & ";" & "Adresse" & ";" & "Telefon" & ";" & "Fax" & ";" & "Mobil" & ";" & "EMail" & ";" & "Internet" & ";" & "Kategorie" & ";" & "Bemerkungen")
                    End Select

                    For i As Integer = 0 To TabelleAdressbuch.Rows.Count - 1

                        ' Address (column 5) and remarks (column 12) are passed through
                        ' Entferne_ZeilenUmbruch. The importer reads one record per line, so a
                        ' line break inside a value would split the record.
                        If TabelleAdressbuch.Rows(i)(5) <> "" Then
                            AdresseCSV = Entferne_ZeilenUmbruch(CStr(TabelleAdressbuch.Rows(i)(5)))
                        Else
                            AdresseCSV = ""
                        End If
                        If TabelleAdressbuch.Rows(i)(12) <> "" Then
                            KommentarCSV = Entferne_ZeilenUmbruch(CStr(TabelleAdressbuch.Rows(i)(12)))
                        Else
                            KommentarCSV = ""
                        End If

                        ' Columns 0 to 12 are written in table order, matching the header line,
                        ' and any column after index 12 is not exported. Values are joined with
                        ' ';' as they are, without quoting.
                        sw.WriteLine(CStr(TabelleAdressbuch.Rows(i)(0)) & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(1)) & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(2)) & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(3)) & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(4)) & ";" _
                                   & AdresseCSV & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(6)) & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(7)) & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(8)) & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(9)) & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(10)) & ";" _
                                   & CStr(TabelleAdressbuch.Rows(i)(11)) & ";" _
                                   & KommentarCSV)

                    Next

                    ' Close flushes the StreamWriter's buffer and closes fs, so the file content
                    ' is complete only after this call.
                    sw.Close()

                Catch ex As Exception

                    ' Reached when the file cannot be created or written, for example while
                    ' another program has it open.
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            MsgBox("Der Dateizugriff wurde verweigert. Bitte stellen Sie sicher, dass die Datei nicht von einer anderen Anwendung genutzt wird!", MsgBoxStyle.OkOnly, MsgTitle)
                        Case "English"
                            MsgBox("The file cannot be processed. Please ensure that the file is not opened by a different application!", MsgBoxStyle.OkOnly, MsgTitle)
                        Case Else
                            MsgBox("Der Dateizugriff wurde verweigert. Bitte stellen Sie sicher, dass die Datei nicht von einer anderen Anwendung genutzt wird!", MsgBoxStyle.OkOnly, MsgTitle)
                    End Select

                End Try
            Else
                ' Cancelling the Save dialog writes nothing.
                Exit Sub

            End If
        End If
    End Sub
    Private Sub mnuDrucken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDrucken.Click
        ' ================================================
        ' ==== Menü "Drucken"
        ' ================================================

        ' == öffnen des Formulars zur Druckfunktion
        Dim frmAdressBuchDrucken As New frmAdressbuchDrucken

        ' Reachable only in the full version, because frmAdressbuch_Load disables this menu
        ' otherwise.
        frmAdressBuchDrucken.ShowDialog()

    End Sub

    Private Sub mnuBeenden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click
        ' ================================================
        ' ==== Menü "Beenden"
        ' ================================================

        ' == Schließen des Fensters
        Me.Close()
    End Sub

    Private Sub mnuSuchen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSuchen.Click
        ' ================================================
        ' ==== Menü "Suchen"
        ' ================================================

        '== Öffnen des Formulars zur Suche
        Dim frmAdressBuchSuchen As New frmAdressbuchSuchen

        frmAdressBuchSuchen.ShowDialog()

    End Sub

    Private Sub mnuBrief_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBrief.Click
        ' ================================================
        ' ==== Menü "Brief"
        ' ================================================

        ' == öffnen des Formulars zur Briefgestaltung
        Dim frmAdressBuchBrief As New frmAdressbuchBrief

        frmAdressBuchBrief.ShowDialog()

    End Sub

    Private Sub mnuSerienBrief_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSerienBrief.Click
        ' ================================================
        ' ==== Menü "Serienbrief"
        ' ================================================
        ' == öffnen des Formulars zur Serienbriefgestaltung
        Dim frmAdressBuchSerienEMail As New frmAdressbuchSerienEMail
        ' Disabled together with mnuDrucken outside the full version.
        frmAdressBuchSerienEMail.ShowDialog()
    End Sub

    Private Sub mnuHilfe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHilfe.Click
        '****** Menü Eintrag Hilfe anklicken ******
        '============================================

        'Öffnen der Hilfe
        '==================
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                ' The help path is relative, so it is resolved against the process's current
                ' working directory, and Process.Start opens the .htm file with the program the
                ' system associates with that file type.
                System.Diagnostics.Process.Start("source\hilfe\adressb_01.htm")
            Case "English"
                System.Diagnostics.Process.Start("source\hilfe\adressb_eng_01.htm")
            Case Else
                System.Diagnostics.Process.Start("source\hilfe\adressb_01.htm")
        End Select


    End Sub
    '=================================
    '==== Aufzug DataGridView

    Public Sub grdAdressen_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAdressen.SelectionChanged
        ' *****************************************
        ' ==== Änderung der Selektion
        ' *****************************************

        Try

            ' == Tabellenindex ermitteln
            SelAdresse = ErmTabellenIndex(grdAdressen.CurrentRow.Index, grdAdressen, TabelleAdressbuch)

        Catch ex As Exception
            ' Without a current row CurrentRow is Nothing, and the exception sets SelAdresse to
            ' -1, which clears the labels below.
            SelAdresse = -1
        End Try

        ' SelAdresse is shared state, and frmAdressbuch_Load reads it to decide whether to restore
        ' a selection. The labels read the full record by table index, not by grid row, so they
        ' stay correct while the grid is sorted. They also show fields that the six-column grid
        ' does not carry, such as address, fax and remarks.
        If SelAdresse > -1 Then
            '=== Anzeigen der Inhalte im GroupBox Feld
            lblNameWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(2))
            lblVornameWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(3))
            lblFirmaWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(4))
            lblAdresseWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(5))
            lblTelefonWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(6))
            lblFaxWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(7))
            lblMobilWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(8))
            lnkEMailWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(9))
            lnkInternetWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(10))
            lblKategorieWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(11))
            lblBemerkungenWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(12))
            lblIDNrWert.Text = CStr(TabelleAdressbuch.Rows(SelAdresse)(0))
        Else
            lblNameWert.Text = ""
            lblVornameWert.Text = ""
            lblFirmaWert.Text = ""
            lblAdresseWert.Text = ""
            lblTelefonWert.Text = ""
            lblFaxWert.Text = ""
            lblMobilWert.Text = ""
            lnkEMailWert.Text = ""
            lnkInternetWert.Text = ""
            lblKategorieWert.Text = ""
            lblBemerkungenWert.Text = ""
            lblIDNrWert.Text = ""
        End If

    End Sub

    Private Sub grdAdressen_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdAdressen.ColumnHeaderMouseClick
        ' =========================================================================
        ' ==== Anklicken des Spaltenkopf im Gridview
        ' =========================================================================
        ' ==== Tabellensortierung erneuern nach umsortierung
        ' =========================================================================
        Dim nSpalteNr As Integer

        nSpalteNr = e.ColumnIndex

        ' == Tabellenanzeige erneuern um Soritierung zurückzusetzen
        If nSpalteNr = 0 Then
            ' Column 0 cannot be sorted, so a click on its header rebuilds the display instead.
            ' Erneuern_TabellenAnzeige creates a new DataView, which drops any sort on another
            ' column and puts the rows back in table order; FormClosed then finds the view's Sort
            ' empty and stores 0.
            Erneuern_TabellenAnzeige()
        End If

    End Sub

    Private Sub lnkEMailWert_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEMailWert.LinkClicked
        ' *****************************************
        ' ==== Anklicken der E-Mail Adresse zum 
        '      Versand von E-Mails
        ' *****************************************

        If lnkEMailWert.Text <> "" Then
            ' Process.Start with a mailto: URI hands the address to the system's default mail
            ' program.
            Process.Start("mailto:" & lnkEMailWert.Text)
        End If

    End Sub

    Private Sub lnkInternetWert_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkInternetWert.LinkClicked
        ' *****************************************
        ' ==== Anklicken der Internetadresse
        ' *****************************************

        If lnkInternetWert.Text <> "" Then
            Dim InternetAdresse As String = lnkInternetWert.Text
            If Not InternetAdresse.StartsWith("http://", StringComparison.OrdinalIgnoreCase) AndAlso _
                Not InternetAdresse.StartsWith("https://", StringComparison.OrdinalIgnoreCase) Then
                InternetAdresse = "http://" & InternetAdresse
            End If
            Process.Start(InternetAdresse)
        End If

    End Sub
    ''' <summary>
    ''' Opens the entry form in change mode for the grid's current row and selects that entry again
    ''' afterwards.
    ''' </summary>
    Private Sub cmdAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAendern.Click
        ' ***********************************
        ' ==== Taste Ändern anklicken
        ' ****************************************
        Dim YNeu As Integer
        Dim YNummer As Integer

        ' == öffnen des Formulars zur Eintragserstellung
        Dim frmAdressBuchNeu As New frmAdressbuchEintrag

        '== Ermiteln des Index der Tabelle
        Try
            ' The rebuilt view below is unsorted, so its row YNeu holds the changed entry.
            YNummer = grdAdressen.CurrentRow.Index
            YNeu = ErmTabellenIndex(YNummer, grdAdressen, TabelleAdressbuch)
        Catch ex As Exception
            ' Without a current row CurrentRow is Nothing, YNeu becomes -1, and the handler does
            ' nothing.
            YNeu = -1
        End Try

        If YNeu > -1 Then
            ' ==== Eintrag vorhanden

            ' ==== Formular für Eintrag anzeigen
            AdressBuchEintrNeu = False

            ' The modal form runs with AdressBuchEintrNeu set to False, the opposite of the
            ' new-entry handlers.
            frmAdressBuchNeu.ShowDialog()

            '== Anzeigeneuerung
            Erneuern_TabellenAnzeige()

            Try
                ' Errors from an index that is no longer in the rebuilt grid are swallowed, and
                ' the grid is left without a selection.
                grdAdressen.Rows(YNeu).Selected = True
                grdAdressen.CurrentCell = grdAdressen.Item(0, YNeu)
                Call grdAdressen_SelectionChanged(sender, e)
            Catch ex As Exception

            End Try

            '== Anzeigeupdate des DataGridview
            grdAdressen.Refresh()
        Else
            ' ==== Eintrag nicht vorhanden
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Deletes every selected grid row after a single confirmation. Each deleted ID is first
    ''' removed from the distribution lists in Verteiler. The handler then rebuilds the grid,
    ''' reapplies the saved sort and selects a neighbouring row.
    ''' </summary>
    Private Sub cmdLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeschen.Click
        ' ***********************************
        ' ==== Taste Löschen anklicken
        ' ****************************************
        Dim SelektiertEintrag() As Integer
        Dim Meldung As String
        Dim TabellenIndex As Integer

        ' == Ermittlung der selektierten Einträge
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Meldung = "Möchten Sie die selektierten Einträge wirklich löschen?"
            Case "English"
                Meldung = "Do you really want to delete the selekted items?"
            Case Else
                Meldung = "Möchten Sie die selektierten Einträge wirklich löschen?"
        End Select

        ' Grid rows are scanned up to the table's row count, which equals the grid's row count
        ' because Erneuern_TabellenAnzeige adds one display row per table row. The selected
        ' positions are collected in ascending order into SelektiertEintrag, which stays Nothing
        ' when no row is selected.
        If TabelleAdressbuch.Rows.Count > 0 Then

            ' == Ermitteln der selektierten Zeilen
            For i As Integer = 0 To TabelleAdressbuch.Rows.Count - 1
                If grdAdressen.Rows(i).Selected = True Then
                    If IsNothing(SelektiertEintrag) = True Then
                        ReDim SelektiertEintrag(0)
                        SelektiertEintrag(0) = i
                    Else
                        ReDim Preserve SelektiertEintrag(UBound(SelektiertEintrag) + 1)
                        SelektiertEintrag(UBound(SelektiertEintrag)) = i
                    End If
                End If
            Next i
        End If

        ' == Löschen der Einträge
        If IsNothing(SelektiertEintrag) = False Then

            If TabelleAdressbuch.Rows.Count > 0 Then

                ' Declining leaves the table and AdressBuchAenderung untouched; the rebuild and
                ' reselection below run either way.
                If MsgBox(Meldung, MsgBoxStyle.YesNo, MsgTitle) = MsgBoxResult.Yes Then
                    For i As Integer = 0 To UBound(SelektiertEintrag)

                        ' Each selected grid position is translated into a table index with
                        ' ErmTabellenIndex just before the distribution lists are searched for
                        ' that row's ID.
                        Try

                            ' == Laufindex
                            TabellenIndex = ErmTabellenIndex(SelektiertEintrag(i), grdAdressen, TabelleAdressbuch)

                            '== Verteiler prüfen

                            If IsNothing(Verteiler) = False Then
                                Dim j As Integer = 0

                                ' == Durchsuchen der Verteiler
                                Do
                                    ' The loop index moves only when the current list survives; a
                                    ' list removed by Entferne_Verteiler lets the next one shift
                                    ' into position j. For example, with three lists where list 1
                                    ' holds only this ID, list 1 is removed and the former list 2
                                    ' is checked as j = 1.
                                    ' Removing the last list sets Verteiler to Nothing.
                                    If IsNothing(Verteiler) OrElse j > UBound(Verteiler) Then Exit Do
                                    If IsNothing(Verteiler(j).IDNummern) = False Then
                                        Dim IDIndex As Integer = -1
                                        ' k is declared outside the For loop so that after Exit
                                        ' For it still holds the position of the matching ID,
                                        ' which Entferne_VektorKomponente receives below.
                                        Dim k As Integer

                                        For k = 0 To UBound(Verteiler(j).IDNummern)
                                            If TabelleAdressbuch.Rows(TabellenIndex)(0) = Verteiler(j).IDNummern(k) Then
                                                IDIndex = k
                                                Exit For
                                            End If
                                        Next
                                        ' == Eintrag im Verteiler gefunden. => Löschen
                                        If IDIndex > -1 Then
                                            ' A list whose only member is this ID is removed as a
                                            ' whole instead of being left empty, and
                                            ' Pruefe_StandardIndizes runs after the number of
                                            ' lists has changed.
                                            If UBound(Verteiler(j).IDNummern) = 0 Then
                                                ' === Löschen des gesamten Verteilers
                                                Call Entferne_Verteiler(j, Verteiler)
                                                Call Pruefe_StandardIndizes()
                                            Else
                                                ' === Löschen des Eintrages
                                                Call Entferne_VektorKomponente(Verteiler(j).IDNummern, k)
                                                j = j + 1
                                            End If

                                        Else
                                            j = j + 1

                                        End If
                                    Else
                                        j = j + 1
                                    End If

                                Loop

                            End If

                            ' == Tabellenzeile selektieren
                            Dim DRow As DataRow = TabelleAdressbuch.Rows(TabellenIndex)
                            ' The row is removed only after its ID has left every distribution
                            ' list, because the list search reads the ID from this row.
                            TabelleAdressbuch.Rows.Remove(DRow)

                        Catch ex As Exception
                            ' An exception for one entry stops the remaining deletions. Rows
                            ' removed before it stay removed, and AdressBuchAenderung is still
                            ' set.
                            Exit For
                        End Try
                    Next
                    AdressBuchAenderung = True
                End If
            End If

        End If
        Erneuern_TabellenAnzeige()


        ' The saved sort from StandardEinstellungen is reapplied, not the sort the grid had before
        ' the deletion, because the rebuild replaced the old DataView.
        If StandardEinstellungen.AdrSortierung > 0 Then
            If StandardEinstellungen.AdrSortierungRichtung = 1 Then
                grdAdressen.Sort(grdAdressen.Columns(StandardEinstellungen.AdrSortierung), System.ComponentModel.ListSortDirection.Ascending)
            Else
                grdAdressen.Sort(grdAdressen.Columns(StandardEinstellungen.AdrSortierung), System.ComponentModel.ListSortDirection.Descending)
            End If
        End If

        ' Selektierten Eintrag im DataGridView selektieren
        Try
            ' The row at the position of the first deleted row is selected. If that position is
            ' past the end, the previous row is used: deleting the last of five rows, at position
            ' 4, selects position 3. With nothing selected SelektiertEintrag is Nothing, both
            ' attempts throw, and the grid keeps no selection.
            grdAdressen.Rows(SelektiertEintrag(0)).Selected = True
            grdAdressen.CurrentCell = grdAdressen.Item(0, SelektiertEintrag(0))
            Call grdAdressen_SelectionChanged(sender, e)

        Catch ex As Exception

            Try
                grdAdressen.Rows(SelektiertEintrag(0) - 1).Selected = True
                grdAdressen.CurrentCell = grdAdressen.Item(0, SelektiertEintrag(0) - 1)
                Call grdAdressen_SelectionChanged(sender, e)

            Catch ex2 As Exception

            End Try

        End Try

        grdAdressen.Refresh()

    End Sub

    Private Sub cmdNeuerEintr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNeuerEintr.Click
        ' ================================================
        ' ==== Taste "Neuer Eintrag"
        ' ================================================

        ' == öffnen des Formulars zur Eintragserstellung
        Dim frmAdressBuchNeu As New frmAdressbuchEintrag

        AdressBuchEintrNeu = True

        frmAdressBuchNeu.ShowDialog()

        '== Anzeigeneuerung
        Erneuern_TabellenAnzeige()

        ' Grid erneuern
        grdAdressen.Refresh()
        ' The change flag is set whether or not the entry form added a row.
        AdressBuchAenderung = True

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' ================================================
        ' ==== Taste "OK"
        ' ================================================

        ' == Fenster schließen
        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets the captions of the menus, detail labels and buttons from
    ''' StandardEinstellungen.Sprache, and any value other than English gets the German texts.
    ''' Controls not listed here keep their captions.
    ''' </summary>
    Private Sub Sprache_Einstellen_Adressbuch()
        '==============================================
        '==== Sprache einstellen gemäß Vorgabe
        '==============================================

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                ' Überschrift des Formulars
                Me.Text = "Adressbuch"

                '=== Hauptmenü
                mnuDatei.Text = "Datei"
                mnuNeuerEintrag.Text = "Neuer Eintrag"
                mnuDrucken.Text = "Drucken"
                mnuBeenden.Text = "Beenden"
                mnuExtras.Text = "Extras"
                mnuSuchen.Text = "Suchen"
                mnuBrief.Text = "Brief"
                mnuSerienBrief.Text = "Serienbrief / E-Mail"
                mnuHilfe.Text = "Hilfe"

                ' == Beschriftung im GroupBox Bereich
                lblName.Text = "Name:"
                lblVorname.Text = "Vorname:"
                lblFirma.Text = "Firma:"
                lblAdresse.Text = "Adresse:"
                lblKategorie.Text = "Kategorie:"
                lblBemerkungen.Text = "Bemerkungen:"
                lblID.Text = "ID-Nr.:"
                lblTelefon.Text = "Telefon:"

                ' == Beschriftung Buttons
                cmdAendern.Text = "Ändern"
                cmdLoeschen.Text = "Löschen"
                cmdStatistik.Text = "Statistik"
                cmdNeuerEintr.Text = "Neuer Eintrag"

            Case "English"

                ' Überschrift des Formulars
                Me.Text = "Address book"

                '=== Hauptmenü
                mnuDatei.Text = "File"
                mnuNeuerEintrag.Text = "New entry"
                mnuDrucken.Text = "Print"
                mnuBeenden.Text = "Close"
                mnuExtras.Text = "Tools"
                mnuSuchen.Text = "Find"
                mnuBrief.Text = "Letter"
                mnuSerienBrief.Text = "Serial letter / e-mail"
                mnuHilfe.Text = "Help"

                ' == Beschriftung im GroupBox Bereich
                lblName.Text = "Surname:"
                lblVorname.Text = "Given name:"
                lblFirma.Text = "Company:"
                lblAdresse.Text = "Address:"
                lblKategorie.Text = "Category:"
                lblBemerkungen.Text = "Remarks:"
                lblID.Text = "ID-Nr.:"
                lblTelefon.Text = "Telephone:"

                ' == Beschriftung Buttons
                cmdAendern.Text = "Change"
                cmdLoeschen.Text = "Delete"
                cmdStatistik.Text = "Statistics"
                cmdNeuerEintr.Text = "New entry"
            Case Else

                ' Überschrift des Formulars
                Me.Text = "Adressbuch"

                '=== Hauptmenü
                mnuDatei.Text = "Datei"
                mnuNeuerEintrag.Text = "Neuer Eintrag"
                mnuDrucken.Text = "Drucken"
                mnuBeenden.Text = "Beenden"
                mnuExtras.Text = "Extras"
                mnuSuchen.Text = "Suchen"
                mnuBrief.Text = "Brief"
                mnuSerienBrief.Text = "Serienbrief / E-Mail"
                mnuHilfe.Text = "Hilfe"

                ' == Beschriftung im GroupBox Bereich
                lblName.Text = "Name:"
                lblVorname.Text = "Vorname:"
                lblFirma.Text = "Firma:"
                lblAdresse.Text = "Adresse:"
                lblKategorie.Text = "Kategorie:"
                lblBemerkungen.Text = "Bemerkungen:"
                lblID.Text = "ID-Nr.:"
                lblTelefon.Text = "Telefon:"

                ' == Beschriftung Buttons
                cmdAendern.Text = "Ändern"
                cmdLoeschen.Text = "Löschen"
                cmdStatistik.Text = "Statistik"
                cmdNeuerEintr.Text = "Neuer Eintrag"

        End Select

    End Sub

    '==========================================
    '==== Erneuerung der Anzeigetabelle

    Private Sub Erneuern_TabellenAnzeige()

        ' Rebuilds the six-column display table from TabelleAdressbuch: ID, category, surname,
        ' given name, telephone and e-mail, taken from columns 0, 11, 2, 3, 6 and 9. Each call
        ' puts a new DataTable and a new DataView in the shared variables, so any sort set by a
        ' header click is lost and rows appear in table order, which cmdAendern_Click relies on.
        Dim AdressBuchAnzeig As DataRow

        '==== Erstellung der Anzeigentabelle

        TabelleAdressbuchAnzeige = New DataTable("AdressbuchAnzeige")

        ' The view is created before the columns and rows are added; a DataView follows later
        ' changes to its table, so it shows the finished content when it is bound below.
        ViewTabelleAdressbuchAnzeige = New DataView(TabelleAdressbuchAnzeige)

        '=== Erstellung der Spalten
        Select Case StandardEinstellungen.Sprache
            ' Only the header texts differ between languages. The other handlers address grid
            ' columns by position (0 to 5), so the column order must stay the same in every case.
            Case "Deutsch"
                TabelleAdressbuchAnzeige.Columns.Add("ID-Nr.")
                TabelleAdressbuchAnzeige.Columns.Add("Kategorie")
                TabelleAdressbuchAnzeige.Columns.Add("Name")
                TabelleAdressbuchAnzeige.Columns.Add("Vorname")
                TabelleAdressbuchAnzeige.Columns.Add("Telefon")
                TabelleAdressbuchAnzeige.Columns.Add("E-Mail")
            Case "English"
                TabelleAdressbuchAnzeige.Columns.Add("ID-No.")
                TabelleAdressbuchAnzeige.Columns.Add("Category")
                TabelleAdressbuchAnzeige.Columns.Add("Surname")
                TabelleAdressbuchAnzeige.Columns.Add("Given name")
                TabelleAdressbuchAnzeige.Columns.Add("Telephone")
                TabelleAdressbuchAnzeige.Columns.Add("E-mail")
            Case Else
                TabelleAdressbuchAnzeige.Columns.Add("ID-Nr.")
                TabelleAdressbuchAnzeige.Columns.Add("Kategorie")
                TabelleAdressbuchAnzeige.Columns.Add("Name")
                TabelleAdressbuchAnzeige.Columns.Add("Vorname")
                TabelleAdressbuchAnzeige.Columns.Add("Telefon")
                TabelleAdressbuchAnzeige.Columns.Add("E-Mail")
        End Select


        If TabelleAdressbuch.Rows.Count > 0 Then


            For i As Integer = 0 To TabelleAdressbuch.Rows.Count - 1

                AdressBuchAnzeig = TabelleAdressbuchAnzeige.NewRow()

                ' Values are copied by position, and rows are added in loop order, so display row
                ' i matches table row i until the grid is sorted.
                AdressBuchAnzeig(0) = TabelleAdressbuch.Rows(i)(0)
                AdressBuchAnzeig(1) = TabelleAdressbuch.Rows(i)(11)
                AdressBuchAnzeig(2) = TabelleAdressbuch.Rows(i)(2)
                AdressBuchAnzeig(3) = TabelleAdressbuch.Rows(i)(3)
                AdressBuchAnzeig(4) = TabelleAdressbuch.Rows(i)(6)
                AdressBuchAnzeig(5) = TabelleAdressbuch.Rows(i)(9)

                TabelleAdressbuchAnzeige.Rows.Add(AdressBuchAnzeig)

            Next i
        End If

        ' Binding the view replaces the grid's columns, so the widths and the sort mode are set
        ' again after every rebuild. Columns added by name without a type hold text, and column 0
        ' is made unsortable, which lets a click on its header reset the sort instead.
        grdAdressen.DataSource = ViewTabelleAdressbuchAnzeige

        ' == Spaltenbreite ID-Nr.
        grdAdressen.Columns(0).Width = 40

        ' == Spaltenbreite Kategorie
        grdAdressen.Columns(1).Width = 70


        ' == Spalte nicht sortierbar machen
        grdAdressen.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable


    End Sub
    ''' <summary>
    ''' Splits a line at every ';' into ZerlegteZeile and replaces its previous content; quotes get
    ''' no special treatment. A trailing ';' ends the last field without adding an empty one, while
    ''' two separators in a row give an empty field, so 'a;;b' yields a, empty, b and 'a;b;' yields
    ''' a, b. When there is more than one field, spaces are trimmed from both ends of each field.
    ''' </summary>
    Private Sub Zerlege_CSV_Zeile(ByRef ZerlegteZeile() As String, ByVal TextZeile As String)
        '============================================
        '==== Zerlegt eine gegebene Zeile durch Trennzeichen
        '============================================
        Dim Feld As String = ""
        Dim Spalte As Integer = 0

        ' An empty line gives a single empty field, so callers always get an array with at least
        ' element 0.
        If Len(TextZeile) > 0 Then

            Feld = ""
            Spalte = 0

            ' == Auswertung der einzelnen Textteile
            For k As Integer = 0 To Len(TextZeile) - 1

                ' The last character closes the final field even without a separator after it, and
                ' a ';' in that position is not added to the text.
                If k = Len(TextZeile) - 1 Then
                    If TextZeile.Substring(k, 1) <> ";" Then
                        Feld = Feld & TextZeile.Substring(k, 1)
                    End If

                    ' ReDim without Preserve at the first field drops whatever the array held from
                    ' the previous line, since the import passes the same array in for every data
                    ' line.
                    If Spalte = 0 Then
                        ReDim ZerlegteZeile(0)
                    Else
                        ' ReDim Preserve grows the array by one element per field and keeps the
                        ' fields stored so far.
                        ReDim Preserve ZerlegteZeile(Spalte)
                    End If
                    ZerlegteZeile(Spalte) = Feld

                Else


                    If TextZeile.Substring(k, 1) <> ";" Then
                        Feld = Feld & TextZeile.Substring(k, 1)
                    Else

                        If Spalte = 0 Then
                            ReDim ZerlegteZeile(0)
                        Else
                            ReDim Preserve ZerlegteZeile(Spalte)
                        End If
                        ZerlegteZeile(Spalte) = Feld
                        Spalte = Spalte + 1
                        Feld = ""

                    End If
                End If

            Next k

            ' Trimming is skipped when a line has only one field, so a single value keeps its
            ' spaces; only space characters are removed, not tabs.
            If UBound(ZerlegteZeile) > 0 Then
                For va As Integer = 0 To UBound(ZerlegteZeile)
                    ZerlegteZeile(va) = ZerlegteZeile(va).TrimEnd(" "c)
                    ZerlegteZeile(va) = ZerlegteZeile(va).TrimStart(" "c)
                Next va
            End If

        Else
            ' Len of an empty string and of Nothing are both 0, so either input gives the single
            ' empty field.
            ReDim ZerlegteZeile(0)
            ZerlegteZeile(0) = ""
        End If


    End Sub
End Class
