''' <summary>
''' Main window. It reads every stored file at start, shows the address and task overviews on the
''' two sides chosen in frmAnsicht, opens the other windows from its menu and writes every file
''' back when it closes.
''' </summary>
Public Class frmHaupt

    '=========================================
    '==== Ereignisse beim laden des Formulars

    Private Sub frmHaupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Referenz dieser Instanz
        FormHaupt = Me

        '=== Ordner anlegen und gespeicherte Daten einlesen
        ' The folders must exist before the first Read_ routine opens its file.
        Erstelle_Ordner()
        Read_StdEinst()
        Read_PersoenlicheDaten()
        Read_FormatVorlagen()
        Read_Adressbuch()
        Read_AdressKateg()
        Read_Verteiler()
        Read_Aufgaben()

        '=== Anzeige aufbauen, die gespeicherte Sortierung wird dabei wiederhergestellt
        Erneuern_Anzeige()

        '=== Erinnerung an fällige Aufgaben
        ' The reminder marks each listed task, so it is listed only once. A reminder without
        ' any due task is closed again at once.
        Dim frmErinnerung As New frmAufgabenErinnerung
        frmErinnerung.Show()
        If frmErinnerung.txtAufgaben.Text = "" Then frmErinnerung.Close()

    End Sub

    Private Sub frmHaupt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '=== Alle Daten speichern
        ' Write_StdEinst reads the sort of grdAdressBuch, so this runs while the grid still exists.
        Sortierung_Speichern()
        Write_StdEinst()
        Write_PersoenlicheDaten()
        Write_FormatVorlagen()
        Write_Adressbuch()
        Write_AdressKateg()
        Write_Verteiler()
        Write_Aufgaben()

    End Sub

    Private Sub mnuAdressbuch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAdressbuch.Click
        ' ==== Menü "Adressbuch"
        Fenster_Anzeigen(New frmAdressbuch)
    End Sub

    Private Sub mnuAufgaben_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAufgaben.Click
        ' ==== Menü "Aufgaben"
        Fenster_Anzeigen(New frmAufgaben)
    End Sub

    Private Sub mnuOptionen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOptionen.Click
        ' ==== Menü "Optionen"
        Fenster_Anzeigen(New frmOptionen)
    End Sub

    Private Sub mnuAnsicht_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAnsicht.Click
        ' ==== Menü "Ansicht anpassen"
        Fenster_Anzeigen(New frmAnsicht)
    End Sub

    ''' <summary>
    ''' Shows a window modally. Any of them may change data, settings, the sides or the language,
    ''' so the overviews, the sides and the captions are rebuilt once it closes.
    ''' </summary>
    Private Sub Fenster_Anzeigen(ByVal Fenster As Form)

        Fenster.ShowDialog()

        Sortierung_Speichern()
        Erneuern_Anzeige()

    End Sub

    Private Sub mnuBeenden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click
        ' ================================================
        ' ==== Menü "Beenden"
        ' ================================================
        Me.Close()
    End Sub

    Private Sub Sprache_Einstellen_Haupt()
        '==============================================
        '==== Sprache einstellen gemäß Vorgabe
        '==============================================

        Me.Text = MsgTitle

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                mnuDatei.Text = "Datei"
                mnuAdressbuch.Text = "Adressbuch"
                mnuAufgaben.Text = "Aufgaben"
                mnuBeenden.Text = "Beenden"
                mnuExtras.Text = "Extras"
                mnuOptionen.Text = "Optionen"
                mnuAnsicht.Text = "Ansicht anpassen"
            Case "English"
                mnuDatei.Text = "File"
                mnuAdressbuch.Text = "Address book"
                mnuAufgaben.Text = "Tasks"
                mnuBeenden.Text = "Exit"
                mnuExtras.Text = "Tools"
                mnuOptionen.Text = "Options"
                mnuAnsicht.Text = "Customize view"
            Case Else
                mnuDatei.Text = "Datei"
                mnuAdressbuch.Text = "Adressbuch"
                mnuAufgaben.Text = "Aufgaben"
                mnuBeenden.Text = "Beenden"
                mnuExtras.Text = "Extras"
                mnuOptionen.Text = "Optionen"
                mnuAnsicht.Text = "Ansicht anpassen"
        End Select

    End Sub

    '==========================================
    '==== Erneuerung der Anzeige

    ''' <summary>
    ''' Captions, sides and both overviews are rebuilt from the globals. Rebuilding drops any grid
    ''' sort, so the stored main sorts are applied again afterwards.
    ''' </summary>
    Private Sub Erneuern_Anzeige()

        Sprache_Einstellen_Haupt()

        '=== Seiten einstellen
        grdAdressBuch.Visible = False
        grdAufgaben.Visible = False
        Einstellen_Seite(StandardEinstellungen.AnsLinks, splHaupt.Panel1)
        Einstellen_Seite(StandardEinstellungen.AnsRechts, splHaupt.Panel2)

        Erneuern_Uebersicht_Adressbuch()
        Erneuern_Uebersicht_Aufgaben()

        Sortierung_Anwenden(grdAdressBuch, StandardEinstellungen.AdrHauptSortierung, StandardEinstellungen.AdrHauptSortierungRichtung)
        Sortierung_Anwenden(grdAufgaben, StandardEinstellungen.AufgHauptSortierung, StandardEinstellungen.AufgHauptSortierungRichtung)

    End Sub

    ''' <summary>
    ''' Keys as set by frmAnsicht. "Uebersicht" and "EinAus" leave the side empty, and any other
    ''' value shows the address book, as frmAnsicht treats it.
    ''' </summary>
    Private Sub Einstellen_Seite(ByVal Ansicht As String, ByVal Seite As SplitterPanel)

        Select Case Ansicht
            Case "Aufgaben"
                grdAufgaben.Parent = Seite
                grdAufgaben.Visible = True
            Case "Uebersicht", "EinAus"
                ' leere Seite
            Case Else
                grdAdressBuch.Parent = Seite
                grdAdressBuch.Visible = True
        End Select

    End Sub

    Private Sub Sortierung_Speichern()

        '=== Sortierung beider Übersichten merken
        Sortierung_Lesen(grdAdressBuch, StandardEinstellungen.AdrHauptSortierung, StandardEinstellungen.AdrHauptSortierungRichtung)
        Sortierung_Lesen(grdAufgaben, StandardEinstellungen.AufgHauptSortierung, StandardEinstellungen.AufgHauptSortierungRichtung)

    End Sub

    Private Sub Erneuern_Uebersicht_Adressbuch()

        ' Display columns 0 to 5 take table columns 0, 11, 2, 3, 6 and 9, as in frmAdressbuch.
        Dim AdressBuchAnzeig As DataRow

        TabelleAdressbuchAnzeigeUebers = New DataTable("AdressbuchAnzeige")
        ViewTabelleAdressbuchAnzeigeUebers = New DataView(TabelleAdressbuchAnzeigeUebers)

        '=== Erstellung der Spalten
        Select Case StandardEinstellungen.Sprache
            Case "English"
                TabelleAdressbuchAnzeigeUebers.Columns.Add("ID-No.")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("Category")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("Surname")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("Given name")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("Telephone")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("E-mail")
            Case Else
                TabelleAdressbuchAnzeigeUebers.Columns.Add("ID-Nr.")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("Kategorie")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("Name")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("Vorname")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("Telefon")
                TabelleAdressbuchAnzeigeUebers.Columns.Add("E-Mail")
        End Select

        For i As Integer = 0 To TabelleAdressbuch.Rows.Count - 1
            AdressBuchAnzeig = TabelleAdressbuchAnzeigeUebers.NewRow()
            AdressBuchAnzeig(0) = TabelleAdressbuch.Rows(i)(0)
            AdressBuchAnzeig(1) = TabelleAdressbuch.Rows(i)(11)
            AdressBuchAnzeig(2) = TabelleAdressbuch.Rows(i)(2)
            AdressBuchAnzeig(3) = TabelleAdressbuch.Rows(i)(3)
            AdressBuchAnzeig(4) = TabelleAdressbuch.Rows(i)(6)
            AdressBuchAnzeig(5) = TabelleAdressbuch.Rows(i)(9)
            TabelleAdressbuchAnzeigeUebers.Rows.Add(AdressBuchAnzeig)
        Next i

        grdAdressBuch.DataSource = ViewTabelleAdressbuchAnzeigeUebers
        grdAdressBuch.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

    End Sub

    Private Sub Erneuern_Uebersicht_Aufgaben()

        ' Display columns 0 to 2 take table columns 0, 2 and 5: ID, subject and due date.
        Dim AufgabeAnzeig As DataRow

        TabelleAufgabenAktivAnzeigeUebers = New DataTable
        ViewTabelleAufgabenAktivAnzeigeUebers = New DataView(TabelleAufgabenAktivAnzeigeUebers)

        Select Case StandardEinstellungen.Sprache
            Case "English"
                TabelleAufgabenAktivAnzeigeUebers.Columns.Add("ID-No.")
                TabelleAufgabenAktivAnzeigeUebers.Columns.Add("Subject")
                TabelleAufgabenAktivAnzeigeUebers.Columns.Add("Due on", GetType(Date))
            Case Else
                TabelleAufgabenAktivAnzeigeUebers.Columns.Add("ID-Nr.")
                TabelleAufgabenAktivAnzeigeUebers.Columns.Add("Thema")
                TabelleAufgabenAktivAnzeigeUebers.Columns.Add("Zu erledigen bis", GetType(Date))
        End Select

        For i As Integer = 0 To TabelleAufgabenAktiv.Rows.Count - 1
            AufgabeAnzeig = TabelleAufgabenAktivAnzeigeUebers.NewRow()
            AufgabeAnzeig(0) = TabelleAufgabenAktiv.Rows(i)(0)
            AufgabeAnzeig(1) = TabelleAufgabenAktiv.Rows(i)(2)
            AufgabeAnzeig(2) = TabelleAufgabenAktiv.Rows(i)(5)
            TabelleAufgabenAktivAnzeigeUebers.Rows.Add(AufgabeAnzeig)
        Next i

        grdAufgaben.DataSource = ViewTabelleAufgabenAktivAnzeigeUebers
        grdAufgaben.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable

    End Sub

End Class
