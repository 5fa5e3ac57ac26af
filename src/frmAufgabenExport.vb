' Exports either the active or the archived task table to a semicolon-separated file that the user
' picks. On load, the form sets its captions from the language setting and preselects the
' active-task option. On OK, it fills the save dialog with a language-dependent file name and
' filter. It then writes a header line and one line per table row, passing subject and description
' through Entferne_ZeilenUmbruch and CSV_Feld. An empty table or a cancelled dialog writes
' nothing, and in every case the form closes afterwards.
Imports System.IO

Public Class frmAufgabenExport
    ''' <summary>
    ''' Captions are set before the form is shown, and the active-task option is the default choice.
    ''' </summary>
    Private Sub frmAufgabenExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Sprache_Einst_AufgExport()

        rdbAufgabenAktiv.Checked = True
        rdbAufgabenArchiv.Checked = False
    End Sub

    ''' <summary>
    ''' Closes without writing anything.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i As Integer
        Dim FileStr As String           'speichert den Dateinamen
        Dim BeschreibungCSV As String

        ' BeschreibungCSV is also set again on every row in both branches, so one row's
        ' description never carries into the next.
        BeschreibungCSV = ""

        'Verzeichnis festlegen in dem die Datei geladen werden kann
        savAufgaben.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        ' Any language value other than "Deutsch" or "English" falls back to the German texts, the
        ' same as in every Select on the language below.
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                savAufgaben.FileName = "Aufgaben.csv"
                savAufgaben.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
            Case "English"
                savAufgaben.FileName = "Tasks.csv"
                savAufgaben.Filter = "CSV Files (*.csv)|*.csv|All Files(*.*)|*.*"
            Case Else
                savAufgaben.FileName = "Aufgaben.csv"
                savAufgaben.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
        End Select


        ' The archive branch runs whenever the active option is not checked.
        If rdbAufgabenAktiv.Checked = True Then
            ' With no rows the save dialog is not shown, and the form just closes.
            If TempTabelleAufgabenAktiv.Rows.Count > 0 Then
                If savAufgaben.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    FileStr = savAufgaben.FileName

                    'Aktuelle Tabelle mit aktiven Aufgaben durchgehen
                    Dim newFileStream As System.IO.FileStream = Nothing
                    Try
                        ' FileMode.Create replaces an existing file of that name, so a re-export
                        ' overwrites it rather than appending.
                        newFileStream = New System.IO.FileStream(FileStr, IO.FileMode.Create, IO.FileAccess.Write)
                        ' The writer is built on the already opened stream and uses StreamWriter's
                        ' default UTF-8 encoding.
                        Dim newWriter As New System.IO.StreamWriter(newFileStream)

                        Select Case StandardEinstellungen.Sprache          'Zieilsprache abhängige Kopfzeilen aufbereiten
                            Case "Deutsch"
                                ' The five header names match the five fields written per row
                                ' below.
                                newWriter.WriteLine("ID;Datum;Thema;Beschreibung;Termin")
                            Case "English"
                                newWriter.WriteLine("ID;Date;Subject;Description;Due-date")
                            Case Else
                                newWriter.WriteLine("ID;Datum;Thema;Beschreibung;Termin")
                        End Select

                        ' Rows are written in the table's current order, one line each.
                        For i = 0 To TempTabelleAufgabenAktiv.Rows.Count - 1
                            ' An empty description skips Entferne_ZeilenUmbruch and is written as
                            ' an empty field.
                            If TempTabelleAufgabenAktiv.Rows(i)(3) <> "" Then
                                BeschreibungCSV = Entferne_ZeilenUmbruch(TempTabelleAufgabenAktiv.Rows(i)(3))
                            Else
                                BeschreibungCSV = ""
                            End If

                            ' Column 4 is not exported. The fields are columns 0, 1, 2, 3 and 5,
                            ' e.g. "ID;Datum;Thema;Beschreibung;Termin". Subject and description
                            ' are free text and go through CSV_Feld.
                            newWriter.WriteLine(TempTabelleAufgabenAktiv.Rows(i)(0) & ";" & TempTabelleAufgabenAktiv.Rows(i)(1) & _
                                                ";" & CSV_Feld(Entferne_ZeilenUmbruch(TempTabelleAufgabenAktiv.Rows(i)(2))) & ";" & CSV_Feld(BeschreibungCSV) & ";" & _
                                                TempTabelleAufgabenAktiv.Rows(i)(5))
                        Next

                        ' Closing the writer flushes its buffered lines into the file and closes
                        ' the underlying stream.
                        newWriter.Close()

                    Catch p As Exception
                        ' Any exception from opening, writing or closing lands here, and the
                        ' stream is passed to Schliesse_Datei. The stream can still be Nothing
                        ' when the FileStream constructor itself failed.
                        Schliesse_Datei(newFileStream)
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                MsgBox("Der Dateizugriff wurde verweigert. Bitte stellen Sie sicher, dass die Datei nicht von einer anderen Anwendung genutzt wird!", , MsgTitle)
                            Case "English"
                                MsgBox("The file cannot be processed. Please ensure that the file is not opened by a different application!", , MsgTitle)
                            Case Else
                                MsgBox("Der Dateizugriff wurde verweigert. Bitte stellen Sie sicher, dass die Datei nicht von einer anderen Anwendung genutzt wird!", , MsgTitle)
                        End Select
                    End Try
                End If
            End If
        Else
            ' The archive export follows the same steps as the active one, with one more column.
            If TempTabelleAufgabenArchiv.Rows.Count > 0 Then
                If savAufgaben.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    FileStr = savAufgaben.FileName

                    Dim newFileStream As System.IO.FileStream = Nothing
                    Try
                        newFileStream = New System.IO.FileStream(FileStr, IO.FileMode.Create, IO.FileAccess.Write)
                        Dim newWriter As New System.IO.StreamWriter(newFileStream)
                        Select Case StandardEinstellungen.Sprache          'Zieilsprache abhängige Kopfzeilen aufbereiten
                            Case "Deutsch"
                                ' Six header names, the last for the completion date taken from
                                ' column 6.
                                newWriter.WriteLine("ID;Datum;Thema;Beschreibung;Termin;Datum erledigt")
                            Case "English"
                                newWriter.WriteLine("ID;Date;Subject;Description;Due-date; Date completed")
                            Case Else
                                newWriter.WriteLine("ID;Datum;Thema;Beschreibung;Termin;Datum erledigt")
                        End Select

                        For i = 0 To TempTabelleAufgabenArchiv.Rows.Count - 1
                            ' An empty description bypasses Entferne_ZeilenUmbruch here too, as in
                            ' the active branch.
                            If TempTabelleAufgabenArchiv.Rows(i)(3) <> "" Then
                                BeschreibungCSV = Entferne_ZeilenUmbruch(TempTabelleAufgabenArchiv.Rows(i)(3))
                            Else
                                BeschreibungCSV = ""
                            End If
                            ' Fields are columns 0, 1, 2, 3, 5 and 6, so column 4 is skipped here
                            ' as well. Only subject and description go through CSV_Feld, and the
                            ' other columns are written as their default string form.
                            newWriter.WriteLine(TempTabelleAufgabenArchiv.Rows(i)(0) & ";" & TempTabelleAufgabenArchiv.Rows(i)(1) & _
                                                ";" & CSV_Feld(Entferne_ZeilenUmbruch(TempTabelleAufgabenArchiv.Rows(i)(2))) & ";" & CSV_Feld(BeschreibungCSV) & ";" & _
                                                TempTabelleAufgabenArchiv.Rows(i)(5) & ";" & TempTabelleAufgabenArchiv.Rows(i)(6))
                        Next

                        newWriter.Close()

                    Catch p As Exception
                        Schliesse_Datei(newFileStream)
                        Select Case StandardEinstellungen.Sprache
                            Case "Deutsch"
                                MsgBox("Der Dateizugriff wurde verweigert. Bitte stellen Sie sicher, dass die Datei nicht von einer anderen Anwendung genutzt wird!", , MsgTitle)
                            Case "English"
                                MsgBox("The file cannot be processed. Please ensure that the file is not opened by a different application!", , MsgTitle)
                            Case Else
                                MsgBox("Der Dateizugriff wurde verweigert. Bitte stellen Sie sicher, dass die Datei nicht von einer anderen Anwendung genutzt wird!", , MsgTitle)
                        End Select
                    End Try
                End If
            End If
        End If

        ' Runs after a successful write, a cancelled dialog, an empty table or a caught error
        ' alike, so each opening of the form does at most one export.
        Me.Close()
    End Sub

    ''' <summary>
    ''' A field that holds a semicolon or a quote is put in quotes with its quotes doubled, so it
    ''' stays one column. Line breaks are removed before, as each task is one line of the file.
    ''' </summary>
    Private Function CSV_Feld(ByVal Feld As String) As String
        ' Example: the text Re: "A";B holds both a quote and a semicolon, so it becomes "Re:
        ' ""A"";B". A text with neither character is returned unchanged.
        If InStr(Feld, ";") > 0 Or InStr(Feld, Chr(34)) > 0 Then Return Chr(34) & Replace(Feld, Chr(34), Chr(34) & Chr(34)) & Chr(34)
        Return Feld
    End Function

    ''' <summary>
    ''' Only the cancel button and the two option buttons get captions here, with the same German
    ''' fallback for unknown languages.
    ''' </summary>
    Private Sub Sprache_Einst_AufgExport()

        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                cmdAbbrechen.Text = "Abbrechen"
                rdbAufgabenAktiv.Text = "Aktive Aufgaben exportieren"
                rdbAufgabenArchiv.Text = "Aufgabenarchiv exportieren"
            Case "English"
                cmdAbbrechen.Text = "Cancel"
                rdbAufgabenAktiv.Text = "Export current tasks"
                rdbAufgabenArchiv.Text = "Export task-archive"
            Case Else
                cmdAbbrechen.Text = "Abbrechen"
                rdbAufgabenAktiv.Text = "Aktive Aufgaben exportieren"
                rdbAufgabenArchiv.Text = "Aufgabenarchiv exportieren"
        End Select

    End Sub
End Class
