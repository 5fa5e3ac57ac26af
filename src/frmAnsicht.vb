''' <summary>
''' Lets the user choose which of four views (address book, tasks, income/expenses or overview)
''' appears on the left and on the right side. It works on copies of the two settings until OK is
''' pressed. On load the copies are filled from StandardEinstellungen, the captions are set by
''' language, and Einstellen_Fenster_Ansicht checks the radio buttons that match the copies. Each
''' radio handler writes its view into the matching copy and calls that method again, which disables
''' the opposite side's button for the same view. OK writes both copies back to
''' StandardEinstellungen, and Cancel closes without saving.
''' </summary>
Public Class frmAnsicht
    ''' <summary>
    ''' Working copy of the left side's view key. The handlers store only "Adressbuch", "Aufgaben",
    ''' "Uebersicht" or "EinAus" here, and only cmdOK_Click copies it back to the settings.
    ''' </summary>
    Private TempAnsLinks As String
    Private TempAnsRechts As String
    ''' <summary>
    ''' Set while Einstellen_Fenster_Ansicht runs, because setting Checked there raises the
    ''' handlers, which call it again; this flag makes those nested calls return at once.
    ''' </summary>
    Private blnEinstellen As Boolean

    Private Sub frmAnsicht_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The copies must be filled before the sync below, because that sync reads them and the
        ' handlers it triggers write them.
        TempAnsLinks = StandardEinstellungen.AnsLinks
        TempAnsRechts = StandardEinstellungen.AnsRechts
        Call Sprache_Einst_Ansicht()
        Call Einstellen_Fenster_Ansicht()
    End Sub

    Private Sub rdbAdressBuchLinks_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbAdressBuchLinks.CheckedChanged
        ' Acts only when the button becomes checked; unchecking the previous choice also raises
        ' CheckedChanged and is ignored, so the copy keeps the new view.
        If rdbAdressBuchLinks.Checked Then
            TempAnsLinks = "Adressbuch"
            Call Einstellen_Fenster_Ansicht()
        End If
    End Sub

    Private Sub rdbAdressBuchRechts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbAdressBuchRechts.CheckedChanged
        ' Same pattern as the left handlers, but writes the right side's copy.
        If rdbAdressBuchRechts.Checked Then
            TempAnsRechts = "Adressbuch"
            Call Einstellen_Fenster_Ansicht()
        End If
    End Sub

    Private Sub rdbAufgabenLinks_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbAufgabenLinks.CheckedChanged
        If rdbAufgabenLinks.Checked Then
            TempAnsLinks = "Aufgaben"
            Call Einstellen_Fenster_Ansicht()
        End If
    End Sub

    Private Sub rdbAufgabenRechts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbAufgabenRechts.CheckedChanged
        If rdbAufgabenRechts.Checked Then
            TempAnsRechts = "Aufgaben"
            Call Einstellen_Fenster_Ansicht()
        End If
    End Sub

    Private Sub rdbUebersichtLinks_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbUebersichtLinks.CheckedChanged
        If rdbUebersichtLinks.Checked Then
            TempAnsLinks = "Uebersicht"
            Call Einstellen_Fenster_Ansicht()
        End If
    End Sub

    Private Sub rdbUebersichtRechts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbUebersichtRechts.CheckedChanged
        If rdbUebersichtRechts.Checked Then
            TempAnsRechts = "Uebersicht"
            Call Einstellen_Fenster_Ansicht()
        End If
    End Sub

    Private Sub rdbEinAusLinks_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbEinAusLinks.CheckedChanged
        If rdbEinAusLinks.Checked Then
            TempAnsLinks = "EinAus"
            Call Einstellen_Fenster_Ansicht()
        End If
    End Sub

    Private Sub rdbEinAusRechts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbEinAusRechts.CheckedChanged
        If rdbEinAusRechts.Checked Then
            TempAnsRechts = "EinAus"
            Call Einstellen_Fenster_Ansicht()
        End If
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        ' Closes without writing the copies back, so StandardEinstellungen keeps the values it had
        ' when the dialog opened.
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' This is the only place where the choices reach the shared settings.
        StandardEinstellungen.AnsLinks = TempAnsLinks
        StandardEinstellungen.AnsRechts = TempAnsRechts
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enables every option, then disables the view taken by the other side, so each side can never
    ''' pick the view already shown on the opposite side. Setting Checked here raises
    ''' CheckedChanged, whose handlers update the copies but do not re-enter this method, so two
    ''' sides stored with the same view cannot check and clear each other without end.
    ''' </summary>
    Private Sub Einstellen_Fenster_Ansicht()
        If blnEinstellen Then Exit Sub
        blnEinstellen = True
        ' Re-enables everything first, so a view freed by the other side's last change can be
        ' chosen again. For example, if the right side moves from Aufgaben to EinAus,
        ' rdbAufgabenLinks is enabled again and only rdbEinAusLinks ends up disabled.
        rdbAdressBuchLinks.Enabled = True
        rdbAdressBuchRechts.Enabled = True
        rdbAufgabenLinks.Enabled = True
        rdbAufgabenRechts.Enabled = True
        rdbEinAusLinks.Enabled = True
        rdbEinAusRechts.Enabled = True
        rdbUebersichtLinks.Enabled = True
        rdbUebersichtRechts.Enabled = True

        Select Case TempAnsLinks
            Case "Adressbuch"
                rdbAdressBuchLinks.Checked = True
                rdbAdressBuchRechts.Checked = False
                rdbAdressBuchRechts.Enabled = False
            Case "Aufgaben"
                rdbAufgabenLinks.Checked = True
                rdbAufgabenRechts.Checked = False
                rdbAufgabenRechts.Enabled = False
            Case "Uebersicht"
                rdbUebersichtLinks.Checked = True
                rdbUebersichtRechts.Checked = False
                rdbUebersichtRechts.Enabled = False
            Case "EinAus"
                rdbEinAusLinks.Checked = True
                rdbEinAusRechts.Checked = False
                rdbEinAusRechts.Enabled = False
            ' An unknown or empty stored key falls back to Adressbuch. If that button was not
            ' already checked, checking it raises its handler, which writes "Adressbuch" into
            ' TempAnsLinks, so the copy is brought into line as well.
            Case Else
                rdbAdressBuchLinks.Checked = True
                rdbAdressBuchRechts.Checked = False
                rdbAdressBuchRechts.Enabled = False
        End Select

        ' Runs after the left block, so if both copies name the same view, the right side ends
        ' with it checked and the left button for that view disabled.
        Select Case TempAnsRechts
            Case "Adressbuch"
                rdbAdressBuchRechts.Checked = True
                rdbAdressBuchLinks.Checked = False
                rdbAdressBuchLinks.Enabled = False
            Case "Aufgaben"
                rdbAufgabenRechts.Checked = True
                rdbAufgabenLinks.Checked = False
                rdbAufgabenLinks.Enabled = False
            Case "Uebersicht"
                rdbUebersichtRechts.Checked = True
                rdbUebersichtLinks.Checked = False
                rdbUebersichtLinks.Enabled = False
            Case "EinAus"
                rdbEinAusRechts.Checked = True
                rdbEinAusLinks.Checked = False
                rdbEinAusLinks.Enabled = False
            Case Else
                rdbAdressBuchRechts.Checked = True
                rdbAdressBuchLinks.Checked = False
                rdbAdressBuchLinks.Enabled = False
        End Select
        ' Cleared only after both blocks have run, so later clicks by the user pass the guard and
        ' re-sync the buttons.
        blnEinstellen = False
    End Sub

    Private Sub Sprache_Einst_Ansicht()
        ' Any value other than "English", including unknown ones, gets the German captions, the
        ' same as "Deutsch".
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Ansicht anpassen..."

                grpLinks.Text = "Linke Seite"
                grpRechts.Text = "Rechte Seite"
                rdbAdressBuchLinks.Text = "Adressbuch"
                rdbAdressBuchRechts.Text = "Adressbuch"
                rdbAufgabenLinks.Text = "Aufgaben"
                rdbAufgabenRechts.Text = "Aufgaben"
                rdbEinAusLinks.Text = "Einnahmen / Ausgaben"
                rdbEinAusRechts.Text = "Einnahmen / Ausgaben"
                rdbUebersichtLinks.Text = "Gesamtübersicht"
                rdbUebersichtRechts.Text = "Gesamtübersicht"
                cmdAbbrechen.Text = "Abbrechen"

            Case "English"
                Me.Text = "Customize view..."

                grpLinks.Text = "Left side"
                grpRechts.Text = "Right side"
                rdbAdressBuchLinks.Text = "Address book"
                rdbAdressBuchRechts.Text = "Address book"
                rdbAufgabenLinks.Text = "Tasks"
                rdbAufgabenRechts.Text = "Tasks"
                rdbEinAusLinks.Text = "Income / Expenses"
                rdbEinAusRechts.Text = "Income / Expenses"
                rdbUebersichtLinks.Text = "Overview"
                rdbUebersichtRechts.Text = "Overview"
                cmdAbbrechen.Text = "Cancel"

            Case Else
                Me.Text = "Ansicht anpassen..."

                grpLinks.Text = "Linke Seite"
                grpRechts.Text = "Rechte Seite"
                rdbAdressBuchLinks.Text = "Adressbuch"
                rdbAdressBuchRechts.Text = "Adressbuch"
                rdbAufgabenLinks.Text = "Aufgaben"
                rdbAufgabenRechts.Text = "Aufgaben"
                rdbEinAusLinks.Text = "Einnahmen / Ausgaben"
                rdbEinAusRechts.Text = "Einnahmen / Ausgaben"
                rdbUebersichtLinks.Text = "Gesamtübersicht"
                rdbUebersichtRechts.Text = "Gesamtübersicht"
                cmdAbbrechen.Text = "Abbrechen"
        End Select
    End Sub

End Class
