''' <summary>
''' Dialog for creating a new task or editing the selected one in the shared table
''' TempTabelleAufgabenAktiv. The flag AufgabeEintrNeu must be set before the form is shown, because
''' both Load and OK branch on it. On load it sets the captions and reminder choices for the current
''' language, then either fills default values or copies the values from the table row behind the
''' current row of FormAufgaben.grdAufgabenAktiv. OK requires a subject, then appends a new row or
''' overwrites the located row and closes; this form does not save the table anywhere else.
''' </summary>
Public Class frmAufgabenEintrag

    'Code
    Private Sub frmAufgabenEintrag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions first, so the title already reflects the new or edit mode when the form
        ' appears.
        Call Sprache_Einst_AufgabeNeu()

        ' The list is rebuilt on every load so the entries match the current language; their order
        ' matters because the selected index, not the text, is stored.
        CmbErinnerung.Items.Clear()
        CmbErinnerung.Text = ""
        
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                CmbErinnerung.Items.Add("Keine")
                CmbErinnerung.Items.Add("1 Woche vorher")
                CmbErinnerung.Items.Add("1 Tag vorher")
                CmbErinnerung.Items.Add("Am selben Tag")
            Case "English"
                CmbErinnerung.Items.Add("None")
                CmbErinnerung.Items.Add("1 week in advance")
                CmbErinnerung.Items.Add("1 day in advance")
                CmbErinnerung.Items.Add("Same day")
            ' Any language other than English falls back to the German entries.
            Case Else
                CmbErinnerung.Items.Add("Keine")
                CmbErinnerung.Items.Add("1 Woche vorher")
                CmbErinnerung.Items.Add("1 Tag vorher")
                CmbErinnerung.Items.Add("Am selben Tag")
        End Select

        If AufgabeEintrNeu = True Then
            dtpAufgabeTermin.Value = Date.Today
            CmbErinnerung.SelectedIndex = 0
        Else
            'Werte aus Überischt holen und anhand des Index aus der "TempTabelleAufgabenAktiv"
            Dim Index_TabArray As Integer
            Try
                ' If the grid has no current row, CurrentRow is Nothing and reading Index throws;
                ' the Catch turns this into -1.
                Index_TabArray = ErmTabellenIndex(FormAufgaben.grdAufgabenAktiv.CurrentRow.Index, FormAufgaben.grdAufgabenAktiv, TempTabelleAufgabenAktiv)
            Catch ex As Exception
                Index_TabArray = -1
            End Try

            If Index_TabArray > -1 Then
                txtKurzBeschr.Text = TempTabelleAufgabenAktiv.Rows(Index_TabArray).Item(2)
                txtBeschr.Text = TempTabelleAufgabenAktiv.Rows(Index_TabArray).Item(3)
                ' The stored reminder value is a combo position from 0 to 3, so it selects the
                ' same choice in either language.
                CmbErinnerung.SelectedIndex = TempTabelleAufgabenAktiv.Rows(Index_TabArray).Item(4)
                dtpAufgabeTermin.Value = TempTabelleAufgabenAktiv.Rows(Index_TabArray).Item(5)
            Else
                'Error - Formular schliessen
                Me.Close()
            End If
        End If
        

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Shortcuts

    Private Sub txtKurzBeschr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKurzBeschr.KeyPress

        ' Enter (character 13) in the subject box moves focus to the description instead of doing
        ' anything else.
        If e.KeyChar = Chr(13) Then
            txtBeschr.Focus()
        End If

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub cmdAbbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click

        Me.Close()

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Antwort As MsgBoxResult

        ' An empty subject blocks saving. OK returns focus to the field, while Cancel closes the
        ' dialog and discards the input.
        If txtKurzBeschr.Text = "" Then
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    Antwort = MsgBox("Bitte geben Sie ein Thema für die Aufgabe ein!", MsgBoxStyle.OkCancel, MsgTitle)
                Case "English"
                    Antwort = MsgBox("Please enter a subject for the new task!", MsgBoxStyle.OkCancel, MsgTitle)
                Case Else
                    Antwort = MsgBox("Bitte geben Sie ein Thema für die Aufgabe ein!", MsgBoxStyle.OkCancel, MsgTitle)
            End Select
            If Antwort = MsgBoxResult.Cancel Then
                Me.Close()
            Else
                txtKurzBeschr.Focus()
            End If
        Else

            'Neuen Eintrag machen oder alten overwriten
            If AufgabeEintrNeu = True Then
                'Tabelleneintrag erzeugen und ueber die Zeilenanzahl den letzten Eintrag suchen
                Dim NeueZeile As DataRow
                NeueZeile = TempTabelleAufgabenAktiv.NewRow

                ' The new ID is the last row's ID plus one, so a last row with ID 7 gives 8. This
                ' assumes the last row holds the highest ID; an empty table starts at 1.
                If TempTabelleAufgabenAktiv.Rows.Count > 0 Then
                    NeueZeile("ID") = CInt(TempTabelleAufgabenAktiv.Rows(TempTabelleAufgabenAktiv.Rows.Count - 1).Item(0)) + 1
                Else
                    NeueZeile("ID") = 1
                End If
                NeueZeile("Datum") = Date.Today
                NeueZeile("Thema") = txtKurzBeschr.Text
                NeueZeile("Beschreibung") = txtBeschr.Text
                ' A choice of "1 Tag vorher" or "1 day in advance" is stored as 2.
                NeueZeile("Erinnerung") = CmbErinnerung.SelectedIndex
                NeueZeile("Termin") = dtpAufgabeTermin.Value
                ' New tasks start with both flags False.
                NeueZeile("Status") = False
                NeueZeile("ErinnerungErledigt") = False

                'Zeile anfügen
                TempTabelleAufgabenAktiv.Rows.Add(NeueZeile)
            Else
                Dim Index_TabArray As Integer

                Try
                    ' Locates the row again in the same way as on load, so the grid selection must
                    ' not change while the dialog is open.
                    Index_TabArray = ErmTabellenIndex(FormAufgaben.grdAufgabenAktiv.CurrentRow.Index, FormAufgaben.grdAufgabenAktiv, TempTabelleAufgabenAktiv)
                Catch ex As Exception
                    Index_TabArray = -1
                End Try
                If Index_TabArray > -1 Then
                    'Werte überschreiben in Tabelle                   
                    TempTabelleAufgabenAktiv.Rows(Index_TabArray).Item(2) = txtKurzBeschr.Text
                    TempTabelleAufgabenAktiv.Rows(Index_TabArray).Item(3) = txtBeschr.Text
                    TempTabelleAufgabenAktiv.Rows(Index_TabArray).Item(4) = CmbErinnerung.SelectedIndex
                    TempTabelleAufgabenAktiv.Rows(Index_TabArray).Item(5) = CStr(dtpAufgabeTermin.Value)
                    ' Saving an edit sets item 7 back to False.
                    TempTabelleAufgabenAktiv.Rows(Index_TabArray).Item(7) = False
                Else
                    'Error - Formular schliessen
                    Me.Close()
                End If
            End If


            'Formular schliessen
            Me.Close()
        End If

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub Sprache_Einst_AufgabeNeu()

        ' Each language branch sets the title according to AufgabeEintrNeu and relabels the four
        ' fields.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                'Titelbar 
                If AufgabeEintrNeu = True Then
                    Me.Text = "Neue Aufgabe..."
                Else
                    Me.Text = "Aufgabe ändern..."
                End If

                'Steuerelemente
                lblKurzBeschr.Text = "Thema*:"
                lblBeschr.Text = "Beschreibung"
                lblTermin.Text = "Zu erledigen bis:"
                lblErinnerung.Text = "Erinnerung:"

            Case "English"
                'Titelbar 
                If AufgabeEintrNeu = True Then
                    Me.Text = "New task..."
                Else
                    Me.Text = "Change task..."
                End If

                'Steuerelemente
                lblKurzBeschr.Text = "Subject*:"
                lblBeschr.Text = "Description"
                lblTermin.Text = "Due date:"
                lblErinnerung.Text = "Reminder:"

            ' Unknown languages get the German texts, the same fallback the reminder list uses.
            Case Else
                'Titelbar 
                If AufgabeEintrNeu = True Then
                    Me.Text = "Neue Aufgabe..."
                Else
                    Me.Text = "Aufgabe ändern..."
                End If

                'Steuerelemente
                lblKurzBeschr.Text = "Thema*:"
                lblBeschr.Text = "Beschreibung"
                lblTermin.Text = "Zu erledigen bis:"
                lblErinnerung.Text = "Erinnerung:"
        End Select

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
End Class
