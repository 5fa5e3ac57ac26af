''' <summary>
''' Lets the user edit program settings and their own contact, bank and tax data on a working copy,
''' so the live values stay unchanged until the user confirms. On load, the live
''' StandardEinstellungen and PersoenlicheDaten are copied into TempStandardEinstellungen and
''' TempPersoenlicheDaten. Captions are then set once for the current language, and
''' Einstellen_Fenster_Optionen fills the controls from the temp copies and the shared
''' FormatVorlagen and Verteiler arrays. Change handlers write control values back into the temp
''' copies, and buttons that open sub-dialogs refill the controls once those close. OK asks
''' AenderungErfolgt whether any temp value differs, asks for confirmation and copies the temp
''' values back, while Cancel only closes. Deleting the category history is the exception: it clears
''' AdressKategorien at once, whichever button later ends the dialog.
''' </summary>
Public Class frmOptionen

    Private Sub frmOptionen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Publishes this instance through the shared FormOptionen variable, so code outside the
        ' form can reach the open dialog.
        FormOptionen = Me
        ' These copies must come before Einstellen_Fenster_Optionen, which reads only the temp
        ' values; otherwise the controls would show whatever the temp variables still held from an
        ' earlier opening.
        Swap_StdEinstellungen(TempStandardEinstellungen, StandardEinstellungen)
        Swap_PersDaten(TempPersoenlicheDaten, PersoenlicheDaten)
        Sprache_Einstellen_Optionen()
        Einstellen_Fenster_Optionen()
        ' Distribution lists are offered only in the full version; otherwise both the manage
        ' button and the default-list combo stay disabled.
        If StandardEinstellungen.Vollversion = False Then
            cmdAdrVerteiler.Enabled = False
            cmbAdrVerteiler.Enabled = False
        Else
            cmdAdrVerteiler.Enabled = True
            cmbAdrVerteiler.Enabled = True
        End If
    End Sub


    Private Sub cmbAllgSprache_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAllgSprache.SelectedIndexChanged
        ' Only the temp copy changes. Captions keep following StandardEinstellungen.Sprache and
        ' are set only in Load, so a new language appears in this form only after OK and a fresh
        ' opening.
        TempStandardEinstellungen.Sprache = cmbAllgSprache.Text
    End Sub

    Private Sub cmdAllgFormatVerw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllgFormatVerw.Click
        Dim frmFormatVorl As New frmOptionenFormatVorlagen
        frmFormatVorl.ShowDialog()
        ' Refilling the controls after the modal dialog closes makes the combo list the current
        ' FormatVorlagen entries and reselect TempStandardEinstellungen.StdFormVorl.
        Einstellen_Fenster_Optionen()
    End Sub

    Private Sub cmbAllgFormatVorl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAllgFormatVorl.SelectedIndexChanged
        ' Without templates there is nothing to choose, so no index is stored. Setting
        ' SelectedIndex inside Einstellen_Fenster_Optionen also raises this handler when the index
        ' changes, which writes that same index back.
        If IsNothing(FormatVorlagen) = False Then
            TempStandardEinstellungen.StdFormVorl = cmbAllgFormatVorl.SelectedIndex
        End If
    End Sub

    Private Sub chkAdrKategSpeichern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdrKategSpeichern.CheckedChanged
        TempStandardEinstellungen.AdrKategSpeichern = chkAdrKategSpeichern.Checked
    End Sub

    ''' <summary>
    ''' Asks in English when the language is English and in German for any other value, including an
    ''' empty one.
    ''' </summary>
    Private Sub cmdAdrKategLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdrKategLoeschen.Click
        Dim MsgBoxErgebnis As MsgBoxResult
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                MsgBoxErgebnis = MsgBox("Möchten Sie die Historie der Kategorien wirklich dauerhaft löschen?", MsgBoxStyle.OkCancel, MsgTitle)
            Case "English"
                MsgBoxErgebnis = MsgBox("Do you really want to delete the history of kategories permanently?", MsgBoxStyle.OkCancel, MsgTitle)
            Case Else
                MsgBoxErgebnis = MsgBox("Möchten Sie die Historie der Kategorien wirklich dauerhaft löschen?", MsgBoxStyle.OkCancel, MsgTitle)
        End Select
        If MsgBoxErgebnis = MsgBoxResult.Ok Then
            ' Acts on the shared AdressKategorien directly rather than on a temp copy, so
            ' cancelling the options dialog afterwards does not bring the history back.
            AdressKategorien = Nothing
        End If
    End Sub

    Private Sub cmdAdrVerteiler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdrVerteiler.Click
        Dim frmVerteiler As New frmAdressbuchVerteiler
        frmVerteiler.ShowDialog()
        ' Refilling after the modal dialog makes cmbAdrVerteiler list the current Verteiler
        ' entries.
        Einstellen_Fenster_Optionen()
    End Sub

    Private Sub cmbAdrVerteiler_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAdrVerteiler.SelectedIndexChanged
        ' Same guard as the template combo: with no distribution lists, no default index is
        ' stored.
        If IsNothing(Verteiler) = False Then
            TempStandardEinstellungen.StdVerteiler = cmbAdrVerteiler.SelectedIndex
        End If
    End Sub

    Private Sub lnkPersEMailWert_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPersEMailWert.LinkClicked
        ' Empty text starts nothing; otherwise the address is handed to the shell as a mailto URI,
        ' which opens the system's default mail handler.
        If lnkPersEMailWert.Text <> "" Then
            System.Diagnostics.Process.Start("mailto:" & lnkPersEMailWert.Text)
        End If
    End Sub

    Private Sub lnkPersInternetWert_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPersInternetWert.LinkClicked
        If lnkPersInternetWert.Text <> "" Then
            ' The text goes to Process.Start unchanged, so the operating system's association for
            ' that string decides what opens.
            System.Diagnostics.Process.Start(lnkPersInternetWert.Text)
        End If
    End Sub

    Private Sub cmdPersAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPersAendern.Click
        Dim frmPersDaten As New frmOptionenPersDatenAendern
        frmPersDaten.ShowDialog()
        ' Refilling also switches the button caption between New and Change, depending on whether
        ' personal data is now present.
        Einstellen_Fenster_Optionen()
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        ' Closing without copying leaves StandardEinstellungen and PersoenlicheDaten as they were;
        ' the temp copies keep the discarded edits until the next Load overwrites them.
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' When nothing differs, the form simply closes. Otherwise a Yes/No confirmation follows in
        ' the current language, with German as the fallback.
        If AenderungErfolgt() = True Then
            Dim MsgBoxErgebnis As MsgBoxResult
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    MsgBoxErgebnis = MsgBox("Sind Sie sicher, dass Sie die gewählten Änderungen dauerhaft übernehmen wollen?", MsgBoxStyle.YesNo, MsgTitle)
                Case "English"
                    MsgBoxErgebnis = MsgBox("Are you sure to use the selected options permanentely?", MsgBoxStyle.YesNo, MsgTitle)
                Case Else
                    MsgBoxErgebnis = MsgBox("Sind Sie sicher, dass Sie die gewählten Änderungen dauerhaft übernehmen wollen?", MsgBoxStyle.YesNo, MsgTitle)
            End Select
            ' Answering No jumps to NoChange at the end of the sub, so the form stays open and the
            ' edits remain in the temp copies for another try.
            If MsgBoxErgebnis = MsgBoxResult.No Then
                GoTo NoChange
            End If
            ' Same copies as in Load, but in the opposite direction, so the confirmed temp values
            ' become the live ones.
            Swap_StdEinstellungen(StandardEinstellungen, TempStandardEinstellungen)
            Swap_PersDaten(PersoenlicheDaten, TempPersoenlicheDaten)
            Me.Close()
        Else
            Me.Close()
        End If
