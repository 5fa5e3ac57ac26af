''' <summary>
''' Lets the user manage letter style templates and shows a scaled page preview of the current
''' settings. Each template holds a header or footer text, an optional logo with position and path,
''' a sender address block and a date format. Editing happens on the working array
''' TempFormatVorlagen. Load fills it from FormatVorlagen through Swap_FormatVorlagen, and only
''' cmdOK copies it back, so Cancel leaves FormatVorlagen untouched. In existing-template mode each
''' control handler writes its value straight into the template selected in cmbBestFormatVorl; in
''' new-template mode the values stay on the controls until cmdHinzufuegen or cmdOK reads them into
''' an appended entry. Most handlers end in Zeichne_Vorschau, which redraws the whole preview.
''' </summary>
Public Class frmOptionenFormatVorlagen

    ''' <summary>
    ''' Set just before frmMiscTextInhalt is shown: True when the header/footer text is to be
    ''' edited, False when the sender address block is. Being Public, it can be read from outside
    ''' this form while the dialog is open.
    ''' </summary>
    Public KopfFussZeileInhAendern As Boolean = True

    ''' <summary>
    ''' Path of the logo picked in new-template mode. It goes into the appended template only if
    ''' chkLogo is ticked. It is reset to empty on entering new mode, at the start of every accepted
    ''' file dialog and after cmdHinzufuegen.
    ''' </summary>
    Private Logo_Pfad_Neu As String = ""
    ''' <summary>
    ''' Paper width and height and the four margins of the printer's default page, as
    ''' PrinterSettings reports them (hundredths of an inch). Zeichne_Vorschau uses only their
    ''' ratios, so the unit cancels out. Until Load reads them, Breite is 0 and the preview skips
    ''' the sheet.
    ''' </summary>
    Private Breite As Single
    Private Hoehe As Single
    Private RandLinks As Single
    Private RandRechts As Single
    Private RandOben As Single
    Private RandUnten As Single

    Private Sub frmOptionenFormatVorlagen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Makes this open form reachable through the shared variable FormOptFormatVorl.
        FormOptFormatVorl = Me

        ' Copies the saved templates into the working array, so anything left there from an
        ' earlier, cancelled visit is replaced. When FormatVorlagen is Nothing, the working array
        ' becomes Nothing too.
        Swap_FormatVorlagen(TempFormatVorlagen, FormatVorlagen)

        'Einstellen der Sprache
        Sprache_Einstellen_OptionenFormatVorlagen()

        'Erstellen und einlesen der Datumsformate
        ReDim DatumsFormate(3)
        ' Builds the selectable date texts from today's date. Index 0 is day and month padded to
        ' two digits, joined by dots. Index 1 uses the month name from MonthName, index 2 puts the
        ' year first with backslashes, and index 3 is the long date of the current culture. The
        ' year is never padded. Templates store the list index, not the text.
        DatumsFormate(0) = Format(Today.Date.Day, "00") & "." & Format(Today.Date.Month, "00") & "." & Today.Date.Year
        DatumsFormate(1) = Format(Today.Date.Day, "00") & ". " & MonthName(Today.Date.Month) & " " & Today.Date.Year
        DatumsFormate(2) = Today.Date.Year & "\" & Format(Today.Date.Month, "00") & "\" & Format(Today.Date.Day, "00")
        DatumsFormate(3) = Today.Date.ToLongDateString

        ' With a place in the personal data, a fifth entry at index 4 puts that place and a comma
        ' before format 0. Without one, the array ends at index 3.
        If PersoenlicheDaten.Ort <> "" Then
            ReDim Preserve DatumsFormate(UBound(DatumsFormate) + 1)
            DatumsFormate(UBound(DatumsFormate)) = PersoenlicheDaten.Ort & ", " & DatumsFormate(0)
        End If

        'Einstellen der VerfügbarenFormatVorlagen
        cmbBestFormatVorl.Items.Clear()

        ' The list shows the template names in array order and selects the first. That raises
        ' cmbBestFormatVorl_SelectedIndexChanged and so loads entry 0 in existing-template mode.
        ' With no templates the list stays empty.
        If Not IsNothing(TempFormatVorlagen) Then
            For i = 0 To UBound(TempFormatVorlagen)
                cmbBestFormatVorl.Items.Add(TempFormatVorlagen(i).Name)
            Next
            cmbBestFormatVorl.SelectedIndex = 0
        End If

        ' Existing-template mode is the start state even without templates.
        ' Einstellen_Fenster_OptionenFormatVorlagen then unticks and disables the four option
        ' boxes.
        rdbBestFormatVorl.Checked = True

        'Einstellen des Fensters
        Einstellen_Fenster_OptionenFormatVorlagen(sender, e)

        'printDocument-Höhe und Breite einlesen
        Breite = prtDocVorschau.PrinterSettings.DefaultPageSettings.PaperSize.Width
        ' These values are read after the window setup, whose handlers have already called
        ' Zeichne_Vorschau with Breite still 0. The redraw below is the first one with the real
        ' page size.
        Hoehe = prtDocVorschau.PrinterSettings.DefaultPageSettings.PaperSize.Height
        RandLinks = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Left
        RandRechts = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Right
        RandOben = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Top
        RandUnten = prtDocVorschau.PrinterSettings.DefaultPageSettings.Margins.Bottom

        'Zeichnen der Vorschau
        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Runs on every mode switch, since one mode radio is then unchecked and the other checked.
    ''' Existing mode allows only deletion and locks the name box; new mode allows only adding. Both
    ''' paths reload the option controls through Einstellen_Fenster_OptionenFormatVorlagen, which
    ''' chooses template values or new-template defaults by the same radio.
    ''' </summary>
    Private Sub rdbBestFormatVorl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbBestFormatVorl.CheckedChanged

        If rdbBestFormatVorl.Checked = True Then

            cmdHinzufuegen.Enabled = False
            cmdLoeschen.Enabled = True

            txtNeueFormatVorl.Enabled = False

            'Einstellen des Fensters
            Einstellen_Fenster_OptionenFormatVorlagen(sender, e)

        Else

            cmdHinzufuegen.Enabled = True
            cmdLoeschen.Enabled = False

            txtNeueFormatVorl.Enabled = True

            'Einstellen des Fensters
            Einstellen_Fenster_OptionenFormatVorlagen(sender, e)

        End If

        'Vorschau zeichnen
        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Tests rdbBestFormatVorl rather than its own button, so it applies the same mode as the
    ''' handler above. Its new-mode branch also drops any logo picked for the draft, empties the
    ''' logo panel and puts the cursor in the name box.
    ''' </summary>
    Private Sub rdbNeueFormatVorl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNeueFormatVorl.CheckedChanged

        If rdbBestFormatVorl.Checked = True Then

            cmdHinzufuegen.Enabled = False
            cmdLoeschen.Enabled = True

            txtNeueFormatVorl.Enabled = False

            'Einstellen des Fensters
            Einstellen_Fenster_OptionenFormatVorlagen(sender, e)

        Else

            cmdHinzufuegen.Enabled = True
            cmdLoeschen.Enabled = False

            txtNeueFormatVorl.Enabled = True

            'Einstellen des Fensters
            Einstellen_Fenster_OptionenFormatVorlagen(sender, e)

            Logo_Pfad_Neu = ""
            pnlLogo.BackgroundImage = Nothing

            txtNeueFormatVorl.Focus()

        End If

        'Vorschau zeichnen
        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Picking a template forces existing mode. If that radio is already checked, setting Checked
    ''' raises no event. The handler is therefore called directly, so the picked template is always
    ''' loaded onto the controls and drawn.
    ''' </summary>
    Private Sub cmbBestFormatVorl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBestFormatVorl.SelectedIndexChanged

        rdbBestFormatVorl.Checked = True
        rdbBestFormatVorl_CheckedChanged(sender, e)

    End Sub

    ''' <summary>
    ''' Removes the selected template from the working array only; FormatVorlagen changes only when
    ''' OK copies the array back. The four branches cover the sole entry, the first of several, the
    ''' last, and one in the middle. Removal copies every field of each later entry one slot down,
    ''' then shrinks the array by one. Example: with upper bound 2 and index 1 deleted, i = 2 copies
    ''' entry 2 into slot 1, and ReDim Preserve keeps slots 0 and 1.
    ''' </summary>
    Private Sub cmdLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoeschen.Click

        If cmbBestFormatVorl.Text <> "" And IsNothing(TempFormatVorlagen) = False Then

            ' Index 0 with upper bound 0 means the only template, so the array is dropped rather
            ' than resized to bound -1.
            If cmbBestFormatVorl.SelectedIndex = 0 And UBound(TempFormatVorlagen) = 0 Then
                'Nichts mehr in der TempFormatVorl vorhanden!
                TempFormatVorlagen = Nothing

            ElseIf cmbBestFormatVorl.SelectedIndex = 0 And UBound(TempFormatVorlagen) > 0 Then
                'Verschieben der höheren Elemente "nach unten"
                For i = 1 To UBound(TempFormatVorlagen)
                    ' Fields are copied one by one. A field added to FormatVorl has to appear
                    ' here, in the middle-entry loop below, in Swap_FormatVorlagen and in both
                    ' append blocks to be carried along.
                    TempFormatVorlagen(i - 1).Name = TempFormatVorlagen(i).Name
                    TempFormatVorlagen(i - 1).KopfFussZeile = TempFormatVorlagen(i).KopfFussZeile
                    TempFormatVorlagen(i - 1).FussZeile = TempFormatVorlagen(i).FussZeile
                    TempFormatVorlagen(i - 1).KopfFussZeileInhalt = TempFormatVorlagen(i).KopfFussZeileInhalt
                    TempFormatVorlagen(i - 1).Logo = TempFormatVorlagen(i).Logo
                    TempFormatVorlagen(i - 1).Logo_Position = TempFormatVorlagen(i).Logo_Position
                    TempFormatVorlagen(i - 1).Logo_Pfad = TempFormatVorlagen(i).Logo_Pfad
                    TempFormatVorlagen(i - 1).AbsAdressKopf = TempFormatVorlagen(i).AbsAdressKopf
                    TempFormatVorlagen(i - 1).AbsAdressKopfInhalt = TempFormatVorlagen(i).AbsAdressKopfInhalt
                    TempFormatVorlagen(i - 1).Datum = TempFormatVorlagen(i).Datum
                    TempFormatVorlagen(i - 1).DatumFormat = TempFormatVorlagen(i).DatumFormat
                Next

                ' Drops the last slot, which now duplicates its neighbour; Preserve keeps slots 0
                ' to the new upper bound.
                ReDim Preserve TempFormatVorlagen(UBound(TempFormatVorlagen) - 1)

            ElseIf cmbBestFormatVorl.SelectedIndex = UBound(TempFormatVorlagen) Then
                'kürzen des arrays um das letzte element!
                ReDim Preserve TempFormatVorlagen(UBound(TempFormatVorlagen) - 1)

            Else
                'Verschieben der höheren Elemente "nach unten"
                For i = cmbBestFormatVorl.SelectedIndex + 1 To UBound(TempFormatVorlagen)
                    TempFormatVorlagen(i - 1).Name = TempFormatVorlagen(i).Name
                    TempFormatVorlagen(i - 1).KopfFussZeile = TempFormatVorlagen(i).KopfFussZeile
                    TempFormatVorlagen(i - 1).FussZeile = TempFormatVorlagen(i).FussZeile
                    TempFormatVorlagen(i - 1).KopfFussZeileInhalt = TempFormatVorlagen(i).KopfFussZeileInhalt
                    TempFormatVorlagen(i - 1).Logo = TempFormatVorlagen(i).Logo
                    TempFormatVorlagen(i - 1).Logo_Position = TempFormatVorlagen(i).Logo_Position
                    TempFormatVorlagen(i - 1).Logo_Pfad = TempFormatVorlagen(i).Logo_Pfad
                    TempFormatVorlagen(i - 1).AbsAdressKopf = TempFormatVorlagen(i).AbsAdressKopf
                    TempFormatVorlagen(i - 1).AbsAdressKopfInhalt = TempFormatVorlagen(i).AbsAdressKopfInhalt
                    TempFormatVorlagen(i - 1).Datum = TempFormatVorlagen(i).Datum
                    TempFormatVorlagen(i - 1).DatumFormat = TempFormatVorlagen(i).DatumFormat
                Next

                ReDim Preserve TempFormatVorlagen(UBound(TempFormatVorlagen) - 1)

            End If

            ' The name list is rebuilt from the shortened array and entry 0 is selected. After any
            ' deletion the form therefore shows the first remaining template, not the neighbour of
            ' the deleted one.
            cmbBestFormatVorl.Items.Clear()

            If Not IsNothing(TempFormatVorlagen) Then

                For i = 0 To UBound(TempFormatVorlagen)
                    cmbBestFormatVorl.Items.Add(TempFormatVorlagen(i).Name)
                Next

                cmbBestFormatVorl.SelectedIndex = 0

            End If

            'Einstellen des Fensters
            Einstellen_Fenster_OptionenFormatVorlagen(sender, e)

            'Zeichne Vorschau
            Zeichne_Vorschau()

        End If

    End Sub

    ''' <summary>
    ''' Appends a template built from the current control states. The name is the only required
    ''' input and is checked before anything changes. Unticked parts are stored with empty text, an
    ''' unticked date as format 0, and the logo path only when the logo box is ticked. The logo
    ''' position is stored even without a logo, as right when neither left nor middle is checked.
    ''' cmdOK_Click repeats the same build-up.
    ''' </summary>
    Private Sub cmdHinzufuegen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinzufuegen.Click

        Dim i As Integer

        'Überprüfen ob ein Name für die neue Formatvorlage eingegeben wurde!
        If txtNeueFormatVorl.Text = "" Then

            ' The message follows StandardEinstellungen.Sprache; any value other than German or
            ' English gets the German text, as in every language switch in this class.
            Select Case StandardEinstellungen.Sprache
                Case "Deutsch"
                    MsgBox("Bitte geben Sie einen Namen für die neue Formatvorlage ein!", MsgBoxStyle.OkOnly, MsgTitle)
                Case "English"
                    MsgBox("Please enter a name for the new style template!", MsgBoxStyle.OkOnly, MsgTitle)
                Case Else
                    MsgBox("Bitte geben Sie einen Namen für die neue Formatvorlage ein!", MsgBoxStyle.OkOnly, MsgTitle)
            End Select

            txtNeueFormatVorl.Focus()

        Else

            'Vergrösserung des Arrays um eins!
            If Not IsNothing(TempFormatVorlagen) Then
                ' An existing array grows by one, keeping its entries; a missing one is created
                ' with a single slot. Either way the new template sits at UBound.
                ReDim Preserve TempFormatVorlagen(UBound(TempFormatVorlagen) + 1)
            Else
                ReDim TempFormatVorlagen(0)
            End If

            'Hinzufügen der neu eingegebenen Formatvorlage
            TempFormatVorlagen(UBound(TempFormatVorlagen)).Name = txtNeueFormatVorl.Text
            TempFormatVorlagen(UBound(TempFormatVorlagen)).KopfFussZeile = chkKopfFussZeile.Checked
            ' FussZeile is taken from the footer radio even when the header/footer box is
            ' unticked, so the position is kept for later.
            TempFormatVorlagen(UBound(TempFormatVorlagen)).FussZeile = rdbFussZeile.Checked

            If chkKopfFussZeile.Checked = True Then
                TempFormatVorlagen(UBound(TempFormatVorlagen)).KopfFussZeileInhalt = lblKopfFussZeileInhalt.Text
            Else
                TempFormatVorlagen(UBound(TempFormatVorlagen)).KopfFussZeileInhalt = ""
            End If

            TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo = chkLogo.Checked

            If rdbLogoLinks.Checked = True Then
                TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Position = "Links"
            ElseIf rdbLogoMitte.Checked = True Then
                TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Position = "Mitte"
            Else
                TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Position = "Rechts"
            End If

            If chkLogo.Checked = True Then
                TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Pfad = Logo_Pfad_Neu
            Else
                TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Pfad = ""
            End If
            ' Cleared whether or not it was used, so the next draft starts without a logo path.
            Logo_Pfad_Neu = ""

            TempFormatVorlagen(UBound(TempFormatVorlagen)).AbsAdressKopf = chkAbsAdressKopf.Checked
            If chkAbsAdressKopf.Checked = True Then
                TempFormatVorlagen(UBound(TempFormatVorlagen)).AbsAdressKopfInhalt = lblAbsAdressKopfInhalt.Text
            Else
                TempFormatVorlagen(UBound(TempFormatVorlagen)).AbsAdressKopfInhalt = ""
            End If

            TempFormatVorlagen(UBound(TempFormatVorlagen)).Datum = chkDatum.Checked

            If chkDatum.Checked = True Then
                ' The stored index is the position in cmbDatum, whose entries come from
                ' DatumsFormate.
                TempFormatVorlagen(UBound(TempFormatVorlagen)).DatumFormat = cmbDatum.SelectedIndex
            Else
                TempFormatVorlagen(UBound(TempFormatVorlagen)).DatumFormat = 0

            End If

            'Aktualisieren der kombobox!
            cmbBestFormatVorl.Items.Clear()

            ' Rebuilds the name list and selects entry 0, which switches to existing mode showing
            ' the first template, not the one just added. The lines at the end return the form to
            ' new mode.
            If Not IsNothing(TempFormatVorlagen) Then

                For i = 0 To UBound(TempFormatVorlagen)
                    cmbBestFormatVorl.Items.Add(TempFormatVorlagen(i).Name)
                Next

                cmbBestFormatVorl.SelectedIndex = 0

            End If

            'Einstellen des Fensters
            Einstellen_Fenster_OptionenFormatVorlagen(sender, e)

            'Vorschau zeichnen
            Zeichne_Vorschau()

            ' Empties the name for the next draft. The direct handler call makes the new-mode
            ' reset run even if setting Checked raised no event: draft logo dropped, defaults
            ' loaded, name box focused.
            txtNeueFormatVorl.Text = ""
            rdbNeueFormatVorl.Checked = True
            rdbNeueFormatVorl_CheckedChanged(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' The position radios, the content label and its edit button follow the tick box. Only in
    ''' existing mode with templates present is the flag written into the selected template; in new
    ''' mode it is read when the draft is appended. Einstellen_Fenster_OptionenFormatVorlagen also
    ''' calls this directly, because setting Checked to its current value raises no event.
    ''' </summary>
    Private Sub chkKopfFussZeile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKopfFussZeile.CheckedChanged

        If chkKopfFussZeile.Checked = True Then

            rdbKopfZeile.Enabled = True
            rdbFussZeile.Enabled = True
            lblKopfFussZeileInhalt.Enabled = True
            cmdKopfFussZeileInhalt.Enabled = True

        Else

            rdbKopfZeile.Enabled = False
            rdbFussZeile.Enabled = False
            lblKopfFussZeileInhalt.Enabled = False
            cmdKopfFussZeileInhalt.Enabled = False

        End If

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then
                TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).KopfFussZeile = chkKopfFussZeile.Checked
            End If

        End If

        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Header and footer radios share one stored flag: FussZeile is True exactly when the header
    ''' radio is unchecked. Both handlers compute it from the header radio, so either one of the
    ''' pair leaves the same value.
    ''' </summary>
    Private Sub rdbKopfZeile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbKopfZeile.CheckedChanged

        If rdbBestFormatVorl.Checked = True Then


            If IsNothing(TempFormatVorlagen) = False Then

                If rdbKopfZeile.Checked = True Then

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).FussZeile = False

                Else

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).FussZeile = True

                End If

            End If

        End If

        Zeichne_Vorschau()

    End Sub

    Private Sub rdbFussZeile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbFussZeile.CheckedChanged

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then

                If rdbKopfZeile.Checked = True Then

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).FussZeile = False

                Else

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).FussZeile = True

                End If

            End If

        End If

        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Opens frmMiscTextInhalt modally, first setting KopfFussZeileInhAendern to True to mark the
    ''' header/footer text as the one being edited. The dialog is disposed as soon as it closes, and
    ''' lblKopfFussZeileInhalt is then read as the result. Whatever the label holds at that point
    ''' becomes the selected template's content in existing mode; in new mode it is read later, when
    ''' the draft is appended.
    ''' </summary>
    Private Sub cmdKopfFussZeileInhalt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKopfFussZeileInhalt.Click

        Dim FormTextInhalt As New frmMiscTextInhalt

        'Im Formular frmMiscTextInhalt soll die Kopf- / und Fusszeile bearbeitet werden!
        KopfFussZeileInhAendern = True

        'Anzeigen des frmMiscTextInhalt!
        FormTextInhalt.ShowDialog()
        FormTextInhalt.Dispose()

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then
                TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).KopfFussZeileInhalt = lblKopfFussZeileInhalt.Text
            End If

        End If

        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Besides the enabled states, unticking the logo in existing mode clears the stored path and
    ''' the panel image. The preview needs both, so ticking the box again shows no logo until a file
    ''' is loaded through cmdLogoLoad.
    ''' </summary>
    Private Sub chkLogo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogo.CheckedChanged

        If chkLogo.Checked = True Then

            rdbLogoLinks.Enabled = True
            rdbLogoMitte.Enabled = True
            rdbLogoRechts.Enabled = True
            pnlLogo.Enabled = True
            cmdLogoLoad.Enabled = True

        Else

            rdbLogoLinks.Enabled = False
            rdbLogoMitte.Enabled = False
            rdbLogoRechts.Enabled = False
            pnlLogo.Enabled = False
            cmdLogoLoad.Enabled = False

        End If

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then
                TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo = chkLogo.Checked

                If chkLogo.Checked = False Then
                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Pfad = ""
                    pnlLogo.BackgroundImage = Nothing
                End If
            End If

        End If

        'Vorschau zeichnen!
        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' The three logo-position handlers share one body. Each derives the position from all three
    ''' radios at that moment, left before middle, else right, and stores the word Links, Mitte or
    ''' Rechts. Einstellen_Fenster_OptionenFormatVorlagen compares these exact words when loading,
    ''' and any other value is shown as right.
    ''' </summary>
    Private Sub rdbLogoLinks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLogoLinks.CheckedChanged

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then

                If rdbLogoLinks.Checked = True Then

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Position = "Links"

                ElseIf rdbLogoMitte.Checked = True Then

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Position = "Mitte"

                Else

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Position = "Rechts"

                End If

            End If

        End If

        'Vorschau zeichnen!
        Zeichne_Vorschau()

    End Sub

    Private Sub rdbLogoMitte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLogoMitte.CheckedChanged

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then

                If rdbLogoLinks.Checked = True Then

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Position = "Links"

                ElseIf rdbLogoMitte.Checked = True Then

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Position = "Mitte"

                Else

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Position = "Rechts"

                End If

            End If

        End If

        'Vorschau zeichnen!
        Zeichne_Vorschau()

    End Sub

    Private Sub rdbLogoRechts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLogoRechts.CheckedChanged

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then

                If rdbLogoLinks.Checked = True Then

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Position = "Links"

                ElseIf rdbLogoMitte.Checked = True Then

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Position = "Mitte"

                Else

                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Position = "Rechts"

                End If

            End If

        End If

        'Vorschau zeichnen!
        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Lets the user pick a logo, starting in the Documents folder with an all-files filter. A file
    ''' is accepted only if it opens as a Bitmap and its last three characters, lowercased, are jpg,
    ''' gif, bmp or tif. Example: logo.JPG passes, while logo.jpeg and logo.tiff are refused,
    ''' because their endings read peg and iff.
    ''' </summary>
    Private Sub cmdLogoLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogoLoad.Click

        Dim i As Integer

        opnFormVorl.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        Select Case StandardEinstellungen.Sprache

            Case "Deutsch"
                opnFormVorl.Filter = "Alle Dateien|*.*"

            Case "English"
                opnFormVorl.Filter = "All files|*.*"

            Case Else
                opnFormVorl.Filter = "Alle Dateien|*.*"

        End Select

        If opnFormVorl.ShowDialog = DialogResult.OK Then

            ' Cleared at the start of every accepted dialog, so after a refused file in new mode
            ' the draft has no logo path.
            Logo_Pfad_Neu = ""

            ' holen des Dateinamens - adresse
            Dim FilePfad As String = opnFormVorl.FileName

            ' A file that cannot be read as a picture is refused like one with another ending.
            Dim LogoFile As Bitmap = Nothing
            Try
                LogoFile = New Bitmap(FilePfad)
            Catch ex As Exception
            End Try

            ' Both tests must pass. The Bitmap opened for the test is disposed on refusal; on
            ' acceptance the same Bitmap becomes the panel image.
            If IsNothing(LogoFile) Or (FilePfad.Substring(Len(FilePfad) - 3, 3).ToLower <> "jpg" And FilePfad.Substring(Len(FilePfad) - 3, 3).ToLower <> "gif" And FilePfad.Substring(Len(FilePfad) - 3, 3).ToLower <> "bmp" And FilePfad.Substring(Len(FilePfad) - 3, 3).ToLower <> "tif") Then

                Select Case StandardEinstellungen.Sprache

                    Case "Deutsch"

                        MsgBox("Die gewählte Datei kann nicht gelesen werden. Bitte wählen Sie ein Bild mit einem der folgenden Endungen aus: *.jpg, *.gif, *.bmp, *.tif!", MsgBoxStyle.OkOnly, MsgTitle)

                    Case "English"

                        MsgBox("The selected file cannot be read. Please select a picture with one of the following file-endings: *.jpg, *.gif, *.bmp, *.tif!", MsgBoxStyle.OkOnly, MsgTitle)

                    Case Else

                        MsgBox("Die gewählte Datei kann nicht gelesen werden. Bitte wählen Sie ein Bild mit einem der folgenden Endungen aus: *.jpg, *.gif, *.bmp, *.tif!", MsgBoxStyle.OkOnly, MsgTitle)

                End Select

                If Not IsNothing(LogoFile) Then LogoFile.Dispose()
                Exit Sub
            End If

            ' In new mode the path goes to the draft. In existing mode it goes to the selected
            ' template, and only while a template name shows in the list.
            If rdbNeueFormatVorl.Checked = True Then

                Logo_Pfad_Neu = FilePfad

                ' A Bitmap built from a path keeps that file open until the Bitmap is disposed, so
                ' the picture shown before is disposed.
                If Not IsNothing(pnlLogo.BackgroundImage) Then pnlLogo.BackgroundImage.Dispose()

                pnlLogo.BackgroundImage = LogoFile

            Else

                If cmbBestFormatVorl.Text <> "" Then

                    i = cmbBestFormatVorl.SelectedIndex

                    ' Only the path is stored; the Logo flag stays as the tick box set it.
                    TempFormatVorlagen(i).Logo_Pfad = FilePfad

                    If Not IsNothing(pnlLogo.BackgroundImage) Then pnlLogo.BackgroundImage.Dispose()

                    pnlLogo.BackgroundImage = LogoFile

                End If

            End If

            Zeichne_Vorschau()

        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the header/footer box: the content label and its edit button follow the
    ''' tick, and in existing mode the flag goes into the selected template. The flag also moves the
    ''' preview date beside the sender block. While it is ticked, KopfFussZeile_Inhalt_Automatisch
    ''' leaves out the company and contact lines.
    ''' </summary>
    Private Sub chkAbsAdressKopf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAbsAdressKopf.CheckedChanged

        If chkAbsAdressKopf.Checked = True Then

            lblAbsAdressKopfInhalt.Enabled = True
            cmdAbsAdressKopfInhalt.Enabled = True

        Else

            lblAbsAdressKopfInhalt.Enabled = False
            cmdAbsAdressKopfInhalt.Enabled = False

        End If

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then
                TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).AbsAdressKopf = chkAbsAdressKopf.Checked
            End If

        End If

        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Same dialog as for the header/footer text, but with KopfFussZeileInhAendern set to False,
    ''' and the result is read back from lblAbsAdressKopfInhalt.
    ''' </summary>
    Private Sub cmdAbsAdressKopfInhalt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbsAdressKopfInhalt.Click

        Dim FormTextInhalt As New frmMiscTextInhalt

        'Im Formular frmMiscTextInhalt soll die Absenderadresse (Adresskopf) bearbeitet werden!
        KopfFussZeileInhAendern = False

        'Anzeigen des frmMiscTextInhalt!
        FormTextInhalt.ShowDialog()
        FormTextInhalt.Dispose()

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then
                TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).AbsAdressKopfInhalt = lblAbsAdressKopfInhalt.Text
            End If

        End If

        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Unticking the date in existing mode also resets the stored format to 0, the same value
    ''' cmdHinzufuegen stores for a draft without a date.
    ''' </summary>
    Private Sub chkDatum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDatum.CheckedChanged

        If chkDatum.Checked = True Then
            cmbDatum.Enabled = True
        Else
            cmbDatum.Enabled = False
        End If

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then
                TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Datum = chkDatum.Checked

                If chkDatum.Checked = False Then
                    TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).DatumFormat = 0
                End If

            End If

        End If

        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Stores the list position of the chosen date text. It also runs when
    ''' Einstellen_Fenster_OptionenFormatVorlagen sets SelectedIndex while loading a template,
    ''' writing the shown index back into that template.
    ''' </summary>
    Private Sub cmbDatum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDatum.SelectedIndexChanged

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then
                TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).DatumFormat = cmbDatum.SelectedIndex
            End If

        End If

        Zeichne_Vorschau()

    End Sub

    ''' <summary>
    ''' Closes without copying TempFormatVorlagen back, so changes made here never reach
    ''' FormatVorlagen; the next Load refills the working array from FormatVorlagen.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click

        'Schliessen des Formulars
        Me.Close()

    End Sub

    ''' <summary>
    ''' Commits the working array to FormatVorlagen through Swap_FormatVorlagen and closes. In new
    ''' mode a named draft is first appended as in cmdHinzufuegen_Click. An unnamed draft leads to
    ''' an OK/Cancel prompt: OK saves the existing templates without the draft, and Cancel returns
    ''' to the name box with nothing saved.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim Antwort As MsgBoxResult

        If rdbBestFormatVorl.Checked = True Then

            'Vorherige FormatVorlagen überschreiben
            Swap_FormatVorlagen(FormatVorlagen, TempFormatVorlagen)

            'schliessen des Formulars
            Me.Close()
        Else

            ' This block repeats the field-by-field build of cmdHinzufuegen_Click, so a change to
            ' one belongs in the other as well.
            If txtNeueFormatVorl.Text <> "" Then
                'Vergrösserung des Arrays um eins
                If Not IsNothing(TempFormatVorlagen) Then
                    ReDim Preserve TempFormatVorlagen(UBound(TempFormatVorlagen) + 1)
                Else
                    ReDim TempFormatVorlagen(0)
                End If

                'Hinzufügen der neu eingegebenen Formatvorlage
                TempFormatVorlagen(UBound(TempFormatVorlagen)).Name = txtNeueFormatVorl.Text
                TempFormatVorlagen(UBound(TempFormatVorlagen)).KopfFussZeile = chkKopfFussZeile.Checked
                TempFormatVorlagen(UBound(TempFormatVorlagen)).FussZeile = rdbFussZeile.Checked

                If chkKopfFussZeile.Checked = True Then
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).KopfFussZeileInhalt = lblKopfFussZeileInhalt.Text
                Else
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).KopfFussZeileInhalt = ""
                End If

                TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo = chkLogo.Checked

                If rdbLogoLinks.Checked = True Then
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Position = "Links"
                ElseIf rdbLogoMitte.Checked = True Then
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Position = "Mitte"
                Else
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Position = "Rechts"
                End If

                If chkLogo.Checked = True Then
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Pfad = Logo_Pfad_Neu
                Else
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).Logo_Pfad = ""
                End If

                TempFormatVorlagen(UBound(TempFormatVorlagen)).AbsAdressKopf = chkAbsAdressKopf.Checked

                If chkAbsAdressKopf.Checked = True Then
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).AbsAdressKopfInhalt = lblAbsAdressKopfInhalt.Text
                Else
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).AbsAdressKopfInhalt = ""
                End If

                TempFormatVorlagen(UBound(TempFormatVorlagen)).Datum = chkDatum.Checked

                If chkDatum.Checked = True Then
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).DatumFormat = cmbDatum.SelectedIndex
                Else
                    TempFormatVorlagen(UBound(TempFormatVorlagen)).DatumFormat = 0

                End If

                'Formatvorlagen überschreiben
                Swap_FormatVorlagen(FormatVorlagen, TempFormatVorlagen)

                'schliessen des Formulars
                Me.Close()
            Else

                Select Case StandardEinstellungen.Sprache

                    Case "Deutsch"
                        Antwort = MsgBox("Die neue Formatvorlage hat keinen Namen und wird daher nicht gespeichert!", MsgBoxStyle.OkCancel, MsgTitle)

                    Case "English"
                        Antwort = MsgBox("The new style template does not have a name and will therefore not be saved!", MsgBoxStyle.OkCancel, MsgTitle)

                    Case Else
                        Antwort = MsgBox("Die neue Formatvorlage hat keinen Namen und wird daher nicht gespeichert!", MsgBoxStyle.OkCancel, MsgTitle)

                End Select

                If Antwort = MsgBoxResult.Ok Then
                    'Formatvorlagen überschreiben
                    Swap_FormatVorlagen(FormatVorlagen, TempFormatVorlagen)

                    'schliessen des Formulars
                    Me.Close()
                Else : txtNeueFormatVorl.Focus()
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Sets the window and control captions for German or English; any other language value gets
    ''' the German captions. Controls not set here, such as cmdOK and chkLogo, keep the captions
    ''' they already have.
    ''' </summary>
    Private Sub Sprache_Einstellen_OptionenFormatVorlagen()

        Select Case StandardEinstellungen.Sprache

            Case "Deutsch"

                Me.Text = "Formatvorlagen"

                rdbBestFormatVorl.Text = "Bestehende Formatvorlagen"
                rdbNeueFormatVorl.Text = "Neue Formatvorlagen"

                cmdLoeschen.Text = "Löschen"
                cmdHinzufuegen.Text = "Hinzufügen"

                chkKopfFussZeile.Text = "Kopf- / Fußzeile"
                rdbKopfZeile.Text = "Kopfzeile"
                rdbFussZeile.Text = "Fußzeile"

                rdbLogoLinks.Text = "Links"
                rdbLogoMitte.Text = "Mitte"
                rdbLogoRechts.Text = "Rechts"

                chkAbsAdressKopf.Text = "Absender Adresskopf"

                chkDatum.Text = "Datum"

                cmdAbbrechen.Text = "Abbrechen"

            Case "English"

                Me.Text = "Style templates"

                rdbBestFormatVorl.Text = "Current style templates"
                rdbNeueFormatVorl.Text = "New style template"

                cmdLoeschen.Text = "Remove"
                cmdHinzufuegen.Text = "Add"

                chkKopfFussZeile.Text = "Header / footer"
                rdbKopfZeile.Text = "Header"
                rdbFussZeile.Text = "Footer"

                rdbLogoLinks.Text = "Left"
                rdbLogoMitte.Text = "Middle"
                rdbLogoRechts.Text = "Right"

                chkAbsAdressKopf.Text = "Originator header"

                chkDatum.Text = "Date"

                cmdAbbrechen.Text = "Cancel"

            Case Else

                Me.Text = "Formatvorlagen"

                rdbBestFormatVorl.Text = "Bestehende Formatvorlagen"
                rdbNeueFormatVorl.Text = "Neue Formatvorlagen"

                cmdLoeschen.Text = "Löschen"
                cmdHinzufuegen.Text = "Hinzufügen"

                chkKopfFussZeile.Text = "Kopf- / Fußzeile"
                rdbKopfZeile.Text = "Kopfzeile"
                rdbFussZeile.Text = "Fußzeile"

                rdbLogoLinks.Text = "Links"
                rdbLogoMitte.Text = "Mitte"
                rdbLogoRechts.Text = "Rechts"

                chkAbsAdressKopf.Text = "Absender Adresskopf"

                chkDatum.Text = "Datum"

                cmdAbbrechen.Text = "Abbrechen"

        End Select

    End Sub

    ''' <summary>
    ''' Moves one template, or the defaults, onto the option controls. It first re-enables the four
    ''' tick boxes, which the no-template branch disables, and refills cmbDatum from DatumsFormate,
    ''' which clears its selection. In existing mode it loads the entry at
    ''' cmbBestFormatVorl.SelectedIndex, or unticks and disables everything when there are no
    ''' templates. In new mode it sets the draft defaults. Setting Checked raises the matching
    ''' handlers, which in existing mode write the same values back and redraw.
    ''' </summary>
    Private Sub Einstellen_Fenster_OptionenFormatVorlagen(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Zurücksetzen der "enabled" - Einstellungen
        chkKopfFussZeile.Enabled = True
        chkLogo.Enabled = True
        chkAbsAdressKopf.Enabled = True
        chkDatum.Enabled = True

        'Einstellen der Datumsformate
        cmbDatum.Items.Clear()
        For i = 0 To (UBound(DatumsFormate))
            cmbDatum.Items.Add(DatumsFormate(i))
        Next

        If rdbBestFormatVorl.Checked = True Then

            If IsNothing(TempFormatVorlagen) = False Then

                ' Both radios of each pair are set explicitly; their handlers then write FussZeile
                ' back unchanged.
                Dim i As Integer = cmbBestFormatVorl.SelectedIndex

                chkKopfFussZeile.Checked = TempFormatVorlagen(i).KopfFussZeile

                If TempFormatVorlagen(i).FussZeile = True Then
                    rdbFussZeile.Checked = True
                    rdbKopfZeile.Checked = False
                Else
                    rdbFussZeile.Checked = False
                    rdbKopfZeile.Checked = True
                End If

                lblKopfFussZeileInhalt.Text = TempFormatVorlagen(i).KopfFussZeileInhalt

                'Logo einstellen
                If Not IsNothing(pnlLogo.BackgroundImage) Then pnlLogo.BackgroundImage.Dispose()
                ' The previous logo Bitmap is released before another is opened. The panel stays
                ' empty if the template has no logo or its file cannot be read.
                pnlLogo.BackgroundImage = Nothing

                ' A template whose Logo is False gets no picture below, whatever path it holds.
                chkLogo.Checked = TempFormatVorlagen(i).Logo

                'Logoposition einstellen

                If TempFormatVorlagen(i).Logo_Position = "Links" Then
                    rdbLogoLinks.Checked = True
                    rdbLogoMitte.Checked = False
                    rdbLogoRechts.Checked = False

                ElseIf TempFormatVorlagen(i).Logo_Position = "Mitte" Then
                    rdbLogoLinks.Checked = False
                    rdbLogoMitte.Checked = True
                    rdbLogoRechts.Checked = False

                Else
                    rdbLogoLinks.Checked = False
                    rdbLogoMitte.Checked = False
                    rdbLogoRechts.Checked = True

                End If

                'Logofile einstellen

                If TempFormatVorlagen(i).Logo = True Then

                    If TempFormatVorlagen(i).Logo_Pfad <> "" Then

                        Try

                            ' The path is opened again on every load. A missing or unreadable file
                            ' leaves the panel empty and shows a message, but the stored path is
                            ' kept.
                            Dim LogoFile As New Bitmap(TempFormatVorlagen(i).Logo_Pfad)

                            pnlLogo.BackgroundImage = LogoFile

                        Catch ex As Exception

                            Select Case StandardEinstellungen.Sprache

                                Case "Deutsch"

                                    MsgBox("Logo konnte nicht gefunden werden. Bitte laden Sie das Logo erneut hoch!", MsgBoxStyle.OkOnly, MsgTitle)

                                Case "English"

                                    MsgBox("Logo could not be found. Please upload the logo-file again!", MsgBoxStyle.OkOnly, MsgTitle)

                                Case Else

                                    MsgBox("Logo konnte nicht gefunden werden. Bitte laden Sie das Logo erneut hoch!", MsgBoxStyle.OkOnly, MsgTitle)

                            End Select

                        End Try

                    End If

                End If
                chkAbsAdressKopf.Checked = TempFormatVorlagen(i).AbsAdressKopf
                lblAbsAdressKopfInhalt.Text = TempFormatVorlagen(i).AbsAdressKopfInhalt

                ' When this unticks the box, chkDatum_CheckedChanged resets DatumFormat to 0
                ' before the next statement reads it.
                chkDatum.Checked = TempFormatVorlagen(i).Datum
                ' Must follow the refill of cmbDatum above. Format 4 is listed only while a place is
                ' set; without one the plain date of format 0 is shown.
                cmbDatum.SelectedIndex = DatumsFormat_Index(TempFormatVorlagen(i).DatumFormat)


                ' Called directly because setting Checked to the value it already has raises no
                ' event. The enabled states of the dependent controls must still match the loaded
                ' template.
                chkKopfFussZeile_CheckedChanged(sender, e)
                chkLogo_CheckedChanged(sender, e)
                chkAbsAdressKopf_CheckedChanged(sender, e)
                chkDatum_CheckedChanged(sender, e)

            Else
                ' No template to show: each option is unticked, its dependent controls are
                ' disabled through the handler, and then the tick box itself is disabled. Nothing
                ' can be edited until a template exists or new mode is chosen.
                chkKopfFussZeile.Checked = False
                chkKopfFussZeile_CheckedChanged(sender, e)
                chkKopfFussZeile.Enabled = False
                rdbFussZeile.Checked = True

                chkLogo.Checked = False
                chkLogo_CheckedChanged(sender, e)
                chkLogo.Enabled = False
                rdbLogoRechts.Checked = True

                chkAbsAdressKopf.Checked = False
                chkAbsAdressKopf_CheckedChanged(sender, e)
                chkAbsAdressKopf.Enabled = False

                chkDatum.Checked = False
                chkDatum_CheckedChanged(sender, e)
                chkDatum.Enabled = False

            End If

        Else
            ' Draft defaults: footer on, no logo with position right, sender block on, date on.
            chkKopfFussZeile.Checked = True
            rdbFussZeile.Checked = True
            rdbKopfZeile.Checked = False
            chkKopfFussZeile_CheckedChanged(sender, e)

            chkLogo.Checked = False
            chkLogo_CheckedChanged(sender, e)
            rdbLogoRechts.Checked = True

            chkAbsAdressKopf.Checked = True
            chkAbsAdressKopf_CheckedChanged(sender, e)

            chkDatum.Checked = True
            chkDatum_CheckedChanged(sender, e)
            ' Set after the date handler has enabled cmbDatum; index 0 is the dotted numeric date.
            cmbDatum.SelectedIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' Copies in one direction only: the entries of FormatVorlage_2 overwrite FormatVorlage_1,
    ''' which is ByRef so the rebuilt array reaches the caller. ReDim at i = 0 discards what
    ''' FormatVorlage_1 held, and each later step grows it by one with Preserve. Example: three
    ''' entries give ReDim (0), then Preserve (1) and Preserve (2), ending with the source's upper
    ''' bound. A Nothing source makes the target Nothing.
    ''' </summary>
    Private Sub Swap_FormatVorlagen(ByRef FormatVorlage_1() As FormatVorl, ByVal FormatVorlage_2() As FormatVorl)

        If Not IsNothing(FormatVorlage_2) Then

            For i = 0 To UBound(FormatVorlage_2)

                If i = 0 Then
                    ReDim FormatVorlage_1(0)
                Else
                    ReDim Preserve FormatVorlage_1(i)
                End If

                ' The same eleven fields as the deletion loops in cmdLoeschen_Click.
                FormatVorlage_1(i).Name = FormatVorlage_2(i).Name
                FormatVorlage_1(i).KopfFussZeile = FormatVorlage_2(i).KopfFussZeile
                FormatVorlage_1(i).FussZeile = FormatVorlage_2(i).FussZeile
                FormatVorlage_1(i).KopfFussZeileInhalt = FormatVorlage_2(i).KopfFussZeileInhalt
                FormatVorlage_1(i).Logo = FormatVorlage_2(i).Logo
                FormatVorlage_1(i).Logo_Position = FormatVorlage_2(i).Logo_Position
                FormatVorlage_1(i).Logo_Pfad = FormatVorlage_2(i).Logo_Pfad
                FormatVorlage_1(i).AbsAdressKopf = FormatVorlage_2(i).AbsAdressKopf
                FormatVorlage_1(i).AbsAdressKopfInhalt = FormatVorlage_2(i).AbsAdressKopfInhalt
                FormatVorlage_1(i).Datum = FormatVorlage_2(i).Datum
                FormatVorlage_1(i).DatumFormat = FormatVorlage_2(i).DatumFormat

            Next

        Else

            FormatVorlage_1 = Nothing

        End If

        ' A deleted default template must not leave its index past the end.
        Pruefe_StandardIndizes()

    End Sub

    ''' <summary>
    ''' Builds a suggested header/footer text from PersoenlicheDaten, up to four lines. The first
    ''' two, identity with address and then contacts, appear only while the sender block is
    ''' unticked. Bank details and tax data follow. Each part is added only when its data is
    ''' present, and labels follow the chosen language.
    ''' </summary>
    Public Function KopfFussZeile_Inhalt_Automatisch() As String

        Dim KopfFussZeileText As String = ""

        If chkAbsAdressKopf.Checked = False Then

            'Firma eintragen:
            If PersoenlicheDaten.Firma <> "" Or PersoenlicheDaten.Name <> "" Then
                ' Written when a company or a surname exists; the remaining fields are inserted
                ' even when empty. Example: with only the company set to K, the line is "K ( ) ,
                ' " followed by a line break.
                KopfFussZeileText = PersoenlicheDaten.Firma & " (" & PersoenlicheDaten.Vorname & " " & PersoenlicheDaten.Name & ") " & PersoenlicheDaten.Strasse & ", " & PersoenlicheDaten.PLZ & " " & PersoenlicheDaten.Ort & vbNewLine
            End If

            'Telefondaten übernehmen
            If PersoenlicheDaten.Telefon <> "" Then
                ' Contact items are joined on one line, each after the first starting with a
                ' space, and the line is ended if any of the five is set. Example: phone 1 and fax
                ' 2 give "Tel.: 1 Fax: 2"; without a phone number the line begins with a space.
                KopfFussZeileText = KopfFussZeileText & "Tel.: " & PersoenlicheDaten.Telefon
            End If

            If PersoenlicheDaten.Mobil <> "" Then
                KopfFussZeileText = KopfFussZeileText & " Mobil: " & PersoenlicheDaten.Mobil
            End If

            If PersoenlicheDaten.Fax <> "" Then
                KopfFussZeileText = KopfFussZeileText & " Fax: " & PersoenlicheDaten.Fax
            End If

            If PersoenlicheDaten.EMail <> "" Then
                KopfFussZeileText = KopfFussZeileText & " E-Mail: " & PersoenlicheDaten.EMail
            End If

            If PersoenlicheDaten.Internet <> "" Then
                KopfFussZeileText = KopfFussZeileText & " Internet: " & PersoenlicheDaten.Internet
            End If

            If PersoenlicheDaten.Telefon <> "" Or PersoenlicheDaten.Mobil <> "" Or PersoenlicheDaten.Fax <> "" Or PersoenlicheDaten.EMail <> "" Or PersoenlicheDaten.Internet <> "" Then
                KopfFussZeileText = KopfFussZeileText & vbNewLine
            End If

        End If

        ' The bank line needs account number, bank code and institute together; if any one is
        ' missing, the whole line is left out.
        If PersoenlicheDaten.KontoNr <> "" And PersoenlicheDaten.BLZ <> "" And PersoenlicheDaten.KreditInstitut <> "" Then

            Select Case StandardEinstellungen.Sprache

                Case "Deutsch"

                    KopfFussZeileText = KopfFussZeileText & "Bankverbindung: Kto. Nr. " & PersoenlicheDaten.KontoNr & " BLZ: " & PersoenlicheDaten.BLZ & " (" & PersoenlicheDaten.KreditInstitut & ")" & vbNewLine

                Case "English"

                    KopfFussZeileText = KopfFussZeileText & "Bank account: Account No. " & PersoenlicheDaten.KontoNr & " Bank ID: " & PersoenlicheDaten.BLZ & " (" & PersoenlicheDaten.KreditInstitut & ")" & vbNewLine

                Case Else

                    KopfFussZeileText = KopfFussZeileText & "Bankverbindung: Kto. Nr. " & PersoenlicheDaten.KontoNr & " BLZ: " & PersoenlicheDaten.BLZ & " (" & PersoenlicheDaten.KreditInstitut & ")" & vbNewLine

            End Select

        End If

        'Ust-ID und Steuer-Nr. Einlesen!

        If PersoenlicheDaten.UstNummer <> "" Then

            ' A VAT ID takes precedence: when it is set the tax number is left out, and register
            ' court and entry are appended to the same line when present.
            KopfFussZeileText = KopfFussZeileText & "Ust.-ID Nr.: " & PersoenlicheDaten.UstNummer

            If PersoenlicheDaten.RegisterGericht <> "" Then

                Select Case StandardEinstellungen.Sprache

                    Case "Deutsch"

                        KopfFussZeileText = KopfFussZeileText & " Registergericht: " & PersoenlicheDaten.RegisterGericht

                    Case "English"

                        KopfFussZeileText = KopfFussZeileText & " Court: " & PersoenlicheDaten.RegisterGericht

                    Case Else

                        KopfFussZeileText = KopfFussZeileText & " Registergericht: " & PersoenlicheDaten.RegisterGericht

                End Select

            End If

            If PersoenlicheDaten.RegisterEintrag <> "" Then


                Select Case StandardEinstellungen.Sprache

                    Case "Deutsch"

                        KopfFussZeileText = KopfFussZeileText & " Registereintrag: " & PersoenlicheDaten.RegisterEintrag

                    Case "English"

                        KopfFussZeileText = KopfFussZeileText & " Register entry: " & PersoenlicheDaten.RegisterEintrag

                    Case Else

                        KopfFussZeileText = KopfFussZeileText & " Registereintrag: " & PersoenlicheDaten.RegisterEintrag

                End Select

            End If


        Else

            If PersoenlicheDaten.SteuerNummer <> "" Then

                Select Case StandardEinstellungen.Sprache

                    Case "Deutsch"

                        KopfFussZeileText = KopfFussZeileText & "Steuer Nr.: " & PersoenlicheDaten.SteuerNummer

                    Case "English"

                        KopfFussZeileText = KopfFussZeileText & "Tax No.: " & PersoenlicheDaten.SteuerNummer

                    Case Else

                        KopfFussZeileText = KopfFussZeileText & "Steuer Nr.: " & PersoenlicheDaten.SteuerNummer

                End Select

            End If

        End If

        ' The last line has no trailing break, and an empty string is returned when none of the
        ' data used here is set.
        Return KopfFussZeileText

    End Function

    ''' <summary>
    ''' Builds a suggested sender address block from PersoenlicheDaten, one item per line. The order
    ''' is company, first and last name (only when both are set), street, postcode with place, then
    ''' phone, mobile, fax, e-mail and web address. No return type is declared, so the function
    ''' returns Object, built by string concatenation.
    ''' </summary>
    Public Function AbsAdressKopf_Inhalt_Automatisch()

        Dim InhaltAbsAdressKopf As Object = ""

        'Absender-Firma
        If PersoenlicheDaten.Firma <> "" Then
            InhaltAbsAdressKopf = PersoenlicheDaten.Firma & vbNewLine
        End If

        If PersoenlicheDaten.Name <> "" And PersoenlicheDaten.Vorname <> "" Then
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & PersoenlicheDaten.Vorname & " " & PersoenlicheDaten.Name & vbCr & vbLf

        End If

        If PersoenlicheDaten.Strasse <> "" Then
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & PersoenlicheDaten.Strasse & vbCr & vbLf
        End If

        ' Postcode and place share one line, and that line is always ended. Example: postcode 1
        ' and no place give "1 " and a break; with neither set, the block still gets an empty line
        ' here.
        If PersoenlicheDaten.PLZ <> "" Then
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & PersoenlicheDaten.PLZ & " "
        End If

        If PersoenlicheDaten.Ort <> "" Then
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & PersoenlicheDaten.Ort & vbCr & vbLf
        Else
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & vbCr & vbLf
        End If

        If PersoenlicheDaten.Telefon <> "" Then
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & "Tel.: " & PersoenlicheDaten.Telefon & vbCr & vbLf
        End If

        If PersoenlicheDaten.Mobil <> "" Then
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & "Mobil: " & PersoenlicheDaten.Mobil & vbCr & vbLf
        End If

        If PersoenlicheDaten.Fax <> "" Then
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & "Fax: " & PersoenlicheDaten.Fax & vbCr & vbLf
        End If

        If PersoenlicheDaten.EMail <> "" Then
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & "E-Mail: " & PersoenlicheDaten.EMail & vbCr & vbLf
        End If

        ' The web address comes last and is not followed by a break.
        If PersoenlicheDaten.Internet <> "" Then
            InhaltAbsAdressKopf = InhaltAbsAdressKopf & "Internet: " & PersoenlicheDaten.Internet
        End If

        Return InhaltAbsAdressKopf

    End Function

    ''' <summary>
    ''' Redraws the whole preview straight onto picVorschau in the order sheet, logo, header or
    ''' footer, sender block, date. Values come from the control states; only the logo path comes
    ''' from the selected template or the draft. Oben_Inhalt and Oben_LogoKopfSchreibt carry the
    ''' running y positions, so later parts sit below earlier ones. Every GDI object made here is
    ''' disposed at the end.
    ''' </summary>
    Public Sub Zeichne_Vorschau()

        'Variablen deklarieren
        Dim Abgeschlossen As Boolean
        Dim Oben_LogoKopfSchreibt As Single
        Dim ZeilenRest As String

        'Brushes.Wählen!!
        Dim WhiteBrush As New SolidBrush(Color.White)
        Dim GrayBrush As New SolidBrush(Color.Gray)

        Dim PenAdresseHeaderFooter As New Pen(Color.Black)

        'Fonts einstellen
        Dim FontKopfFuss As New Font(StandardEinstellungen.SchriftArtKopfFussZeile, 0.0985 * StandardEinstellungen.SchriftGradKopfFussZeile)
        ' Font sizes are the stored sizes times 0.0985 in the scaled drawing units; a size of 10
        ' becomes 0.985.
        Dim FontText As New Font(StandardEinstellungen.SchriftArtText, 0.0985 * StandardEinstellungen.SchriftGradText)

        'Logo-Grösse 120px*40px
        Dim LogoBreite As Single = 18

        Dim ZeilenArray(0) As String
        Dim Bezugsquelle As String = ""
        Dim HoeheFuerVorschauTextFeld As Single
        Dim X_Links As Single
        Dim X_Rechts As Single
        Dim Oben_ZweiteSpalte As Single
        Dim LoopVariable As Integer

        'Aktualisieren des PictureBox-Objektes!
        picVorschau.Refresh()

        'Erstellen des GraphicsArrays picVorschau!
        Dim Grafik As Graphics = picVorschau.CreateGraphics
        ' After this transform the picture box spans 100 by 127 units whatever its pixel size. The
        ' sheet runs from x = 10 to 90 and is centred on y = 63.5.
        Grafik.ScaleTransform(picVorschau.Width / 100, picVorschau.Height / 127) 'in mm!!

        'Pen einstellen
        PenAdresseHeaderFooter.Width = 0.1

        Dim Breite_Vorschau_mm As Single = 80

        ' The sheet keeps the paper's proportions at a width of 80 units. Example: a paper of 827
        ' by 1169 gives a height of 80 / 827 × 1169 ≈ 113.1, so Oben_Blatt = 63.5 − 56.5 ≈ 7.0.
        Dim Hoehe_Vorschau_mm As Single = (Breite_Vorschau_mm / Breite) * Hoehe 'Einfach Dreisatz!

        ' Margins scale by the same ratio. A left margin of 100 on that paper becomes 80 × 100 /
        ' 827 ≈ 9.7 units, so text starts at x ≈ 19.7.
        Dim RandLinksVorschau As Single = (Breite_Vorschau_mm * RandLinks) / Breite
        Dim RandRechtsVorschau As Single = (Breite_Vorschau_mm * RandRechts) / Breite

        ' Vertical margins use the height ratio, which equals the width ratio because the sheet
        ' height was scaled proportionally.
        Dim RandObenVorschau As Single = (Hoehe_Vorschau_mm * RandOben) / Hoehe
        Dim RandUntenVorschau As Single = (Hoehe_Vorschau_mm * RandUnten) / Hoehe

        Dim Oben_Blatt As Single = 63.5 - Hoehe_Vorschau_mm / 2
        Dim Oben_Inhalt As Single = Oben_Blatt + RandObenVorschau

        '!!ändern der Schriftart, um neues Font!!
        ' Any style name not listed falls back to Regular. The same applies to the text font
        ' below.
        Select Case StandardEinstellungen.SchriftSchnittKopfFussZeile

            Case "Regular"

                FontKopfFuss = New Font(FontKopfFuss, System.Drawing.FontStyle.Regular)

            Case "Italic"

                FontKopfFuss = New Font(FontKopfFuss, System.Drawing.FontStyle.Italic)

            Case "Bold"

                FontKopfFuss = New Font(FontKopfFuss, System.Drawing.FontStyle.Bold)

            Case "Bold, Italic"

                FontKopfFuss = New Font(FontKopfFuss, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)

            Case Else

                FontKopfFuss = New Font(FontKopfFuss, System.Drawing.FontStyle.Regular)

        End Select

        Select Case StandardEinstellungen.SchriftSchnittText

            Case "Regular"

                FontText = New Font(FontText, System.Drawing.FontStyle.Regular)

            Case "Italic"

                FontText = New Font(FontText, System.Drawing.FontStyle.Italic)

            Case "Bold"

                FontText = New Font(FontText, System.Drawing.FontStyle.Bold)

            Case "Bold, Italic"

                FontText = New Font(FontText, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)

            Case Else

                FontText = New Font(FontText, System.Drawing.FontStyle.Regular)

        End Select

        'Blatt zeichnen
        If Breite > 0 Then
            ' A gray rectangle 3 units left of and 2 above the white sheet forms its background,
            ' then the sheet gets a border from the 0.1-wide pen.
            Grafik.FillRectangle(GrayBrush, 7, Oben_Blatt - 2, Breite_Vorschau_mm + 1, Hoehe_Vorschau_mm + 1)
            Grafik.FillRectangle(WhiteBrush, 10, Oben_Blatt, Breite_Vorschau_mm, Hoehe_Vorschau_mm)
            Grafik.DrawRectangle(PenAdresseHeaderFooter, 10, Oben_Blatt, Breite_Vorschau_mm, Hoehe_Vorschau_mm)
        End If

        'Logo einsetzen!!
        If chkLogo.Checked = True Then

            ' The logo is drawn only if the panel holds a picture and a path is known for the
            ' current mode. The file itself is reopened here rather than the panel image being
            ' drawn.
            If IsNothing(pnlLogo.BackgroundImage) = False Then

                If rdbBestFormatVorl.Checked = True Then

                    If IsNothing(TempFormatVorlagen) = False Then
                        Bezugsquelle = TempFormatVorlagen(cmbBestFormatVorl.SelectedIndex).Logo_Pfad
                    Else
                        Bezugsquelle = ""
                    End If

                Else
                    Bezugsquelle = Logo_Pfad_Neu
                End If


                If Bezugsquelle <> "" Then

                    If rdbLogoLinks.Checked = True Then

                        X_Links = 10 + RandLinksVorschau

                    ElseIf rdbLogoMitte.Checked = True Then

                        X_Links = 50 - LogoBreite / 2

                    Else

                        X_Links = 90 - RandRechtsVorschau - LogoBreite

                    End If

                    ' The logo is drawn 18 × 0.95 = 17.1 units wide and 17.1 × 0.333 ≈ 5.69 high,
                    ' starting at the top margin. X_Links above places it at the left margin,
                    ' centred at 50 − 9 = 41, or against the right margin.
                    Oben_LogoKopfSchreibt = Oben_Blatt + RandObenVorschau

                    Try

                        ' Reopened from its path on every redraw and freed at once; a file that
                        ' fails to open draws nothing and shows no message.
                        Dim LogoFile As New Bitmap(Bezugsquelle)

                        'Resize des Bildes erfolgt hier - das LogoFile wird um 5% verkleinert und mit einem Seitenverhältnis von 3:1 in das Grafikobjekt hineingezeichnet!
                        Grafik.DrawImage(LogoFile, X_Links, Oben_LogoKopfSchreibt, CSng(LogoBreite * 0.95), CSng(LogoBreite * 0.95 * 0.333))
                        LogoFile.Dispose()

                    Catch ex As Exception


                    End Try

                End If

            End If

            'y vergrössern, da Text unterhalb des Logos gezeichnet wird!
            Oben_Inhalt = Oben_Inhalt + LogoBreite * 0.95 * 0.333 + DruckZeilenAbstand * Grafik.MeasureString("X", FontText).Height

        End If

        ' By now Oben_Inhalt sits below the logo space whenever the logo box is ticked, even
        ' without a picture. A header replaces it with the position under its rule; a footer
        ' leaves it as it is.
        If chkKopfFussZeile.Checked = True Then

            If lblKopfFussZeileInhalt.Text <> "" Then

                ' Fills ZeilenArray from the label text; each element is then passed separately to
                ' the drawing helpers.
                Entferne_ZeilenUmbruch_Matrix(lblKopfFussZeileInhalt.Text, ZeilenArray)

                If rdbKopfZeile.Checked = True Then

                    If chkLogo.Checked = True Then

                        If rdbLogoLinks.Checked = True Then

                            ' Logo on the left: header text starts right of the logo width and
                            ' runs to the right margin.
                            X_Links = 10 + RandLinksVorschau + LogoBreite
                            X_Rechts = 90 - RandRechtsVorschau
                            Oben_LogoKopfSchreibt = Oben_Blatt + RandObenVorschau

                            For LoopVariable = 0 To UBound(ZeilenArray)

                                Schreibe_TextMitUmbruch(ZeilenArray(LoopVariable), Grafik, X_Links, X_Rechts, Oben_LogoKopfSchreibt, Hoehe_Vorschau_mm, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, ZeilenRest)

                                Oben_LogoKopfSchreibt = Oben_LogoKopfSchreibt + DruckZeilenAbstand_KopfFussZeile * Grafik.MeasureString("X", FontKopfFuss).Height

                            Next

                        ElseIf rdbLogoMitte.Checked = True Then

                            ' Logo in the middle: header lines alternate between two columns
                            ' beside the logo, each with its own running y. Even indices go left
                            ' of it (up to x = 41), odd ones right of it (from x = 59). Example:
                            ' five lines put 0, 2 and 4 on the left and 1 and 3 on the right.
                            Oben_LogoKopfSchreibt = Oben_Blatt + RandObenVorschau

                            Oben_ZweiteSpalte = Oben_LogoKopfSchreibt

                            For LoopVariable = 0 To UBound(ZeilenArray)

                                If LoopVariable Mod 2 = 0 Then

                                    X_Links = 10 + RandLinksVorschau
                                    X_Rechts = 50 - LogoBreite / 2
                                    Schreibe_TextMitUmbruch(ZeilenArray(LoopVariable), Grafik, X_Links, X_Rechts, Oben_LogoKopfSchreibt, Hoehe_Vorschau_mm, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, ZeilenRest)

                                    Oben_LogoKopfSchreibt = Oben_LogoKopfSchreibt + DruckZeilenAbstand_KopfFussZeile * Grafik.MeasureString("X", FontKopfFuss).Height

                                Else

                                    X_Links = 50 + LogoBreite / 2
                                    X_Rechts = 90 - RandRechtsVorschau
                                    Schreibe_TextMitUmbruch(ZeilenArray(LoopVariable), Grafik, X_Links, X_Rechts, Oben_ZweiteSpalte, Hoehe_Vorschau_mm, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, ZeilenRest)

                                    Oben_ZweiteSpalte = Oben_ZweiteSpalte + DruckZeilenAbstand_KopfFussZeile * Grafik.MeasureString("X", FontKopfFuss).Height

                                End If

                            Next

                            ' The rule goes under the longer of the two columns.
                            If Oben_LogoKopfSchreibt < Oben_ZweiteSpalte Then

                                Oben_LogoKopfSchreibt = Oben_ZweiteSpalte

                            End If

                        Else

                            ' Logo on the right: text runs from the left margin to the logo's left
                            ' edge.
                            X_Links = 10 + RandLinksVorschau
                            X_Rechts = 90 - RandRechtsVorschau - LogoBreite
                            Oben_LogoKopfSchreibt = Oben_Blatt + RandObenVorschau

                            For LoopVariable = 0 To UBound(ZeilenArray)

                                Schreibe_TextMitUmbruch(ZeilenArray(LoopVariable), Grafik, X_Links, X_Rechts, Oben_LogoKopfSchreibt, Hoehe_Vorschau_mm, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen, ZeilenRest)

                                Oben_LogoKopfSchreibt = Oben_LogoKopfSchreibt + DruckZeilenAbstand_KopfFussZeile * Grafik.MeasureString("X", FontKopfFuss).Height

                            Next

                        End If

                    Else

                        ' Without a logo the header lines are centred across the full width
                        ' between the margins.
                        X_Links = 10 + RandLinksVorschau
                        X_Rechts = 90 - RandRechtsVorschau
                        Oben_LogoKopfSchreibt = Oben_Blatt + RandObenVorschau

                        For LoopVariable = 0 To UBound(ZeilenArray)

                            Schreibe_TextMitUmbruch_Zentriert(ZeilenArray(LoopVariable), Grafik, X_Links, X_Rechts, Oben_LogoKopfSchreibt, Hoehe_Vorschau_mm, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen)

                            Oben_LogoKopfSchreibt = Oben_LogoKopfSchreibt + DruckZeilenAbstand_KopfFussZeile * Grafik.MeasureString("X", FontKopfFuss).Height

                        Next

                    End If

                    ' A header shorter than the logo is pushed down to 18 × 0.333 ≈ 6 units below
                    ' the top margin, so the rule is drawn below the picture's 5.69-unit height.
                    If chkLogo.Checked = True And IsNothing(pnlLogo.BackgroundImage) = False Then

                        If Oben_LogoKopfSchreibt < Oben_Blatt + RandObenVorschau + LogoBreite * 0.333 Then

                            Oben_LogoKopfSchreibt = Oben_Blatt + RandObenVorschau + LogoBreite * 0.333

                        End If

                    End If

                    Grafik.DrawLine(PenAdresseHeaderFooter, 10 + RandLinksVorschau, Oben_LogoKopfSchreibt, 90 - RandRechtsVorschau, Oben_LogoKopfSchreibt)

                    ' Body content starts one text line below the rule.
                    Oben_Inhalt = Oben_LogoKopfSchreibt + DruckZeilenAbstand * Grafik.MeasureString("X", FontText).Height

                Else

                    ' Footer: the height of all lines is measured first, so the block can be
                    ' placed upward from the bottom margin with one more header/footer line above
                    ' it for the rule.
                    X_Links = 10 + RandLinksVorschau
                    X_Rechts = 90 - RandRechtsVorschau

                    'Ermitteln der Errechneten Höhe des Kästchens mit dem Inhalt
                    HoeheFuerVorschauTextFeld = 0

                    For LoopVariable = 0 To UBound(ZeilenArray)
                        HoeheFuerVorschauTextFeld += Ermittle_HoeheTextFeld(ZeilenArray(LoopVariable), Grafik, FontKopfFuss, DruckZeilenAbstand_KopfFussZeile, X_Links, X_Rechts)
                    Next

                    Oben_LogoKopfSchreibt = Oben_Blatt + Hoehe_Vorschau_mm - RandUntenVorschau - HoeheFuerVorschauTextFeld - DruckZeilenAbstand_KopfFussZeile * Grafik.MeasureString("X", FontKopfFuss).Height

                    Grafik.DrawLine(PenAdresseHeaderFooter, 10 + RandLinksVorschau, Oben_LogoKopfSchreibt, 90 - RandRechtsVorschau, Oben_LogoKopfSchreibt)

                    ' Adds only the spacing factor, not a full line height, to put the first
                    ' footer line just under the rule.
                    Oben_LogoKopfSchreibt += DruckZeilenAbstand_KopfFussZeile

                    For LoopVariable = 0 To UBound(ZeilenArray)
                        Schreibe_TextMitUmbruch_Zentriert(ZeilenArray(LoopVariable), Grafik, X_Links, X_Rechts, Oben_LogoKopfSchreibt, RandObenVorschau + Hoehe_Vorschau_mm, DruckZeilenAbstand_KopfFussZeile, FontKopfFuss, Abgeschlossen)
                        Oben_LogoKopfSchreibt = Oben_LogoKopfSchreibt + DruckZeilenAbstand_KopfFussZeile * Grafik.MeasureString("X", FontKopfFuss).Height
                    Next

                End If

            End If

        End If

        'AbsAdressKopf!
        If chkAbsAdressKopf.Checked = True Then

            If lblAbsAdressKopfInhalt.Text <> "" Then

                Entferne_ZeilenUmbruch_Matrix(lblAbsAdressKopfInhalt.Text, ZeilenArray)

                ' The sender block starts at Oben_Inhalt. With the date shown, its right edge is
                ' pulled in by 1.2 times the date text width, leaving room for the date.
                X_Links = 10 + RandLinksVorschau

                If chkDatum.Checked = True Then
                    X_Rechts = 90 - RandRechtsVorschau - (Grafik.MeasureString(cmbDatum.Text, FontText).Width * 1.2)
                Else
                    X_Rechts = 90 - RandRechtsVorschau
                End If

                Oben_LogoKopfSchreibt = Oben_Inhalt
                'Den AbsAdressKopf-Inhalt zeichnen!

                For LoopVariable = 0 To UBound(ZeilenArray)
                    Schreibe_TextMitUmbruch(ZeilenArray(LoopVariable), Grafik, X_Links, X_Rechts, Oben_LogoKopfSchreibt, Oben_Blatt + RandObenVorschau + Hoehe_Vorschau_mm, DruckZeilenAbstand, FontText, Abgeschlossen, ZeilenRest)

                    Oben_LogoKopfSchreibt = Oben_LogoKopfSchreibt + DruckZeilenAbstand * Grafik.MeasureString("X", FontText).Height
                Next

            End If

        End If

        'Druck-Datum!
        If chkDatum.Checked = True Then

            'Höhe anpassen!
            If chkAbsAdressKopf.Checked = True And lblAbsAdressKopfInhalt.Text <> "" Then

                ' With a sender block, the date steps back one text line from where the block's
                ' loop stopped, level with its last line step. Otherwise it goes at the top of the
                ' content area.
                Oben_LogoKopfSchreibt = Oben_LogoKopfSchreibt - DruckZeilenAbstand * Grafik.MeasureString("X", FontText).Height

            Else

                Oben_LogoKopfSchreibt = Oben_Inhalt

            End If

            ' Right-aligned: the date's right edge meets the right margin.
            Grafik.DrawString(cmbDatum.Text, FontText, Brushes.Black, 90 - RandRechtsVorschau - Grafik.MeasureString(cmbDatum.Text, FontText).Width, Oben_LogoKopfSchreibt)

        End If

        ' The GDI objects of this redraw are freed.
        Grafik.Dispose()
        WhiteBrush.Dispose()
        GrayBrush.Dispose()
        PenAdresseHeaderFooter.Dispose()
        FontKopfFuss.Dispose()
        FontText.Dispose()

    End Sub

    ''' <summary>
    ''' Redraws the preview each time the form paints, because drawing made through CreateGraphics
    ''' is not kept by picVorschau.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Zeichne_Vorschau()
    End Sub

End Class
