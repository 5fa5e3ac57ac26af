''' <summary>
''' When the form loads, it sets its captions in German or English. It then scans the active task
''' table and lists in the text box each task whose reminder is due and not yet flagged, numbered
''' from 1. Each listed row is flagged as reminded so that later loads skip it. Column 4 selects the
''' reminder rule, column 5 holds the due date, columns 2 and 3 supply the displayed text, and
''' column 7 is the reminded flag. The close button only closes the form.
''' </summary>
Public Class frmAufgabenErinnerung

    Private Sub frmAufgabenErinnerung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any language other than the two named falls back to German, both for the captions and
        ' for the date prefix chosen below.
        Sprache_Einst_AufgErinnerung()
        Dim DatumAdd As String
        Dim Zeile As Integer
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                DatumAdd = "Zu erledigen bis "
            Case "English"
                DatumAdd = "Due on "
            Case Else
                DatumAdd = "Zu erledigen bis "
        End Select
        Me.txtAufgaben.Text = ""
        ' Zeile counts only the tasks actually listed, so numbering stays consecutive when rows
        ' are skipped.
        Zeile = 1
        If TabelleAufgabenAktiv.Rows.Count > 0 Then
            For i As Integer = 0 To TabelleAufgabenAktiv.Rows.Count - 1
                ' Setting this flag below is what stops a reminder from repeating on a later load.
                If TabelleAufgabenAktiv.Rows(i).Item(7) = False Then
                    Select Case TabelleAufgabenAktiv.Rows(i).Item(4)
                        Case 0
                            '   keine Wiederholung - keine Erinnerung
                        Case 1
                            '   erleidigen bis eine Wochen vorher erinnern
                            If Today.Date >= CDate(TabelleAufgabenAktiv.Rows(i).Item(5)).Date.AddDays(-7) Then
                                ' The entry reads "(n)  prefix date: column 2", then column 3 on
                                ' the next line, then a separating line break.
                                Me.txtAufgaben.Text = Me.txtAufgaben.Text & "(" & Zeile & ")  " & DatumAdd & TabelleAufgabenAktiv.Rows(i).Item(5) & ": " & TabelleAufgabenAktiv.Rows(i).Item(2) & vbLf & TabelleAufgabenAktiv.Rows(i).Item(3) & vbLf & vbCr
                                Zeile = Zeile + 1
                                TabelleAufgabenAktiv.Rows(i).Item(7) = True
                            End If
                        Case 2
                            '   erledigen bis einen Tag vorher erinnern
                            If Today.Date >= CDate(TabelleAufgabenAktiv.Rows(i).Item(5)).Date.AddDays(-1) Then
                                Me.txtAufgaben.Text = Me.txtAufgaben.Text & "(" & Zeile & ")  " & DatumAdd & TabelleAufgabenAktiv.Rows(i).Item(5) & ": " & TabelleAufgabenAktiv.Rows(i).Item(2) & vbLf & TabelleAufgabenAktiv.Rows(i).Item(3) & vbLf & vbCr
                                Zeile = Zeile + 1
                                TabelleAufgabenAktiv.Rows(i).Item(7) = True
                            End If
                        Case 3
                            '   erinneren am Datum
                            If CDate(TabelleAufgabenAktiv.Rows(i).Item(5)).Date = Today.Date Then
                                Me.txtAufgaben.Text = Me.txtAufgaben.Text & "(" & Zeile & ")  " & DatumAdd & TabelleAufgabenAktiv.Rows(i).Item(5) & ": " & TabelleAufgabenAktiv.Rows(i).Item(2) & vbLf & TabelleAufgabenAktiv.Rows(i).Item(3) & vbLf & vbCr
                                Zeile = Zeile + 1
                                TabelleAufgabenAktiv.Rows(i).Item(7) = True
                            End If
                    End Select
                End If
            Next
        End If
    End Sub

    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click
        Me.Close()
    End Sub
    Private Sub Sprache_Einst_AufgErinnerung()
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                Me.Text = "Erinnerung..."
                Me.lblAufgaben.Text = "Zu erledigende Aufgaben..."
            Case "English"
                Me.Text = ("Reminder...")
                Me.lblAufgaben.Text = ("Tasks yet to complete...")
            Case Else
                Me.Text = "Erinnerung..."
                Me.lblAufgaben.Text = "Zu erledigende Aufgaben..."
        End Select

    End Sub

End Class