NoChange:
    End Sub

    ''' <summary>
    ''' Sets every caption from StandardEinstellungen.Sprache: English gets English texts, and any
    ''' other value falls back to German. Tab pages are addressed by index, so the tab control must
    ''' keep the order general, personal data, address book. The cmdPersAendern caption set here is
    ''' replaced by Einstellen_Fenster_Optionen, which Load calls next.
    ''' </summary>
    Private Sub Sprache_Einstellen_Optionen()
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Optionen"
                tabOptionen.TabPages(0).Text = "Allgemein"
                lblAllgSprache.Text = "Sprache"
                lblAllgFormatVorl.Text = "Formatvorlagen"
                cmdAllgFormatVerw.Text = "Verwalten..."

                tabOptionen.TabPages(1).Text = "Persönliche Daten"
                grpPersKontaktDaten.Text = "Kontaktdaten"
                grpPersBankVerb.Text = "Bankverbindung"
                grpPersSteuerDaten.Text = "Steuerdaten"
                lblPersName.Text = "Name:"
                lblPersFirma.Text = "Firma:"
                lblPersAdresse.Text = "Adresse:"
                lblPersKtoNr.Text = "Konto-Nr.:"
                lblPersBlz.Text = "BLZ:"
                lblPersKreditInst.Text = "Kreditinstitut:"
                lblPersTelefon.Text = "Telefon:"
                lblPersSteuerNr.Text = "Steuer-Nr.:"
                lblPersUstIDNr.Text = "Ust.-ID Nr.:"
                lblPersGericht.Text = "Gericht:"
                lblPersEintr.Text = "Eintrag:"
                cmdPersAendern.Text = "Aendern"

                tabOptionen.TabPages(2).Text = "Adressbuch"
                chkAdrKategSpeichern.Text = "Kategorien automatisch speichern"
                cmdAdrKategLoeschen.Text = "Historie löschen"
                lblAdrVerteiler.Text = "Verteiler"
                cmdAdrVerteiler.Text = "Verwalten..."
                cmdAbbrechen.Text = "Abbrechen"

            Case "English"
                Me.Text = "Options"
                tabOptionen.TabPages(0).Text = "General"
                lblAllgSprache.Text = "Language"
                lblAllgFormatVorl.Text = "Style templates"
                cmdAllgFormatVerw.Text = "Manage..."

                tabOptionen.TabPages(1).Text = "Personal data"
                grpPersKontaktDaten.Text = "Contact data"
                grpPersBankVerb.Text = "Bank account"
                grpPersSteuerDaten.Text = "Taxation data"
                lblPersName.Text = "Surname:"
                lblPersFirma.Text = "Company:"
                lblPersAdresse.Text = "Address:"
                lblPersKtoNr.Text = "Account-no.:"
                lblPersBlz.Text = "Bank-ID:"
                lblPersKreditInst.Text = "Bank:"
                lblPersTelefon.Text = "Telephone:"
                lblPersSteuerNr.Text = "Tax-No.:"
                lblPersUstIDNr.Text = "Ust.-ID No.:"
                lblPersGericht.Text = "Court:"
                lblPersEintr.Text = "Register entry:"
                cmdPersAendern.Text = "Change"

                tabOptionen.TabPages(2).Text = "Address book"
                chkAdrKategSpeichern.Text = "Save categories automatically"
                cmdAdrKategLoeschen.Text = "Delete history"
                lblAdrVerteiler.Text = "Groups"
                cmdAdrVerteiler.Text = "Manage..."

                cmdAbbrechen.Text = "Cancel"

            Case Else
                Me.Text = "Optionen"
                tabOptionen.TabPages(0).Text = "Allgemein"
                lblAllgSprache.Text = "Sprache"
                lblAllgFormatVorl.Text = "Formatvorlagen"
                cmdAllgFormatVerw.Text = "Verwalten..."

                tabOptionen.TabPages(1).Text = "Persönliche Daten"
                grpPersKontaktDaten.Text = "Kontaktdaten"
                grpPersBankVerb.Text = "Bankverbindung"
                grpPersSteuerDaten.Text = "Steuerdaten"
                lblPersName.Text = "Name:"
                lblPersFirma.Text = "Firma:"
                lblPersAdresse.Text = "Adresse:"
                lblPersKtoNr.Text = "Konto-Nr.:"
                lblPersBlz.Text = "BLZ:"
                lblPersKreditInst.Text = "Kreditinstitut:"
                lblPersTelefon.Text = "Telefon:"
                lblPersSteuerNr.Text = "Steuer-Nr.:"
                lblPersUstIDNr.Text = "Ust.-ID Nr.:"
                lblPersGericht.Text = "Gericht:"
                lblPersEintr.Text = "Eintrag:"
                cmdPersAendern.Text = "Aendern:"

                tabOptionen.TabPages(2).Text = "Adressbuch"
                chkAdrKategSpeichern.Text = "Kategorien automatisch speichern"
                cmdAdrKategLoeschen.Text = "Historie löschen"
                lblAdrVerteiler.Text = "Verteiler"
                cmdAdrVerteiler.Text = "Verwalten..."

                cmdAbbrechen.Text = "Abbrechen"
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds all three tabs from the temp copies and the shared arrays. Each combo is cleared
    ''' before it is filled, so calling this again after a sub-dialog does not duplicate entries.
    ''' </summary>
    Private Sub Einstellen_Fenster_Optionen()
        Dim i, v As Integer

        'Allgemein
        cmbAllgSprache.Items.Clear()
        cmbAllgSprache.Text = ""
        cmbAllgSprache.Items.Add("Deutsch")
        cmbAllgSprache.Items.Add("English")
        ' Example: a temp language of English selects English, while any other value, empty
        ' included, shows Deutsch.
        Select Case TempStandardEinstellungen.Sprache
            Case "Deutsch"
                cmbAllgSprache.Text = "Deutsch"
            Case "English"
                cmbAllgSprache.Text = "English"
            Case Else
                cmbAllgSprache.Text = "Deutsch"
        End Select
        cmbAllgFormatVorl.Items.Clear()
        cmbAllgFormatVorl.Text = ""
        ' UBound gives the last index, so three templates add entries 0 to 2. The stored
        ' StdFormVorl must then be -1 or within that range for SelectedIndex to accept it.
        If IsNothing(FormatVorlagen) = False Then
            For i = 0 To UBound(FormatVorlagen)
                cmbAllgFormatVorl.Items.Add(FormatVorlagen(i).Name)
            Next
            cmbAllgFormatVorl.SelectedIndex = TempStandardEinstellungen.StdFormVorl
        End If

        'Persönliche Daten
        lblPersNameWert.Text = TempPersoenlicheDaten.Vorname & " " & TempPersoenlicheDaten.Name
        lblPersFirmaWert.Text = TempPersoenlicheDaten.Firma
        ' The address label gets two lines: street, a line feed, then postcode and city separated
        ' by a space.
        lblPersAdresseWert.Text = TempPersoenlicheDaten.Strasse _
        & Chr(10) & TempPersoenlicheDaten.PLZ & " " & TempPersoenlicheDaten.Ort
        lblPersTelefonWert.Text = TempPersoenlicheDaten.Telefon
        lblPersMobilWert.Text = TempPersoenlicheDaten.Mobil
        lblPersFaxWert.Text = TempPersoenlicheDaten.Fax
        lnkPersEMailWert.Text = TempPersoenlicheDaten.EMail
        lnkPersInternetWert.Text = TempPersoenlicheDaten.Internet
        lblPersKtoNrWert.Text = TempPersoenlicheDaten.KontoNr
        lblPersBlzWert.Text = TempPersoenlicheDaten.BLZ
        lblPersKreditInstWert.Text = TempPersoenlicheDaten.KreditInstitut
        lblPersSteuerNrWert.Text = TempPersoenlicheDaten.SteuerNummer
        lblPersUstIDNrWert.Text = TempPersoenlicheDaten.UstNummer
        lblPersGerichtWert.Text = TempPersoenlicheDaten.RegisterGericht
        lblPersEintrWert.Text = TempPersoenlicheDaten.RegisterEintrag
        ' The button reads New only when all twelve fields tested here are empty, and Change
        ' otherwise; tax and register fields are not part of this test. The caption language
        ' follows StandardEinstellungen.Sprache, with German as the fallback.
        If TempPersoenlicheDaten.Name = "" And TempPersoenlicheDaten.Vorname = "" _
        And TempPersoenlicheDaten.Firma = "" And TempPersoenlicheDaten.Adresse = "" _
        And TempPersoenlicheDaten.KontoNr = "" And TempPersoenlicheDaten.BLZ = "" _
        And TempPersoenlicheDaten.KreditInstitut = "" And TempPersoenlicheDaten.Telefon = "" _
        And TempPersoenlicheDaten.Mobil = "" And TempPersoenlicheDaten.Fax = "" _
        And TempPersoenlicheDaten.EMail = "" And TempPersoenlicheDaten.Internet = "" Then
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    cmdPersAendern.Text = "Neu"
                Case "English"
                    cmdPersAendern.Text = "New"
                Case Else
                    cmdPersAendern.Text = "Neu"
            End Select
        Else
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    cmdPersAendern.Text = "Ändern"
                Case "English"
                    cmdPersAendern.Text = "Change"
                Case Else
                    cmdPersAendern.Text = "Ändern"
            End Select
        End If

        'Adressbuch
        chkAdrKategSpeichern.Checked = TempStandardEinstellungen.AdrKategSpeichern
        ' Same pattern as the template combo: cleared, refilled from Verteiler and set to
        ' StdVerteiler, which must be -1 or within 0 to UBound(Verteiler).
        cmbAdrVerteiler.Items.Clear()
        cmbAdrVerteiler.Text = ""
        If IsNothing(Verteiler) = False Then
            For v = 0 To UBound(Verteiler)
                cmbAdrVerteiler.Items.Add(Verteiler(v).Name)
            Next
            cmbAdrVerteiler.SelectedIndex = TempStandardEinstellungen.StdVerteiler
        End If
    End Sub


    ''' <summary>
    ''' Copies four settings fields from the second argument into the first, ByRef one; nothing is
    ''' exchanged. Only these four fields are carried over, so a new settings field must be added
    ''' here and in AenderungErfolgt to be saved and detected.
    ''' </summary>
    Private Sub Swap_StdEinstellungen(ByRef StdEinst_1 As StdEinst, ByVal StdEinst_2 As StdEinst)
        StdEinst_1.Sprache = StdEinst_2.Sprache
        StdEinst_1.AdrKategSpeichern = StdEinst_2.AdrKategSpeichern
        StdEinst_1.StdFormVorl = StdEinst_2.StdFormVorl
        StdEinst_1.StdVerteiler = StdEinst_2.StdVerteiler
    End Sub

    ''' <summary>
    ''' Copies eighteen personal fields from the second argument into the first, ByRef one.
    ''' AenderungErfolgt compares the same eighteen fields, so the two lists must stay in step.
    ''' </summary>
    Private Sub Swap_PersDaten(ByRef PersDaten_1 As PersDaten, ByVal PersDaten_2 As PersDaten)
        PersDaten_1.Name = PersDaten_2.Name
        PersDaten_1.Vorname = PersDaten_2.Vorname
        PersDaten_1.Firma = PersDaten_2.Firma
        PersDaten_1.Strasse = PersDaten_2.Strasse
        PersDaten_1.PLZ = PersDaten_2.PLZ
        PersDaten_1.Ort = PersDaten_2.Ort
        PersDaten_1.Telefon = PersDaten_2.Telefon
        PersDaten_1.Mobil = PersDaten_2.Mobil
        PersDaten_1.Fax = PersDaten_2.Fax
        PersDaten_1.EMail = PersDaten_2.EMail
        PersDaten_1.Internet = PersDaten_2.Internet
        PersDaten_1.KontoNr = PersDaten_2.KontoNr
        PersDaten_1.BLZ = PersDaten_2.BLZ
        PersDaten_1.KreditInstitut = PersDaten_2.KreditInstitut
        PersDaten_1.SteuerNummer = PersDaten_2.SteuerNummer
        PersDaten_1.UstNummer = PersDaten_2.UstNummer
        PersDaten_1.RegisterGericht = PersDaten_2.RegisterGericht
        PersDaten_1.RegisterEintrag = PersDaten_2.RegisterEintrag
    End Sub
    ''' <summary>
    ''' Returns True at the first difference between live and temp values, checking language,
    ''' template, personal data, category flag and distribution list in that order. Template and
    ''' distribution list indexes count only while FormatVorlagen or Verteiler exist; for example,
    ''' with Verteiler Nothing, a StdVerteiler of 2 against 0 still yields False.
    ''' </summary>
    Private Function AenderungErfolgt() As Boolean
        AenderungErfolgt = False
        'Allgemein
        If StandardEinstellungen.Sprache <> TempStandardEinstellungen.Sprache Then AenderungErfolgt = True : Exit Function
        ' The default template index is compared only when templates exist.
        If IsNothing(FormatVorlagen) = False Then
            If StandardEinstellungen.StdFormVorl <> TempStandardEinstellungen.StdFormVorl Then
                AenderungErfolgt = True : Exit Function
            End If
        End If
        'Persönliche Daten
        If PersoenlicheDaten.Name <> TempPersoenlicheDaten.Name _
        Or PersoenlicheDaten.Vorname <> TempPersoenlicheDaten.Vorname _
        Or PersoenlicheDaten.Firma <> TempPersoenlicheDaten.Firma _
        Or PersoenlicheDaten.Strasse <> TempPersoenlicheDaten.Strasse _
        Or PersoenlicheDaten.PLZ <> TempPersoenlicheDaten.PLZ _
        Or PersoenlicheDaten.Ort <> TempPersoenlicheDaten.Ort _
        Or PersoenlicheDaten.KontoNr <> TempPersoenlicheDaten.KontoNr _
        Or PersoenlicheDaten.BLZ <> TempPersoenlicheDaten.BLZ _
        Or PersoenlicheDaten.KreditInstitut <> TempPersoenlicheDaten.KreditInstitut _
        Or PersoenlicheDaten.Telefon <> TempPersoenlicheDaten.Telefon _
        Or PersoenlicheDaten.Mobil <> TempPersoenlicheDaten.Mobil _
        Or PersoenlicheDaten.Fax <> TempPersoenlicheDaten.Fax _
        Or PersoenlicheDaten.EMail <> TempPersoenlicheDaten.EMail _
        Or PersoenlicheDaten.Internet <> TempPersoenlicheDaten.Internet _
        Or PersoenlicheDaten.SteuerNummer <> TempPersoenlicheDaten.SteuerNummer _
        Or PersoenlicheDaten.UstNummer <> TempPersoenlicheDaten.UstNummer _
        Or PersoenlicheDaten.RegisterEintrag <> TempPersoenlicheDaten.RegisterEintrag _
        Or PersoenlicheDaten.RegisterGericht <> TempPersoenlicheDaten.RegisterGericht Then
            ' A difference in any one of the eighteen personal fields is enough.
            AenderungErfolgt = True : Exit Function
        End If
        'Adressbuch
        If StandardEinstellungen.AdrKategSpeichern <> TempStandardEinstellungen.AdrKategSpeichern Then
            ' The category flag is compared directly, since the checkbox always holds a value.
            AenderungErfolgt = True : Exit Function
        End If

        ' Last check; if nothing differed, the function keeps the False set at its start.
        If IsNothing(Verteiler) = False Then
            If StandardEinstellungen.StdVerteiler <> TempStandardEinstellungen.StdVerteiler Then
                AenderungErfolgt = True : Exit Function
            End If
        End If

    End Function
End Class
