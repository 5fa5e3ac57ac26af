''' <summary>
''' A search dialog that steps through the address table one hit at a time, searching a column the
''' user picks. The Index field carries the search position between clicks: -1 means start fresh,
''' and editing the search text or changing the column resets it to -1. Pressing Enter or clicking
''' the search button runs cmdSuchen_Click. It turns the column caption, German or English, into a
''' fixed column key and calls Suche_Adresse with Index. Afterwards it reads Index, either reporting
''' that nothing more was found or selecting the hit in the address book form's grid. The load
''' handler fills the captions and the column list from the language setting, and the search code
''' relies on those captions.
''' </summary>
Public Class frmAdressbuchSuchen

    Private Sub frmAdressbuchSuchen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Sprache_Einstellen_AdressbuchSuchen()
    End Sub

    Private Sub txtSuchBegr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSuchBegr.TextChanged
        '### Die Textänderung bedeutet das neu gesucht werden muss, deshalb
        'wird der Index auf -1 gesetzt damit die Suchprozedur neu abläuft...

        Index = -1
    End Sub

    ''' <summary>
    ''' Chr(13) is the Enter key, so Enter runs the same search as the button. The key is not marked
    ''' handled.
    ''' </summary>
    Private Sub txtSuchBegr_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSuchBegr.KeyPress
        If e.KeyChar = Chr(13) Then
            'Suchbutton auslösen...
            cmdSuchen_Click(sender, e)
        End If
    End Sub

    Private Sub cmbSuchenSpalte_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSuchenSpalte.SelectedIndexChanged
        '### Die Textänderung bedeutet das neu gesucht werden muss, deshalb
        'wird der Index auf -1 gesetzt damit die Suchprozedur neu abläuft...

        Index = -1
    End Sub

    ''' <summary>
    ''' Repeated clicks with the same text and column continue from the last hit, because Index is
    ''' only reset by the edit handlers and by the not-found branch.
    ''' </summary>
    Private Sub cmdSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSuchen.Click

        ' The plain And evaluates both sides, so TabelleAdressbuch must exist even when the text
        ' is empty. Empty search text or an empty table does nothing at all, not even a message.
        If txtSuchBegr.Text <> "" And TabelleAdressbuch.Rows.Count > 0 Then
            'Startet Suchfunktion
            Dim SpalteText As String = cmbSuchenSpalte.Text


            ' German and English captions map to one key; for example "Surname" and "Name" both
            ' search with "Name". Captions that are the same in both languages ("Fax", "Mobil",
            ' "E-Mail", "Internet") need only one case. Any text not listed, such as something
            ' typed into the box, searches "Alles". A new column needs a caption in both language
            ' branches of Sprache_Einstellen_AdressbuchSuchen and a case here.
            Select Case SpalteText
                Case "Alles"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Alles")
                Case "All"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Alles")
                Case "Name"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Name")
                Case "Surname"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Name")
                Case "Vorname"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Vorname")
                Case "Given name"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Vorname")
                Case "Firma"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Firma")
                Case "Company"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Firma")
                Case "Adresse"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Adresse")
                Case "Address"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Adresse")
                Case "Telefon"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Telefon")
                Case "Telephone"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Telefon")
                Case "Fax"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Fax")
                Case "Mobil"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Mobil")
                Case "E-Mail"
                    Suche_Adresse(Index, txtSuchBegr.Text, "E-Mail")
                Case "Internet"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Internet")
                Case "Kategorie"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Kategorie")
                Case "Category"
                    Suche_Adresse(Index, txtSuchBegr.Text, "Kategorie")
                Case Else
                    Suche_Adresse(Index, txtSuchBegr.Text, "Alles")
            End Select

            'Index = -1 heißt die Suchfunktion konnte nichts mehr weiteres finden...

            If Index = -1 Then
                ' The message follows the same language setting as the captions, and an unknown
                ' language falls back to German.
                Select Case StandardEinstellungen.Sprache
                    Case "Deutsch"
                        MsgBox("Die Suche lieferte kein weiteres Ergebnis.", , MsgTitle)
                    Case "English"
                        MsgBox("The search did not yield any further result.", , MsgTitle)
                    Case Else
                        MsgBox("Die Suche lieferte kein weiteres Ergebnis.", , MsgTitle)
                End Select
                ' Set to -1 after the last hit, so the next click starts again at the first row.
                Index = -1
            Else
                ' ErmGridIndex gets Index with the grid and the table and returns a grid row. Only
                ' results above -1 are shown, so a hit it cannot place in the grid is skipped
                ' silently while Index still advances.
                Dim GridListenIndex As Integer = ErmGridIndex(Index, FormAdressBuch.grdAdressen, TabelleAdressbuch)

                'Grid Scrollen und aktuelle Zelle anzeigen...
                If GridListenIndex > -1 Then
                    Try
                        ' Setting CurrentCell to column 0 of the row scrolls the grid to it. The
                        ' address book's SelectionChanged handler is then called directly to
                        ' update what depends on the selection. Any exception here is swallowed,
                        ' leaving Index at the hit.
                        FormAdressBuch.grdAdressen.Rows(GridListenIndex).Selected = True
                        FormAdressBuch.grdAdressen.CurrentCell = FormAdressBuch.grdAdressen.Item(0, GridListenIndex)
                        FormAdressBuch.grdAdressen_SelectionChanged(sender, e)
                    Catch ex As Exception

                    End Try
                End If

            End If

            ' Focus returns with the whole term selected, so Enter continues the search and typing
            ' replaces the term. Typing also fires TextChanged, which resets Index.
            txtSuchBegr.Focus()
            txtSuchBegr.SelectionStart = 0
            txtSuchBegr.SelectionLength = txtSuchBegr.Text.Length

        End If

    End Sub

    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs once from Load. Items.Add appends, so a second call would duplicate the column entries.
    ''' The captions here must match the Case strings in cmdSuchen_Click exactly, or the search
    ''' falls back to "Alles".
    ''' </summary>
    Private Sub Sprache_Einstellen_AdressbuchSuchen()
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                '### Form
                Me.Text = "Suchen..."

                '### lbl
                Me.lblSuchenIn.Text = "Suchen in:"

                '### Button
                Me.cmdSchliessen.Text = "Schließen" '## Close
                Me.cmdSuchen.Text = "Suchen" '## Find

                '### Sonstiges
                Me.cmbSuchenSpalte.Items.Add("Alles")
                Me.cmbSuchenSpalte.Items.Add("Name")
                Me.cmbSuchenSpalte.Items.Add("Vorname")
                Me.cmbSuchenSpalte.Items.Add("Firma")
                Me.cmbSuchenSpalte.Items.Add("Adresse")
                Me.cmbSuchenSpalte.Items.Add("Telefon")
                Me.cmbSuchenSpalte.Items.Add("Fax")
                Me.cmbSuchenSpalte.Items.Add("Mobil")
                Me.cmbSuchenSpalte.Items.Add("E-Mail")
                Me.cmbSuchenSpalte.Items.Add("Internet")
                Me.cmbSuchenSpalte.Items.Add("Kategorie")
                Me.cmbSuchenSpalte.Text = "Alles"

            Case "English"
                '### Form
                Me.Text = "Find..."

                '### lbl
                Me.lblSuchenIn.Text = "Search in:"

                '### Button
                Me.cmdSchliessen.Text = "Close" '## Close
                Me.cmdSuchen.Text = "Find" '## Find

                '### Sonstiges
                Me.cmbSuchenSpalte.Items.Add("All")
                Me.cmbSuchenSpalte.Items.Add("Surname")
                Me.cmbSuchenSpalte.Items.Add("Given name")
                Me.cmbSuchenSpalte.Items.Add("Company")
                Me.cmbSuchenSpalte.Items.Add("Address")
                Me.cmbSuchenSpalte.Items.Add("Telephone")
                Me.cmbSuchenSpalte.Items.Add("Fax")
                Me.cmbSuchenSpalte.Items.Add("Mobil")
                Me.cmbSuchenSpalte.Items.Add("E-Mail")
                Me.cmbSuchenSpalte.Items.Add("Internet")
                Me.cmbSuchenSpalte.Items.Add("Category")
                Me.cmbSuchenSpalte.Text = "All"

            ' An unknown language gets the German captions, matching the German fallback for
            ' messages.
            Case Else
                '### Form
                Me.Text = "Suchen..."

                '### lbl
                Me.lblSuchenIn.Text = "Suchen in:"

                '### Button
                Me.cmdSchliessen.Text = "Schließen" '## Close
                Me.cmdSuchen.Text = "Suchen" '## Find

                '### Sonstiges
                Me.cmbSuchenSpalte.Items.Add("Alles")
                Me.cmbSuchenSpalte.Items.Add("Name")
                Me.cmbSuchenSpalte.Items.Add("Vorname")
                Me.cmbSuchenSpalte.Items.Add("Firma")
                Me.cmbSuchenSpalte.Items.Add("Adresse")
                Me.cmbSuchenSpalte.Items.Add("Telefon")
                Me.cmbSuchenSpalte.Items.Add("Fax")
                Me.cmbSuchenSpalte.Items.Add("Mobil")
                Me.cmbSuchenSpalte.Items.Add("E-Mail")
                Me.cmbSuchenSpalte.Items.Add("Internet")
                Me.cmbSuchenSpalte.Items.Add("Kategorie")
                Me.cmbSuchenSpalte.Text = "Alles"

        End Select

    End Sub

    ''' <summary>
    ''' -1 means no search in progress. After a hit it holds the value handed back to Suche_Adresse
    ''' on the next click, so the search continues past that hit.
    ''' </summary>
    Private Index As Integer = -1

End Class
