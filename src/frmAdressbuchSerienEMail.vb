''' <summary>
''' Lets the user pick a distribution list, manage the lists, start a serial letter or open serial
''' e-mails for that list's members. Lists come from the shared Verteiler array, and their member
''' IDs are matched against TabelleAdressbuch. For the letter, the chosen index is written to the
''' shared SelVerteiler before the letter dialog opens. For e-mail, the members' addresses are
''' packed into one or more mailto links, each kept under a length limit. Each link is then handed
''' to Process.Start.
''' </summary>
Public Class frmAdressbuchSerienEMail

    ''' <summary>
    ''' Resets SelVerteiler to -1 so no list counts as chosen until a button handler sets it again.
    ''' </summary>
    Private Sub frmAdressbuchSerienEMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load window settings
        Sprache_Einstellen_SerienEMail()
        'Load Verteiler
        SelVerteiler = -1

        cmbVerteiler.Items.Clear()
        ' Verteiler is Nothing when no list exists, and UBound would fail on it.
        If IsNothing(Verteiler) = False Then
            For x = 0 To UBound(Verteiler)
                cmbVerteiler.Items.Add(Verteiler(x).Name)
            Next x

            ' The default group from the options is preselected. With no lists the combo stays empty.
            cmbVerteiler.SelectedIndex = StandardEinstellungen.StdVerteiler
        End If
    End Sub

    Private Sub cmdVertVerwalten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVertVerwalten.Click
        'show Verteiler
        Dim NewVerteiler As New frmAdressbuchVerteiler

        ' ShowDialog blocks until the management dialog closes, so the rebuild below sees its
        ' changes.
        NewVerteiler.ShowDialog()

        ' The lists may have been changed in the management dialog, so the combo is rebuilt, and
        ' the selection goes back to the default group.
        cmbVerteiler.Items.Clear()
        If IsNothing(Verteiler) = False Then
            For x = 0 To UBound(Verteiler)
                cmbVerteiler.Items.Add(Verteiler(x).Name)
            Next x

            cmbVerteiler.SelectedIndex = StandardEinstellungen.StdVerteiler
        End If
    End Sub

    Private Sub cmdSerienBrief_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSerienBrief.Click
        'Run Serien Brief
        Dim NewBrief As New frmAdressbuchSerienBrief
        SelVerteiler = -1

        ' Blank combo text leaves SelVerteiler at -1, so nothing opens.
        If cmbVerteiler.Text <> "" Then SelVerteiler = cmbVerteiler.SelectedIndex

        If SelVerteiler > -1 Then
            ' A list without member IDs opens no letter dialog and shows no message.
            If IsNothing(Verteiler(SelVerteiler).IDNummern) = False Then
                NewBrief.ShowDialog()
            End If
        End If
    End Sub

    Private Sub cmdSerienEMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSerienEMail.Click
        'Run Serien E-Mail
        Dim TheBCC(0) As String
        Dim MailIndex As Integer = 0
        Dim FoundNoMail As Boolean = False
        ' The limit covers the whole mailto string, prefix included, not just the address part.
        Dim MaxMailLaenge As Single = 1950
        SelVerteiler = -1

        If cmbVerteiler.Text <> "" Then SelVerteiler = cmbVerteiler.SelectedIndex
        If SelVerteiler > -1 Then
            If IsNothing(Verteiler(SelVerteiler).IDNummern) = False Then
                Dim c As Integer = 0
                While True
                    ' The first link resets the array; later ones grow it with Preserve so earlier
                    ' links survive.
                    If MailIndex = 0 Then
                        ReDim TheBCC(0)
                    Else
                        ReDim Preserve TheBCC(MailIndex)
                    End If
                    ' Each link starts with the user's own address as recipient if one is set,
                    ' followed by the bcc query.
                    If PersoenlicheDaten.EMail <> "" Then
                        TheBCC(MailIndex) = "mailto:" & PersoenlicheDaten.EMail & "?bcc="
                    Else
                        TheBCC(MailIndex) = "mailto:" & "?bcc="
                    End If
                    ' c is not reset per link, so each new link resumes at the first member not
                    ' yet placed.
                    While c <= UBound(Verteiler(SelVerteiler).IDNummern)
                        'finde Namen in Adressbuch
                        If TabelleAdressbuch.Rows.Count > 0 Then
                            For vID = 0 To TabelleAdressbuch.Rows.Count - 1
                                ' Linear search: column 0 of each address row is compared with the
                                ' member ID, and column 9 holds the e-mail address. IDs with no
                                ' matching row are skipped without notice.
                                If Verteiler(SelVerteiler).IDNummern(c) = TabelleAdressbuch.Rows(vID).Item(0) Then
                                    ' Example: a link of 1940 characters plus ";" and a
                                    ' 15-character address gives 1956, over 1950. The inner loop
                                    ' exits with c unchanged, so that member opens the next link.
                                    If Len(TheBCC(MailIndex) & ";" & TabelleAdressbuch.Rows(vID).Item(9)) > MaxMailLaenge Then
                                        Exit While
                                    End If
                                    If TabelleAdressbuch.Rows(vID).Item(9) <> "" Then
                                        ' Only the very first member of the list is added without
                                        ' a leading semicolon. Every other member gets one, also
                                        ' when it is the first entry of a later link.
                                        If c = 0 Then
                                            TheBCC(MailIndex) = TheBCC(MailIndex) & TabelleAdressbuch.Rows(vID).Item(9)
                                        Else
                                            TheBCC(MailIndex) = TheBCC(MailIndex) & ";" & TabelleAdressbuch.Rows(vID).Item(9)
                                        End If
                                    Else
                                        ' A member found in the table with an empty address is
                                        ' left out, and this flag triggers the warning below.
                                        FoundNoMail = True
                                    End If
                                    ' Stops at the first matching row, so duplicate IDs in the
                                    ' table add only one address.
                                    Exit For
                                End If
                            Next vID
                        End If
                        c = c + 1
                    End While
                    ' Reaching here with c past the last member means everything is placed.
                    ' Otherwise the length limit stopped the inner loop, and a new link is
                    ' started.
                    If c > UBound(Verteiler(SelVerteiler).IDNummern) Then
                        Exit While
                    End If
                    MailIndex = MailIndex + 1
                End While
                If FoundNoMail = True Then
                    ' The missing-address notice appears before any link opens and only offers OK.
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            MsgBox("Nicht bei allen Mitgliedern des Verteilers ist eine E-Mail Adresse hinterlegt. Die Kontakte ohne E-Mail Adresse werden bei der Serien E-mail ignoriert.", MsgBoxStyle.OkOnly, MsgTitle)
                        Case "English"
                            MsgBox("Not for all members of the group an e-mail address is listed. Members without e-mail address will be ignored.", MsgBoxStyle.OkOnly, MsgTitle)
                        Case Else
                            MsgBox("Nicht bei allen Mitgliedern des Verteilers ist eine E-Mail Adresse hinterlegt. Die Kontakte ohne E-Mail Adresse werden bei der Serien E-mail ignoriert.", MsgBoxStyle.OkOnly, MsgTitle)
                    End Select
                End If
                ' MailIndex is the index of the last e-mail, so the count is one more. For
                ' example, three e-mails leave MailIndex at 2.
                If MailIndex > 0 Then
                    Dim Antwort As MsgBoxResult
                    Select Case StandardEinstellungen.Sprache
                        Case "Deutsch"
                            Antwort = MsgBox("Um den E-Mail Client nicht zu überlasten, wurden die Adressen automatisch auf insgesamt " & MailIndex + 1 & " E-Mails aufgeteilt. Bitte kopieren Sie Ihren Text eigenständig in alle diese E-Mails vor dem Versenden.", MsgBoxStyle.OkCancel, MsgTitle)
                        Case "English"
                            Antwort = MsgBox("In order to not overload the e-mail client, the addresses have been distributed over " & MailIndex + 1 & " e-mails. Please copy your text in all of those e-mails prior to sending.", MsgBoxStyle.OkCancel, MsgTitle)
                        Case Else
                            Antwort = MsgBox("Um den E-Mail Client nicht zu überlasten, wurden die Adressen automatisch auf insgesamt " & MailIndex + 1 & " E-Mails aufgeteilt. Bitte kopieren Sie Ihren Text eigenständig in alle diese E-Mails vor dem Versenden.", MsgBoxStyle.OkCancel, MsgTitle)
                    End Select
                    ' Cancel leaves without opening any of the built links.
                    If Antwort = MsgBoxResult.Cancel Then Exit Sub
                    For Send2Mail = 0 To MailIndex
                        ' Process.Start passes each mailto link to the system's default mail
                        ' handler, which opens one compose window per link.
                        Process.Start(TheBCC(Send2Mail))
                    Next
                Else
                    ' A single link opens directly, without the split confirmation.
                    Process.Start(TheBCC(0))
                End If
            End If
        End If

    End Sub

    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click
        'Close Window without saving
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the form captions for the configured language. Any language other than English shows
    ''' the German texts.
    ''' </summary>
    Private Sub Sprache_Einstellen_SerienEMail()
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                'Set Window Texe to German
                Me.Text = "Serienbrief / E-Mail"
                lblVertAusw.Text = "Verteiler auswählen..."
                lblSerienBrief.Text = "Neuer Serienbrief"
                lblSerienEMail.Text = "Neue Serien E-Mail"
                cmdVertVerwalten.Text = "Verwalten..."
                cmdSchliessen.Text = "Schließen"
            Case "English"
                'Set Window Texe to English
                Me.Text = "Serial letter/ e-mail"
                lblVertAusw.Text = "Choose group..."
                lblSerienBrief.Text = "New serial letter"
                lblSerienEMail.Text = "New serial e-mail"
                cmdVertVerwalten.Text = "Manage..."
                cmdSchliessen.Text = "Close"
            Case Else
                'Set Window Texe to Fallback language | German
                Me.Text = "Serienbrief / E-Mail"
                lblVertAusw.Text = "Verteiler auswählen..."
                lblSerienBrief.Text = "Neuer Serienbrief"
                lblSerienEMail.Text = "Neue Serien E-Mail"
                cmdVertVerwalten.Text = "Verwalten"
                cmdSchliessen.Text = "Schließen"
        End Select
    End Sub


End Class
