<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program's main window on a fresh data folder and answers the modal windows a job
''' opens, in the order given, from a timer that runs inside their message loops.
''' </summary>
Friend Module Hilfen

    ''' <summary>Texts of every message box that opened, in order.</summary>
    Friend Meldungen As New List(Of String)
    Private ReadOnly Fehler As New List(Of Exception)
    Private ReadOnly Antworten As New Queue(Of Action(Of Form))
    Private ReadOnly Bekannt As New Dictionary(Of Form, DateTime)
    Private Uhr As Timer

    ''' <summary>Empties the global state, points the program at Ordner (a new folder when
    ''' Nothing) and opens the main window as the program starts it.</summary>
    Friend Function Starte(Optional ByVal Ordner As String = Nothing) As frmHaupt
        ' Windows left from an earlier start are closed first, each writing to its own folder.
        For Each Offen In Application.OpenForms.Cast(Of Form).ToArray()
            Offen.Close()
        Next
        If Ordner Is Nothing Then Ordner = NeuerOrdner()
        HomePfad = Ordner
        AdressKategorien = Nothing
        FormatVorlagen = Nothing
        Verteiler = Nothing
        SelAdresse = -1
        AdressBuchAenderung = False
        Meldungen.Clear()
        Antworten.Clear()
        Fehler.Clear()
        If Uhr IsNot Nothing Then Uhr.Dispose()
        Uhr = New Timer With {.Interval = 50}
        AddHandler Uhr.Tick, AddressOf Uhr_Tick
        Uhr.Start()
        ' Without a handler Mono ends every window on an exception in an event.
        RemoveHandler Application.ThreadException, AddressOf Ausnahme
        AddHandler Application.ThreadException, AddressOf Ausnahme
        Dim Haupt As New frmHaupt
        Haupt.Show()
        Return Haupt
    End Function

    Private Sub Ausnahme(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Fehler.Add(e.Exception)
    End Sub

    Friend Function NeuerOrdner() As String
        Dim Ordner As String = Path.Combine(Path.GetTempPath(), "bo_" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(Ordner)
        Return Ordner
    End Function

    ''' <summary>Closes the main window, which writes every file, and starts it again.</summary>
    Friend Function Neustart(ByVal Haupt As frmHaupt) As frmHaupt
        Haupt.Close()
        Return Starte(HomePfad)
    End Function

    Friend Sub Beantworte(ParamArray Aktionen() As Action(Of Form))
        For Each Aktion In Aktionen
            Antworten.Enqueue(Aktion)
        Next
    End Sub

    ''' <summary>No answer failed and all answers given were used.</summary>
    Friend Sub AlleBeantwortet()
        If Fehler.Count > 0 Then Throw New InvalidOperationException("Failed in a modal window", Fehler(0))
        Assert.Empty(Antworten)
    End Sub

    Private Sub Uhr_Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' A dialog component shows the same window again on its next call.
        For Each Zu In Bekannt.Keys.Where(Function(k) Not k.Visible).ToArray()
            Bekannt.Remove(Zu)
        Next
        For Each f In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
            ' A modal window left open for a minute is closed, so a test fails instead of hanging.
            If f.Modal AndAlso Bekannt.ContainsKey(f) AndAlso DateTime.Now - Bekannt(f) > TimeSpan.FromMinutes(1) Then
                Fehler.Add(New TimeoutException(f.Text & " stayed open"))
                f.Close()
            End If
            If f.Modal AndAlso f.Visible AndAlso Not Bekannt.ContainsKey(f) Then
                Bekannt(f) = DateTime.Now
                AddHandler f.VisibleChanged, Sub() If Not f.Visible Then Bekannt.Remove(f)
                If f.GetType.Name = "MessageBoxForm" Then
                    Meldungen.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                End If
                ' A window nobody expected is cancelled.
                Dim Aktion As Action(Of Form) = If(Antworten.Count > 0, Antworten.Dequeue(), Knopf(DialogResult.Cancel))
                f.BeginInvoke(Sub()
                                  Try
                                      Aktion(f)
                                  Catch ex As Exception
                                      Fehler.Add(ex)
                                      f.Close()
                                  End Try
                              End Sub)
                Return
            End If
        Next
    End Sub

    ''' <summary>Answers a message box or closes any window with the given result.</summary>
    Friend Function Knopf(ByVal Ergebnis As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = Ergebnis
    End Function

    ''' <summary>Works on one of the program's own windows while it is shown modally.</summary>
    Friend Function Fenster(Of T As Form)(ByVal Aktion As Action(Of T)) As Action(Of Form)
        Return Sub(f) Aktion(DirectCast(f, T))
    End Function

    ''' <summary>Types a full path into a file dialog and confirms it.</summary>
    Friend Function Datei(ByVal Pfad As String) As Action(Of Form)
        Return Sub(f)
                   Dim Alle = AlleSteuerelemente(f)
                   Alle.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Pfad
                   ' Closing while Mono's file view still makes picture thumbnails can deadlock.
                   For Warten As Integer = 1 To 10
                       Application.DoEvents()
                       Threading.Thread.Sleep(100)
                   Next
                   Alle.OfType(Of Button).First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
               End Sub
    End Function

    ''' <summary>Clicks the button with this caption, e.g. OK in the print dialog.</summary>
    Friend Function Taste(ByVal Beschriftung As String) As Action(Of Form)
        Return Sub(f)
                   AlleSteuerelemente(f).OfType(Of Button).First(Function(b) b.Text = Beschriftung).PerformClick()
               End Sub
    End Function

    Friend Function AlleSteuerelemente(ByVal c As Control) As List(Of Control)
        Dim Liste As New List(Of Control)
        For Each k As Control In c.Controls
            Liste.Add(k)
            Liste.AddRange(AlleSteuerelemente(k))
        Next
        Return Liste
    End Function

    ''' <summary>Text of the grid's visible cells, row by row, cells joined by "|".</summary>
    Friend Function Zeilen(ByVal Grid As DataGridView) As List(Of String)
        Return Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))).ToList()
    End Function

    ''' <summary>Runs a print job and returns the text of the PDF the cups-pdf queue writes, as
    ''' pdftotext gives it with the option Art (-bbox: each word with its place in points).</summary>
    Friend Function PdfText(ByVal Druck As Action, Optional ByVal Art As String = "-layout") As String
        Dim Ausgabe As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        Dim Beginn As DateTime = DateTime.Now.AddSeconds(-1)
        Druck()
        For Versuch As Integer = 1 To 120
            Threading.Thread.Sleep(500)
            If Directory.Exists(Ausgabe) Then
                Dim Neu = New DirectoryInfo(Ausgabe).GetFiles("*.pdf").Where(Function(d) d.LastWriteTime >= Beginn).OrderBy(Function(d) d.LastWriteTime).LastOrDefault()
                If Neu IsNot Nothing AndAlso Neu.Length > 0 AndAlso DateTime.Now - Neu.LastWriteTime > TimeSpan.FromSeconds(1) Then
                    Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", Art & " """ & Neu.FullName & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim Text As String = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                    Return Text
                End If
            End If
        Next
        Throw New TimeoutException("No PDF in " & Ausgabe)
    End Function

End Module
