''' <summary>
''' Lets the user create a new address-book record or edit the one selected in the address book's
''' grid, with the shared flag AdressBuchEintrNeu choosing the mode. On load it sets captions for
''' the chosen language, fills the category list from AdressKategorien and, in edit mode, copies the
''' selected table row into the fields. Pressing Enter in a field moves focus to the next field. OK
''' requires a name and runs a loose check on the e-mail and web address, which the user may
''' override. It then stores any new category, either appends a row with a fresh ID or overwrites
''' the selected row, sets AdressBuchAenderung and closes the form. Closing always resets
''' AdressBuchEintrNeu to False.
''' </summary>
Public Class frmAdressbuchEintrag

    '-------------------Ereignisse-------------------

    '-----------Laden-----------
    Private Sub frmAdressbuchEintrag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Sprache einstellen
        Sprache_Einstellen_AdrEintr()
        'Einstellen Fenster
        Einstellen_Fenster_AdrEintr()
    End Sub
    '---------------------------

    '-----------Schließen-----------
    Private Sub frmAdressbuchEintrag_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Überprüfung gestoppt...
        AdressBuchEintrNeu = False
    End Sub
    '-------------------------------

    '-------------------KeyPress-------------------

    '------Wenn Enter
    '---Name
    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        'Wenn "Enter"
        If (e.KeyChar = ControlChars.Cr) Then
            'Vorname "Focus"
            txtVorname.Focus()
        End If
    End Sub
    '---Vorname
    Private Sub txtVorname_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVorname.KeyPress
        'Wenn "Enter"
        If (e.KeyChar = ControlChars.Cr) Then
            'Firma "Focus"
            txtFirma.Focus()
        End If
    End Sub
    '---Firma
    Private Sub txtFirma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFirma.KeyPress
        'Wenn "Enter"
        If (e.KeyChar = ControlChars.Cr) Then
            'Adresse "Focus"
            txtAdresse.Focus()
        End If
    End Sub
    '---Kategorie
    Private Sub cmbKategorie_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKategorie.KeyPress
        'Wenn "Enter"
        If (e.KeyChar = ControlChars.Cr) Then
            'Telefon "Focus"
            txtTelefon.Focus()
        End If
    End Sub
    '---Telefon
    Private Sub txtTelefon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTelefon.KeyPress
        'Wenn "Enter"
        If (e.KeyChar = ControlChars.Cr) Then
            'Fax "Focus"
            txtFax.Focus()
        End If
    End Sub
    '---Fax
    Private Sub txtFax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFax.KeyPress
        'Wenn "Enter"
        If (e.KeyChar = ControlChars.Cr) Then
            'Mobil "Focus"
            txtMobil.Focus()
        End If
    End Sub
    '---Mobil
    Private Sub txtMobil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobil.KeyPress
        'Wenn "Enter"
        If (e.KeyChar = ControlChars.Cr) Then
            'E-Mail "Focus"
            txtEMail.Focus()
        End If
    End Sub
    '---E-Mail
    Private Sub txtEMail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEMail.KeyPress
        'Wenn "Enter"
        If (e.KeyChar = ControlChars.Cr) Then
            'Internet "Focus"
            txtInternet.Focus()
        End If
    End Sub
    '---Internet
    Private Sub txtInternet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInternet.KeyPress
        'Wenn "Enter"
        If (e.KeyChar = ControlChars.Cr) Then
            'Bemerkungen "Focus"
            txtBemerkungen.Focus()
        End If
    End Sub
    '----------------------------------------------

    '-------------------Click-------------------

    '-----cmdAbbrechen
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        'Schließen
        Me.Close()
    End Sub
    '-----cmdOK
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Zeile is used only when a new record is created. i holds the table index of the row
        ' being edited, and k walks the category array.
        Dim Zeile As DataRow
        Dim i, k As Integer
        ' Pruefe_Plausibel_Eintrag fills Plausibel and Fehler ByRef. Fehler ends up as "EMail",
        ' "Internet" or an empty string.
        Dim Plausibel As Boolean = False
        Dim KategorieVorhanden As Boolean = False
        Dim Fehler As String = ""
        Dim FehlerText As String = ""
        Dim FehlerTextEN As String = ""
        Dim Ergebnis As MsgBoxResult

        'Nachsehen ob das Feld Name ausgefüllt ist
        If txtName.Text = "" Then
            'Abfrage welche Sprache ausgewählt wurde
            Select Case StandardEinstellungen.Sprache
                ' In every language branch, OK leaves the form open so the name can be entered,
                ' while Cancel closes it; in neither case is anything saved.
                Case "Deutsch"
                    Ergebnis = MsgBox("Bitte geben Sie einen Namen für den neuen Kontakt ein!", MsgBoxStyle.OkCancel, MsgTitle)
                    If Ergebnis = MsgBoxResult.Cancel Then
                        'Schließen des Fensters
                        Me.Close()
                    End If
                ' Same prompt as the German branch, with English text.
                Case "English"
                    Ergebnis = MsgBox("Please enter a surname for the new contact!", MsgBoxStyle.OkCancel, MsgTitle)
                    If Ergebnis = MsgBoxResult.Cancel Then
                        'Schließen des Fensters
                        Me.Close()
                    End If
                ' Any language setting other than the two known ones falls back to the German
                ' text.
                Case Else
                    Ergebnis = MsgBox("Bitte geben Sie einen Namen für den neuen Kontakt ein!", MsgBoxStyle.OkCancel, MsgTitle)
                    If Ergebnis = MsgBoxResult.Cancel Then
                        'Schließen des Fensters
                        Me.Close()
                    End If
            End Select
            'Name-Feld "Focus"
            txtName.Focus()
        Else
            'Überprüfung der Daten
            Pruefe_Plausibel_Eintrag(Plausibel, Fehler)
            ' When both checks fail, Fehler holds "Internet", because the web check runs last and
            ' overwrites it, so only the web-address message is shown.
            If Plausibel = False Then
                FehlerText = ""
                FehlerTextEN = ""
                ' The error code picks both the German and the English text here, and the language
                ' setting below decides which one is displayed.
                Select Case Fehler
                    Case "EMail"
                        FehlerText = "Die eingegebene E-mail Adresse ist falsch! Möchten Sie diese dennoch übernehmen?"
                        FehlerTextEN = "The E-Mail address you entered is incorrect! Would you like to use this anyways?"
                    Case "Internet"
                        FehlerText = "Die eingegebene Internet Adresse ist falsch! Möchten Sie diese dennoch übernehmen?"
                        FehlerTextEN = "The Internet address you entered is incorrect! Would you like to use this anyways?"
                    ' This branch is reached only if the check reports failure with an error code
                    ' that isn't listed above.
                    Case Else
                        FehlerText = "Unbekannter Fehler bei Ihren Daten! Möchten Sie diesen ignorieren?"
                        FehlerTextEN = "Unknown error in your data! Ignore?"
                End Select
                'Abfrage welche Sprache ausgewählt wurde
                Select Case StandardEinstellungen.Sprache
                    ' Unlike the empty-name prompt, this one asks Yes/No, and the language choice
                    ' affects only the wording.
                    Case "Deutsch"
                        Ergebnis = MsgBox(FehlerText, MsgBoxStyle.YesNo, MsgTitle)
                    Case "English"
                        Ergebnis = MsgBox(FehlerTextEN, MsgBoxStyle.YesNo, MsgTitle)
                    Case Else
                        Ergebnis = MsgBox(FehlerText, MsgBoxStyle.YesNo, MsgTitle)
                End Select
                ' No cancels the save and keeps the form open with all input intact. Yes continues
                ' and stores the data exactly as entered.
                If Ergebnis = MsgBoxResult.No Then
                    'Focus auf Name
                    txtName.Focus()
                    'Sprung aus der Funktion...
                    Exit Sub
                End If
            End If
            'Überprüfe ob die Kategorie angegeben wurde
            If cmbKategorie.Text <> "" Then
                'Einstellung für das Abspeichern von Kategorien
                If StandardEinstellungen.AdrKategSpeichern = True Then
                    'Gibt es schon Kategorien?
                    If IsNothing(AdressKategorien) = False Then
                        ' KategorieVorhanden is True once the typed category is found in the list.
                        KategorieVorhanden = False
                        'Nachforsche ob die Kategorie schon in der Liste ist!
                        For k = 0 To UBound(AdressKategorien) Step 1
                            'Wenn Kategorie schon besteht...
                            If AdressKategorien(k) = cmbKategorie.Text Then
                                'Beendigung der Suche und melden das es schon Vorhanden ist
                                KategorieVorhanden = True
                                ' The search stops at the first matching entry, so a category
                                ' already in the list is never added twice through this path.
                                Exit For
                            End If
                        Next
                        'Ist die Kategorie NICHT vorhanden?
                        If KategorieVorhanden = False Then
                            'Kategorie zu den Kategorien hinzufügen
                            ReDim Preserve AdressKategorien(UBound(AdressKategorien) + 1)
                            ' The array grows by one slot, keeping the existing entries, and the
                            ' typed category goes into the new last slot. For example, three
                            ' categories (UBound 2) become four, with the new one at index 3.
                            AdressKategorien(UBound(AdressKategorien)) = cmbKategorie.Text
                        End If
                    Else
                        'Kategorie übernehmen
                        ReDim AdressKategorien(0)
                        ' With no category list yet, a one-element array holding just this
                        ' category is created.
                        AdressKategorien(0) = cmbKategorie.Text
                    End If
                End If
            End If
            'Wenn es ein neuer Datensatz ist, wird er dann hinzugefügt
            If AdressBuchEintrNeu = True Then
                'Neue Zeile erstelllen
                Zeile = TabelleAdressbuch.NewRow
                'ID generieren
                If TabelleAdressbuch.Rows.Count > 0 Then
                    ' The new ID is the ID of the last row in the table plus one, not the largest
                    ' ID. For example, rows with IDs 1, 2 and 5 in that order give 6.
                    Zeile("ID") = TabelleAdressbuch.Rows(TabelleAdressbuch.Rows.Count - 1)("ID") + 1
                Else
                    ' An empty table starts numbering at 1.
                    Zeile("ID") = 1
                End If
                ' The creation date is stored as text, converted with the current culture's date
                ' format.
                Zeile("Datum") = CStr(Date.Today)
                ' Columns are written by name when a record is created. The edit path below writes
                ' the same fields by position instead.
                Zeile("Name") = txtName.Text
                Zeile("Vorname") = txtVorname.Text
                Zeile("Firma") = txtFirma.Text
                Zeile("Adresse") = txtAdresse.Text
                Zeile("Telefon") = txtTelefon.Text
                Zeile("Fax") = txtFax.Text
                Zeile("Mobil") = txtMobil.Text
                Zeile("EMail") = txtEMail.Text
                Zeile("Internet") = txtInternet.Text
                Zeile("Kategorie") = cmbKategorie.Text
                Zeile("Bemerkungen") = txtBemerkungen.Text
                ' The Statistik column starts empty for every new entry and isn't touched when an
                ' entry is edited.
                Zeile("Statistik") = ""
                'Datensatz in die Tabelle einfügen
                TabelleAdressbuch.Rows.Add(Zeile)
                'Veränderungen eingeleitet
                AdressBuchAenderung = True
                'Schließen des Fensters
                Me.Close()
            Else
                'Aktuellen Datensatz prüfen
                Try
                    ' ErmTabellenIndex maps the grid's current row to the matching row index in
                    ' TabelleAdressbuch. If the grid has no current row, the property access
                    ' throws and the Catch turns that into -1.
                    i = ErmTabellenIndex(FormAdressBuch.grdAdressen.CurrentRow.Index, FormAdressBuch.grdAdressen, TabelleAdressbuch)
                Catch ex As Exception
                    ' With -1, nothing is written back, but the change flag is still set and the
                    ' form still closes.
                    i = -1
                End Try
                'Daten übertragen, falls Datensatz vorhanden
                If i > -1 Then
                    ' Positions 2 to 12 hold the same fields, in the same order, that
                    ' Einstellen_Fenster_AdrEintr reads into the form. Columns 0 (the ID) and 1
                    ' are left unchanged, so these positions must stay in step with the table's
                    ' column order.
                    TabelleAdressbuch.Rows(i)(2) = txtName.Text
                    TabelleAdressbuch.Rows(i)(3) = txtVorname.Text
                    TabelleAdressbuch.Rows(i)(4) = txtFirma.Text
                    TabelleAdressbuch.Rows(i)(5) = txtAdresse.Text
                    TabelleAdressbuch.Rows(i)(6) = txtTelefon.Text
                    TabelleAdressbuch.Rows(i)(7) = txtFax.Text
                    TabelleAdressbuch.Rows(i)(8) = txtMobil.Text
                    TabelleAdressbuch.Rows(i)(9) = txtEMail.Text
                    TabelleAdressbuch.Rows(i)(10) = txtInternet.Text
                    TabelleAdressbuch.Rows(i)(11) = cmbKategorie.Text
                    TabelleAdressbuch.Rows(i)(12) = txtBemerkungen.Text
                End If
                'Veränderungen eingeleitet
                AdressBuchAenderung = True
                'Schließen des Fensters
                Me.Close()
            End If
        End If
    End Sub
    '-------------------------------------------

    '-------------------Funktionen-------------------

    '-----------Sprache einstellen-----------
    Private Sub Sprache_Einstellen_AdrEintr()
        'Abfrage welche Sprache ausgewählt wurde
        Select Case StandardEinstellungen.Sprache
            ' The window title depends on the mode. Only the listed labels are translated here,
            ' and every other control keeps its designer text.
            Case "Deutsch"
                If AdressBuchEintrNeu = True Then
                    Me.Text = "Neuer Eintrag..."
                Else
                    Me.Text = "Eintrag ändern..."
                End If
                lblName.Text = "Name:*"
                lblVorname.Text = "Vorname:"
                lblFirma.Text = "Firma:"
                lblAdresse.Text = "Adresse:"
                lblKategorie.Text = "Kategorie:"
                lblBemerkungen.Text = "Bemerkungen:"
                lblIDNr.Text = "ID-Nr.:"
                lblTelefon.Text = "Telefon:"
                lblAutom.Text = "(automatisch)"
            ' English captions, with "Surname" for the required name field that is marked with an
            ' asterisk.
            Case "English"
                If AdressBuchEintrNeu = True Then
                    Me.Text = "New entry..."
                Else
                    Me.Text = "Changen entry..."
                End If
                lblName.Text = "Surname:*"
                lblVorname.Text = "Given name:"
                lblFirma.Text = "Company:"
                lblAdresse.Text = "Address:"
                lblKategorie.Text = "Category:"
                lblBemerkungen.Text = "Remarks:"
                lblIDNr.Text = "ID-No.:"
                lblTelefon.Text = "Telephone:"
                lblAutom.Text = "(automatically)"
            ' Unknown language settings get the German captions, matching the fallback used for
            ' the message boxes.
            Case Else
                If AdressBuchEintrNeu = True Then
                    Me.Text = "Neuer Eintrag..."
                Else
                    Me.Text = "Eintrag ändern..."
                End If
                lblName.Text = "Name:*"
                lblVorname.Text = "Vorname:"
                lblFirma.Text = "Firma:"
                lblAdresse.Text = "Adresse:"
                lblKategorie.Text = "Kategorie:"
                lblBemerkungen.Text = "Bemerkungen:"
                lblIDNr.Text = "ID-Nr.:"
                lblTelefon.Text = "Telefon:"
                lblAutom.Text = "(automatisch)"
        End Select
    End Sub
    '----------------------------------------

    '-----------Einstellungen für Fenster-----------
    Private Sub Einstellen_Fenster_AdrEintr()
        ' i walks the category array, and Index receives the table row of the entry being edited.
        Dim i As Integer
        Dim Index As Integer

        'Falls schon Kategorien vorhanden sind 
        If IsNothing(AdressKategorien) = False Then
            'Alle Kategorien von AdressKategorien hinzufügen
            For i = 0 To UBound(AdressKategorien) Step 1
                ' Each stored category becomes a choice in the combo box. The user can still type
                ' a new one, which cmdOK_Click then adds to AdressKategorien.
                cmbKategorie.Items.Add(AdressKategorien(i))
            Next
        End If

        '-Soll Eintrag Überarbeitet werden-
        If AdressBuchEintrNeu = False Then
            'Aktuellen Datensatz prüfen
            Try
                ' This is the same grid-to-table lookup used on OK, so the row shown here is the
                ' row that gets overwritten, as long as the grid selection doesn't change in
                ' between.
                Index = ErmTabellenIndex(FormAdressBuch.grdAdressen.CurrentRow.Index, FormAdressBuch.grdAdressen, TabelleAdressbuch)
            Catch ex As Exception
                ' A failed lookup leaves every field empty and the ID label unset in edit mode.
                Index = -1
            End Try
            'Daten übertragen, falls Datensatz vorhanden
            If Index > -1 Then
                ' Columns 2 to 12 are copied in the order cmdOK_Click writes them back, and column
                ' 11 sets the combo box text directly, even if that category isn't in the list.
                txtName.Text = TabelleAdressbuch.Rows(Index)(2)
                txtVorname.Text = TabelleAdressbuch.Rows(Index)(3)
                txtFirma.Text = TabelleAdressbuch.Rows(Index)(4)
                txtAdresse.Text = TabelleAdressbuch.Rows(Index)(5)
                txtTelefon.Text = TabelleAdressbuch.Rows(Index)(6)
                txtFax.Text = TabelleAdressbuch.Rows(Index)(7)
                txtMobil.Text = TabelleAdressbuch.Rows(Index)(8)
                txtEMail.Text = TabelleAdressbuch.Rows(Index)(9)
                txtInternet.Text = TabelleAdressbuch.Rows(Index)(10)
                cmbKategorie.Text = TabelleAdressbuch.Rows(Index)(11)
                txtBemerkungen.Text = TabelleAdressbuch.Rows(Index)(12)
                ' Column 0 is shown as the read-only ID; it can't be edited on this form.
                lblIDNrWert.Text = TabelleAdressbuch.Rows(Index)(0)
            Else
                'Schluss...
                Exit Sub
            End If
        End If
    End Sub
    '-------------------------------------------

    '-----------Daten Überprüfung-----------
    Private Sub Pruefe_Plausibel_Eintrag(ByRef Plausibel As Boolean, ByRef Fehler As String)
        'Vorbelegen der Variablen
        Plausibel = True
        ' Both values start as "valid". Each failing check sets Plausibel to False and overwrites
        ' Fehler, so the last failing check decides the message.
        Fehler = ""

        '---E-Mail Überprüfung---
        If txtEMail.Text <> "" Then
            'Auf @ und . testen...
            If (InStr(txtEMail.Text, "@") = 0) Or (InStr(txtEMail.Text, ".") = 0) Then
                'Der Test ging schief!
                Plausibel = False
                ' The check only needs an "@" and a "." somewhere in the text. "a.b@c" passes,
                ' while "name@host" fails.
                Fehler = "EMail"
            End If
        End If

        '---Internetadresse Überprüfung---
        If txtInternet.Text <> "" Then
            'Auf Internet testen...
            If txtInternet.Text.Length >= 8 Then
                If (txtInternet.Text.Substring(0, 7).ToLower <> "http://") And (txtInternet.Text.Substring(0, 8).ToLower <> "https://") Then
                    If txtInternet.Text.Substring(0, 4).ToLower <> "www." Then
                        'Der Test ging schief!
                        Plausibel = False
                        Fehler = "Internet"
                    End If
                End If
            ElseIf txtInternet.Text.Length >= 4 Then
                If txtInternet.Text.Substring(0, 4).ToLower <> "www." Then
                    'Der Test ging schief!
                    Plausibel = False
                    Fehler = "Internet"
                End If
            Else
                'Der Test ging schief!
                Plausibel = False
                ' Any non-empty address shorter than 4 characters fails, since no accepted prefix
                ' fits.
                Fehler = "Internet"
            End If
        End If
    End Sub
    '---------------------------------------------

    '-------------------------------------------------
End Class
