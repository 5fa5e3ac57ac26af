''' <summary>
''' A dialog for picking a letter recipient from the address book. On load it copies ID, name, first
''' name and company from TabelleAdressbuch into TabelleEmpfaenger, then builds a display table with
''' headers in the chosen language and binds it to grdAdressen, sorted by name with the ID column
''' hidden. Typing in txtName jumps to the first row whose name starts with the typed text. Each
''' selection change maps the grid row to an address book index in TempSelAdresse. OK, or Enter in
''' the name box, writes that index to the shared SelAdresse, and Cancel writes -1.
''' </summary>
Public Class frmAdressbuchBriefEmpf

    ''' <summary>
    ''' The pending choice is held here and reaches SelAdresse only through cmdOK_Click. It becomes
    ''' -1 when the lookup in grdAdressen_SelectionChanged throws.
    ''' </summary>
    Dim TempSelAdresse As Integer
    Dim TabelleEmpfaenger As DataTable = New DataTable
    Dim TabelleAnzeigeEmpfaenger As DataTable = New DataTable
    Dim ViewTabelleAnzeigeEmpfaenger As New DataView(TabelleAnzeigeEmpfaenger)

    Private Sub frmAdressbuchBriefEmpf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Sprache_Einst_BriefEmpfaenger()


        ' The column order must match the position-based copy in Erneuern_TabelleEmpfaenger.
        TabelleEmpfaenger = New DataTable
        TabelleEmpfaenger.Columns.Add("ID-Nr.")
        TabelleEmpfaenger.Columns.Add("Name")
        TabelleEmpfaenger.Columns.Add("Vorname")
        TabelleEmpfaenger.Columns.Add("Firma")

        If TabelleAdressbuch.Rows.Count > 0 Then
            Dim NewData As System.Data.DataRow
            For x As Integer = 0 To TabelleAdressbuch.Rows.Count - 1
                NewData = TabelleEmpfaenger.NewRow
                ' Source columns 0, 2, 3 and 4 are taken; column 1 of the address book is skipped.
                NewData(0) = TabelleAdressbuch.Rows(x).Item(0)   'ID-Nummer
                NewData(1) = TabelleAdressbuch.Rows(x).Item(2)   'Name
                NewData(2) = TabelleAdressbuch.Rows(x).Item(3)   'Vorname
                NewData(3) = TabelleAdressbuch.Rows(x).Item(4)   'Firma
                TabelleEmpfaenger.Rows.Add(NewData)
            Next
        End If
        Erneuern_TabelleEmpfaenger()

        ' Starts from the current pick, so OK without touching the list keeps the previous
        ' recipient. Binding and sorting above already raised SelectionChanged.
        TempSelAdresse = SelAdresse

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged

        ' An empty box leaves the current selection and TempSelAdresse unchanged.
        If txtName.Text <> "" Then
            Dim SuchString As String = txtName.Text.ToLower
            Dim i As Integer
            If TabelleAnzeigeEmpfaenger.Rows.Count > 0 Then
                ' The loop indexes grid rows, which follow the Name sort, so the first match in
                ' alphabetical order wins. For example, with rows Maier and Müller, typing "mü"
                ' skips row 0 and selects row 1.
                For i = 0 To TabelleAnzeigeEmpfaenger.Rows.Count - 1
                    ' This length check keeps Substring from throwing when a name is shorter than
                    ' the typed text.
                    If CStr(grdAdressen.Item(1, i).Value).Length >= Len(SuchString) Then
                        If CStr(grdAdressen.Item(1, i).Value).Substring(0, Len(SuchString)).ToLower = SuchString Then
                            grdAdressen.Rows(i).Selected = True
                            grdAdressen.Rows(i).Visible = True
                            ' Setting CurrentCell moves CurrentRow, which the explicit
                            ' SelectionChanged call then reads to store the address book index.
                            grdAdressen.CurrentCell = grdAdressen.Item(1, i)
                            grdAdressen_SelectionChanged(sender, e)
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress

        ' Enter commits whatever TempSelAdresse holds at that moment and closes the dialog.
        If e.KeyChar = ControlChars.Cr Then    'Enter wurde gewählt
            cmdOK_Click(sender, e)
        End If

    End Sub

    Private Sub grdAdressen_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAdressen.SelectionChanged

        'In TempSelAdresse wird intern der Index der Auswahl im Adressbuch gespeichert:
        If TabelleAnzeigeEmpfaenger.Rows.Count > 0 Then
            Try
                ' CurrentRow.Index is a position in the sorted grid, not in TabelleAdressbuch.
                ' ErmTabellenIndex is given the grid and the address book to produce the index
                ' stored here.
                TempSelAdresse = ErmTabellenIndex(grdAdressen.CurrentRow.Index, grdAdressen, TabelleAdressbuch)
            Catch ex As Exception
                ' Any exception, such as when there is no current row, leaves -1 as the pending
                ' choice.
                TempSelAdresse = -1
            End Try
        End If

    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click

        '-1 wird übergeben und korrekt interpretiert, da kein Adresse übernommen wurde und kein Fehler passiert ist:
        SelAdresse = -1

        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' The caller reads SelAdresse after the form closes.
        SelAdresse = TempSelAdresse

        Me.Close()

    End Sub

    ''' <summary>
    ''' Only the title, the name label and the cancel button are localized. Any unrecognized
    ''' language falls back to German.
    ''' </summary>
    Private Sub Sprache_Einst_BriefEmpfaenger()

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"

                Me.Text = "Empfänger..."
                lblName.Text = "Name:"

                cmdAbbrechen.Text = "Abbrechen"

            Case "English"

                Me.Text = "Recipient..."
                lblName.Text = "Surname:"

                cmdAbbrechen.Text = "Cancel"

            Case Else

                Me.Text = "Empfänger..."
                lblName.Text = "Name:"

                cmdAbbrechen.Text = "Abbrechen"

        End Select

    End Sub


    Private Sub Erneuern_TabelleEmpfaenger()

        Dim i As Integer

        'Tabelle auf dem Bildschirm wird aktualisiert:
        TabelleAnzeigeEmpfaenger = New DataTable
        ' The table and view are replaced on each call, so the grid gets a fresh data source.
        ViewTabelleAnzeigeEmpfaenger = New DataView(TabelleAnzeigeEmpfaenger)
        Dim NewData As System.Data.DataRow
        ' Only the header text depends on language; rows are copied by position, so the four
        ' columns must stay in this order.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                TabelleAnzeigeEmpfaenger.Columns.Add("ID-Nr.")
                TabelleAnzeigeEmpfaenger.Columns.Add("Name")
                TabelleAnzeigeEmpfaenger.Columns.Add("Vorname")
                TabelleAnzeigeEmpfaenger.Columns.Add("Firma")

            Case "English"
                TabelleAnzeigeEmpfaenger.Columns.Add("ID-No.")
                TabelleAnzeigeEmpfaenger.Columns.Add("Surname")
                TabelleAnzeigeEmpfaenger.Columns.Add("Given name")
                TabelleAnzeigeEmpfaenger.Columns.Add("Company")

            Case Else
                TabelleAnzeigeEmpfaenger.Columns.Add("ID-Nr.")
                TabelleAnzeigeEmpfaenger.Columns.Add("Name")
                TabelleAnzeigeEmpfaenger.Columns.Add("Vorname")
                TabelleAnzeigeEmpfaenger.Columns.Add("Firma")

        End Select

        If TabelleEmpfaenger.Rows.Count > 0 Then
            For i = 0 To TabelleEmpfaenger.Rows.Count - 1
                NewData = TabelleAnzeigeEmpfaenger.NewRow
                NewData(0) = TabelleEmpfaenger.Rows(i).Item(0)
                NewData(1) = TabelleEmpfaenger.Rows(i).Item(1)
                NewData(2) = TabelleEmpfaenger.Rows(i).Item(2)
                NewData(3) = TabelleEmpfaenger.Rows(i).Item(3)
                TabelleAnzeigeEmpfaenger.Rows.Add(NewData)
            Next
        End If

        grdAdressen.DataSource = ViewTabelleAnzeigeEmpfaenger

        grdAdressen.Columns(0).Width = 45
        ' The sort goes by column 1, the name column in both languages, which txtName_TextChanged
        ' relies on.
        grdAdressen.Sort(grdAdressen.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        ' The ID column stays bound but hidden.
        grdAdressen.Columns.Item(0).Visible = False

    End Sub

End Class
