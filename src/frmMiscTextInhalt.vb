''' <summary>
''' Text dialog of the style template window. KopfFussZeileInhAendern on FormOptFormatVorl chooses
''' the label that is edited: True the header/footer text, False the sender address block. Only OK
''' writes the text back into that label.
''' </summary>
Public Class frmMiscTextInhalt

    Private Sub frmMiscTextInhalt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Sprache einstellen
        Call Sprache_Einst_TextInhalt()

        'Aktuellen Inhalt aus dem Formatvorlagen-Fenster übernehmen
        If FormOptFormatVorl.KopfFussZeileInhAendern = True Then
            txtInhalt.Text = FormOptFormatVorl.lblKopfFussZeileInhalt.Text
        Else
            txtInhalt.Text = FormOptFormatVorl.lblAbsAdressKopfInhalt.Text
        End If

    End Sub

    Private Sub cmdAutomatisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutomatisch.Click

        ' Der Text wird aus den persönlichen Daten erstellt und ersetzt den bisherigen Inhalt
        If FormOptFormatVorl.KopfFussZeileInhAendern = True Then
            txtInhalt.Text = FormOptFormatVorl.KopfFussZeile_Inhalt_Automatisch()
        Else
            txtInhalt.Text = FormOptFormatVorl.AbsAdressKopf_Inhalt_Automatisch()
        End If

    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click

        'Schliessen ohne Übernahme
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        'Text in das Formatvorlagen-Fenster zurückschreiben
        If FormOptFormatVorl.KopfFussZeileInhAendern = True Then
            FormOptFormatVorl.lblKopfFussZeileInhalt.Text = txtInhalt.Text
        Else
            FormOptFormatVorl.lblAbsAdressKopfInhalt.Text = txtInhalt.Text
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Any language other than "English" gets the German captions.
    ''' </summary>
    Private Sub Sprache_Einst_TextInhalt()

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                If FormOptFormatVorl.KopfFussZeileInhAendern = True Then
                    Me.Text = "Kopf- / Fußzeile..."
                Else
                    Me.Text = "Absender Adresskopf..."
                End If
                cmdAutomatisch.Text = "Automatisch"
                cmdAbbrechen.Text = "Abbrechen"
            Case "English"
                If FormOptFormatVorl.KopfFussZeileInhAendern = True Then
                    Me.Text = "Header / footer..."
                Else
                    Me.Text = "Originator header..."
                End If
                cmdAutomatisch.Text = "Automatic"
                cmdAbbrechen.Text = "Cancel"
            Case Else
                If FormOptFormatVorl.KopfFussZeileInhAendern = True Then
                    Me.Text = "Kopf- / Fußzeile..."
                Else
                    Me.Text = "Absender Adresskopf..."
                End If
                cmdAutomatisch.Text = "Automatisch"
                cmdAbbrechen.Text = "Abbrechen"
        End Select

    End Sub

End Class
