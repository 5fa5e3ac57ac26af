Module mdlGlobaleFunkt
    'Hier werden die Indexwerte auf den jeweiligen Wert in der ID-Spalte umgewandelt
    Public Function ErmTabellenIndex(ByVal ViewIndex As Integer, ByVal Grid As DataGridView, ByVal Tabelle As DataTable) As Integer
        ' Finds the table row whose column 0 equals column 0 of grid row ViewIndex, so grid and
        ' table rows can be matched whatever their order. Returns -1 for ViewIndex -1 or when no
        ' row matches. If several rows are equal, the first one wins. The = comparison works on
        ' Object values through late binding.
        Dim i As Integer 'Zählindex
        ErmTabellenIndex = -1
        If ViewIndex = -1 Then Exit Function
        If Tabelle.Rows.Count > 0 Then
            For i = 0 To Tabelle.Rows.Count - 1
                If Grid.Item(0, ViewIndex).Value = Tabelle.Rows(i).Item(0) Then
                    ErmTabellenIndex = i
                    Exit For
                End If
            Next
        End If
    End Function


    'Hier wird der Anzeigeindex auf den Wert der ID-Spalte umgesetzt
    Public Function ErmGridIndex(ByVal TabIndex As Integer, ByVal Grid As DataGridView, ByVal Tabelle As DataTable) As Integer
        ' The reverse of ErmTabellenIndex: finds the grid row whose column 0 equals column 0 of
        ' table row TabIndex. TabIndex must be -1 or a valid row index of Tabelle. Returns -1 when
        ' no grid row matches.
        Dim i As Integer
        ErmGridIndex = -1

        If TabIndex = -1 Then Exit Function
        If Grid.Rows.Count > 0 Then
            For i = 0 To Grid.Rows.Count - 1
                If Grid.Item(0, i).Value = Tabelle.Rows(TabIndex).Item(0) Then
                    ErmGridIndex = i
                    Exit For
                End If
            Next
        End If
    End Function


    'Ermittelt aus einer ID-Nummer den entsprechenden Index
    Public Function TabellenIndexVonID(ByVal ID As Integer, ByVal Tabelle As DataTable) As Object
        ' Returns the row index as an Object holding an Integer, or -1 when no row carries the ID.
        ' CInt on column 0 throws for DBNull or non-numeric values.
        Dim i As Integer

        TabellenIndexVonID = -1
        If Tabelle.Rows.Count > 0 Then
            For i = 0 To Tabelle.Rows.Count - 1
                If ID = CInt(Tabelle.Rows(i).Item(0)) Then
                    TabellenIndexVonID = i
                    Exit For
                End If
            Next
        End If
    End Function


    'Die Funktion liest einen Text aus einer Textbox und liefert einen Text ohne Zeilenumbruch zurück
    Public Function Entferne_ZeilenUmbruch(ByVal TextFeld As String) As String
        ' Each CR and each LF becomes one space, so "a" & vbCrLf & "b" becomes "a  b" with two
        ' spaces. Empty text or Nothing returns "", because Len gives 0 for both.
        Dim i As Integer 'Buchstabenindex in der Textbox
        Entferne_ZeilenUmbruch = ""
        For i = 0 To Len(TextFeld) - 1 'Alle Buchstaben durchgehen und Zeilenumbruch unterdrücken
            If TextFeld.Substring(i, 1) = vbCr Or TextFeld.Substring(i, 1) = vbLf Then
                Entferne_ZeilenUmbruch = Entferne_ZeilenUmbruch & " " 'falls Zeilenumbruch Leerzeichen einfügen
            Else
                Entferne_ZeilenUmbruch = Entferne_ZeilenUmbruch & TextFeld.Substring(i, 1)
            End If
        Next i
    End Function


    'Hier wird die Höhe des Textfeldes ermittelt um den notwendigen Platz auf dem Ausdruck zu reservieren
    Function Ermittle_HoeheTextFeld(ByVal SchreibText As String, ByVal Graph As Graphics, ByVal DruckFont As Font, ByVal ZeilenAbstandRel As Single, ByVal X_Start As Single, ByVal X_Ende As Single) As Single
        ' Returns the vertical space the wrapped text will take, so room can be reserved before
        ' printing. Breaks fall after a space or a word's hyphen, and a word as wide as the frame is
        ' split, following the same loop as Schreibe_TextMitUmbruch. A change to the breaking
        ' rules there changes the reserved height only if it is made here too. Empty text needs 0,
        ' and any other text at least one line.
        Dim i As Integer 'Zählindex Buchstabe
        Dim Wort As String 'ein Wort
        Dim Zeile As String 'eine Zeile
        Dim ZeilenAbstand As Single
        Dim IstNeueZeile As Boolean

        Wort = ""
        Zeile = ""
        ' Line spacing is a multiple of the height of "X" in the print font. Example: a factor of
        ' 1.2 and a measured height of 20 give 24 per line.
        ZeilenAbstand = ZeilenAbstandRel * Graph.MeasureString("X", DruckFont).Height
        IstNeueZeile = True
        Ermittle_HoeheTextFeld = 0

        If SchreibText <> "" Then 'Es kann nur geschrieben werden, wenn gescrieben werden kann

            Ermittle_HoeheTextFeld = ZeilenAbstand 'mindestens eine Zeile beansprucht Platz
            ' Mid is 1-based, so positions run from 1 up to Len(SchreibText), and the last
            ' position ends the loop.
            i = 1
            Do
                If i = Len(SchreibText) Then 'alle Buchstaben durchgeggangen -> Abbruchbedingung erreicht
                    If Graph.MeasureString(Zeile & Wort, DruckFont).Width >= (X_Ende - X_Start) * 0.95 Then Ermittle_HoeheTextFeld = Ermittle_HoeheTextFeld + ZeilenAbstand 'letzte Zeile passt nicht -> neue Zeile
                    Exit Do 'Abbruchbedingung erreicht
                ElseIf Mid(SchreibText, i, 1) = " " Or (Mid(SchreibText, i, 1) = "-" And Wort <> "") Then 'Trennpunkt erreicht, ein "-" ohne Wort davor ist Text
                    If Wort <> "" Then 'ein Wort wurde erkannt -> ausdrucken
                        ' The separator stays with its word, so a line may end in a hyphen, and
                        ' the hyphen's width counts toward the line.
                        Wort = Wort & Mid(SchreibText, i, 1) 'wird benötigt um zu vermeiden, dass Platz am Ende übrig bleibt
                        If Graph.MeasureString(Zeile & Wort, DruckFont).Width <= X_Ende - X_Start Then 'Leerzeichen auch noch auf der Zeile
                            Zeile = Zeile & Wort
                            IstNeueZeile = False
                        Else 'Leerzeichen entfernt neue Zeile
                            Zeile = Wort
                            Ermittle_HoeheTextFeld = Ermittle_HoeheTextFeld + ZeilenAbstand
                            IstNeueZeile = False
                        End If
                        Wort = "" 'neues wort
                    End If
                Else 'kein Trennpunkt -> nächsten Buchstaben untersuchen
                    Wort = Wort & Mid(SchreibText, i, 1) 'zum Ausdruck bereitstellen
                    ' A word reaching the full width is cut here. The finished part of the line,
                    ' if any, and the cut piece each take one line, and counting restarts with an
                    ' empty line.
                    If Graph.MeasureString(Wort, DruckFont).Width >= X_Ende - X_Start Then 'Wort zu breit für eine Zeile -> neue Zeile beginnen
                        If Not (IstNeueZeile) Then Ermittle_HoeheTextFeld = Ermittle_HoeheTextFeld + ZeilenAbstand 'neue Zeile nur anfangen, wenn vorhherige mit Text voll war
                        Ermittle_HoeheTextFeld = Ermittle_HoeheTextFeld + ZeilenAbstand 'neue Zeile anfangen, da nur ein Wort parallel in die Zeile passt
                        Wort = ""
                        Zeile = Wort 'neue Zeile beginnen
                        IstNeueZeile = True
                    End If
                End If
                i = i + 1
            Loop
        End If

    End Function


    ''' <summary>
    ''' Splits the text into lines at each LF. Every CR is dropped, as libgdiplus would draw it as a
    ''' line break.
    ''' The result always has at least one element: empty text or Nothing gives one empty string,
    ''' and a trailing LF gives a trailing empty element. Example: "a" &amp; vbLf &amp; "b" &amp;
    ''' vbLf gives {"a", "b", ""}.
    ''' </summary>
    Public Sub Entferne_ZeilenUmbruch_Matrix(ByVal TextFeld As String, ByRef TextMatrix() As String)
        'Hier wird der Zeilenumbruch entfernt -> Ausgabe als Matrix
        Dim i As Integer 'Buchstabenindex in der Textbox
        Dim TextZeile As String 'Text bis zum nächsten Umbruch
        Dim ZeilenIndex As Integer 'Zählindex der Zeile

        TextZeile = ""
        ZeilenIndex = 0
        For i = 0 To Len(TextFeld) - 1 'Alle Buchstaben durchgehen und Zeilenumbruch unterdrücken
            If TextFeld.Substring(i, 1) = vbLf Then
                If ZeilenIndex = 0 Then
                    ' The first line recreates the array, so any content TextMatrix held on entry
                    ' is discarded.
                    ReDim TextMatrix(0)
                Else
                    ReDim Preserve TextMatrix(UBound(TextMatrix) + 1)
                End If
                TextMatrix(UBound(TextMatrix)) = TextZeile
                TextZeile = "" 'für die nächsten Eingabe reinitialisieren
                ZeilenIndex = ZeilenIndex + 1 'nächste Zeile

            ElseIf TextFeld.Substring(i, 1) <> vbCr Then
                TextZeile = TextZeile & TextFeld.Substring(i, 1)
            End If
        Next i

        ' This stores the text after the last LF. It also covers text without any LF, which
        ' becomes a single-element array.
        If ZeilenIndex = 0 Then
            ReDim TextMatrix(0)
        Else
            ReDim Preserve TextMatrix(UBound(TextMatrix) + 1)
        End If
        TextMatrix(UBound(TextMatrix)) = TextZeile
    End Sub


    ''' <summary>
    ''' Draws text in black at X, Y in the units of Graph. On a print page libgdiplus (Mono) draws
    ''' text in points and ignores the page unit that shapes and images follow, so text printed
    ''' in hundredths of an inch comes out 100/72 too large and too far right and down, past the
    ''' page. Such a page reports an empty VisibleClipBounds; there the text is scaled back.
    ''' Everywhere else this is a plain DrawString.
    ''' </summary>
    Public Sub Zeichne_Text(ByVal Text As String, ByVal Graph As Graphics, ByVal DruckFont As Font, ByVal X As Single, ByVal Y As Single)
        If Graph.VisibleClipBounds.IsEmpty And Graph.PageUnit = GraphicsUnit.Display Then
            Dim Zustand As Drawing2D.GraphicsState = Graph.Save()
            Graph.ScaleTransform(0.72, 0.72)
            Graph.DrawString(Text, DruckFont, Brushes.Black, X, Y)
            Graph.Restore(Zustand)
        Else
            Graph.DrawString(Text, DruckFont, Brushes.Black, X, Y)
        End If
    End Sub


    'Die Funktion schreibt einen Text in den FEnsterbereich und belässt den ungeschriebenen Rest des Worts im Buffer
    Public Sub Schreibe_TextMitUmbruch(ByVal SchreibText As String, ByRef Graph As Graphics, ByVal X_Start As Single, _
                                       ByVal X_Ende As Single, ByRef Y As Single, ByVal Y_Ende As Single, _
                                       ByVal ZeilenAbstandRel As Single, ByVal DruckFont As Font, _
                                       ByRef Abgeschlossen As Boolean, ByRef ZeilenRest As String)
        'Die Funktion gibt einen String innerhalb eines Rahmens mit Umbruch aus und trägt den Rest aus, falls der Rahmen überzogen wird
        Dim i As Integer 'Buchstabenindex in der Textbox
        ' Draws SchreibText from X_Start at Y, wrapping after spaces and words' hyphens so no line runs
        ' past X_Ende. Y is moved down in place as lines are started, so the caller can continue
        ' below the text. When the frame height Y_Ende is exceeded, drawing stops, Abgeschlossen
        ' becomes False, and ZeilenRest receives text for the next page.
        Dim Zeile As String 'Text zum Ausdruck
        Dim ZeilenPosAktuell As Single
        Dim ZeilenAbstand As Single
        Dim IstNeueZeile As Boolean
        ' Typographic measure that counts a trailing space, for the pen advance below.
        Dim MitTrennzeichen As New StringFormat(StringFormat.GenericTypographic)
        MitTrennzeichen.FormatFlags = MitTrennzeichen.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces

        Zeile = ""
        ZeilenAbstand = ZeilenAbstandRel * Graph.MeasureString("X", DruckFont).Height
        IstNeueZeile = True

        If SchreibText <> "" Then 'Es kann nur geschrieben werden, wenn gescrieben werden kann
            ZeilenPosAktuell = X_Start
            i = 1
            ' Abgeschlossen is written only for non-empty text, and ZeilenRest only when the frame
            ' overflows. Otherwise both keep the values the caller passed in, so a caller should
            ' reset them before each call.
            Abgeschlossen = True 'wenn alle Wörter geschrieben wurden, wurde der Text gänzlich geschrieben
            Do
                If i = Len(SchreibText) Then 'alle Buchstaben durchgeggangen -> Abbruchbedingung erreicht
                    Zeile = Zeile & Mid(SchreibText, i, 1)
                    If ZeilenPosAktuell + Graph.MeasureString(Zeile, DruckFont).Width < X_Ende Then 'letzte Zeile passt auf die Seite
                        Zeichne_Text(Zeile, Graph, DruckFont, ZeilenPosAktuell, Y)
                    Else 'letzte Zeile passt nicht auf die Seite, wird daher als ZeilenRest im Buffer belassen
                        ZeilenPosAktuell = X_Start
                        If Not (IstNeueZeile) Then Y = Y + ZeilenAbstand 'neue Zeile nur anfangen, wenn vorhherige mit Text voll war
                        ' A line whose top lies exactly at Y_Ende is still drawn. The centered
                        ' variant stops at that position instead.
                        If Y <= Y_Ende Then
                            Zeichne_Text(Zeile, Graph, DruckFont, ZeilenPosAktuell, Y)
                        Else
                            ZeilenRest = Zeile
                            Abgeschlossen = False
                        End If
                    End If
                    Exit Do 'Abbruchbedingung erreicht
                ElseIf Mid(SchreibText, i, 1) = " " Or (Mid(SchreibText, i, 1) = "-" And Zeile <> "") Then 'Trennpunkt erreicht, ein "-" ohne Wort davor ist Text
                    If Zeile <> "" Then 'ein Wort wurde erkannt -> ausdrucken
                        Zeile = Zeile & Mid(SchreibText, i, 1) 'wird benötigt um zu vermeiden, dass Platz am Ende übrig bleibt
                        ' Here Zeile holds only the current word and its separator. The part of
                        ' the line already drawn exists only as the pen position ZeilenPosAktuell.
                        If ZeilenPosAktuell + Graph.MeasureString(Zeile, DruckFont).Width <= X_Ende Then 'Leerzeichen auch noch auf der Zeile
                            Zeichne_Text(Zeile, Graph, DruckFont, ZeilenPosAktuell, Y)
                            ' The pen advances by the word's width at least, measured with the
                            ' same font used for drawing. GDI+ on Windows pads that width, which
                            ' leaves the gap; where the padding is missing (libgdiplus), the
                            ' width of the word with its separator is taken instead.
                            ZeilenPosAktuell = ZeilenPosAktuell + Math.Max(Graph.MeasureString(Mid(Zeile, 1, Len(Zeile) - 1), DruckFont).Width, Graph.MeasureString(Zeile, DruckFont, PointF.Empty, MitTrennzeichen).Width)
                            IstNeueZeile = False
                        Else 'Leerzeichen entfernt neue Zeile
                            ZeilenPosAktuell = X_Start
                            Y = Y + ZeilenAbstand
                            ' Overflow is detected only when a word has to move to a new line. A
                            ' line that continues to the right is never checked against Y_Ende.
                            If Y <= Y_Ende Then 'Wort passt noch in die Zeile
                                Zeichne_Text(Zeile, Graph, DruckFont, ZeilenPosAktuell, Y)
                                ZeilenPosAktuell = ZeilenPosAktuell + Math.Max(Graph.MeasureString(Mid(Zeile, 1, Len(Zeile) - 1), DruckFont).Width, Graph.MeasureString(Zeile, DruckFont, PointF.Empty, MitTrennzeichen).Width)
                                IstNeueZeile = False
                            Else 'Der Inhalt passt nicht mehr in den Druckrahmen -> Ende
                                Abgeschlossen = False 'Der Text quillt aus dem Rahmen
                                ' The rest starts with the word that did not fit, separator included.
                                ZeilenRest = Zeile & Mid(SchreibText, i + 1)
                                Exit Do
                            End If
                        End If
                        Zeile = "" 'neues wort
                    End If
                Else 'kein Trennpunkt -> nächsten Buchstaben untersuchen
                    Zeile = Zeile & Mid(SchreibText, i, 1) 'zum Ausdruck bereitstellen
                    ' A word that alone reaches the full frame width is drawn as a piece on its
                    ' own line, and the rest of the word continues on the next line. The preceding
                    ' line is closed first only if it already holds text.
                    If Graph.MeasureString(Zeile, DruckFont).Width >= X_Ende - X_Start Then 'Wort zu breit für eine Zeile -> neue Zeile beginnen
                        ZeilenPosAktuell = X_Start
                        If Not (IstNeueZeile) Then Y = Y + ZeilenAbstand 'neue Zeile nur anfangen, wenn vorhherige mit Text voll war
                        Zeichne_Text(Zeile, Graph, DruckFont, ZeilenPosAktuell, Y)
                        Zeile = ""
                        Y = Y + ZeilenAbstand 'neue Zeile anfangen, da nur ein Wort parallel in die Zeile passt 
                        IstNeueZeile = True
                        ZeilenPosAktuell = X_Start
                    End If
                End If
                i = i + 1
            Loop
        End If

    End Sub


    'Die Funktion schreibt einen Text zentriert in den FEnsterbereich
    Public Sub Schreibe_TextMitUmbruch_Zentriert(ByVal SchreibText As String, ByRef Graph As Graphics, ByVal X_Start As Single, _
                                                 ByVal X_Ende As Single, ByRef Y As Single, ByVal Y_Ende As Single, _
                                                 ByVal ZeilenAbstandRel As Single, ByVal DruckFont As Font, _
                                                 ByRef Abgeschlossen As Boolean)
        'Die Funktion gibt einen String innerhalb eines Rahmens zentriert mit Umbruch aus
        Dim i As Integer 'Buchstabenindex in der Textbox
        ' Draws each line centered between X_Start and X_Ende. Unlike Schreibe_TextMitUmbruch, it
        ' collects a whole line before drawing it, never splits a word, and returns no rest text.
        ' On overflow only Abgeschlossen becomes False.
        Dim Zeile As String 'Text zum Ausdruck
        Dim Wort As String 'ein Wort
        Dim ZeilenAbstand As Single

        Wort = ""
        Zeile = ""
        ZeilenAbstand = ZeilenAbstandRel * Graph.MeasureString("X", DruckFont).Height

        If SchreibText <> "" Then 'Es kann nur geschrieben werden, wenn gescrieben werden kann
            i = 1
            Abgeschlossen = True 'wenn alle Wörter geschrieben wurden, wurde der Text gänzlich geschrieben
            Do
                If i = Len(SchreibText) Then 'alle Buchstaben durchgeggangen -> Abbruchbedingung erreicht
                    Wort = Wort & Mid(SchreibText, i, 1) 'letzten Buchstaben übernehmen
                    If Graph.MeasureString(Zeile & Wort, DruckFont).Width <= X_Ende - X_Start Then 'letzte Zeile passt auf die Seite
                        Zeile = Zeile & Wort
                        Zeichne_Text(Zeile, Graph, DruckFont, X_Start + (X_Ende - X_Start) / 2 - Graph.MeasureString(Zeile, DruckFont).Width / 2, Y)
                    Else 'letzte Zeile passt nicht auf die Seite
                        Zeichne_Text(Zeile, Graph, DruckFont, X_Start + (X_Ende - X_Start) / 2 - Graph.MeasureString(Zeile, DruckFont).Width / 2, Y) 'zuerst die vorhergehende Zeile ausgeben
                        Y = Y + ZeilenAbstand 'neue Zeile beginnen
                        ' Here a line whose top reaches Y_Ende is not drawn, which is stricter
                        ' than the check in Schreibe_TextMitUmbruch.
                        If Y >= Y_Ende Then 'der Text ist vorbei
                            Abgeschlossen = False
                            Exit Do
                        Else 'es passt eine weitere Zeile auf die Seite -> Wort darin ausgeben
                            Zeile = Wort
                            Zeichne_Text(Zeile, Graph, DruckFont, X_Start + (X_Ende - X_Start) / 2 - Graph.MeasureString(Zeile, DruckFont).Width / 2, Y)
                        End If
                    End If
                    Exit Do 'Abbruchbedingung erreicht
                ElseIf Mid(SchreibText, i, 1) = " " Or (Mid(SchreibText, i, 1) = "-" And Wort <> "") Then 'Trennpunkt erreicht, ein "-" ohne Wort davor ist Text
                    If Wort <> "" Then 'ein Wort wurde erkannt -> ausdrucken
                        Wort = Wort & Mid(SchreibText, i, 1) 'wird benötigt um zu vermeiden, dass Platz am Ende übrig bleibt
                        ' A line is drawn only when the next word no longer fits, or at the end of
                        ' the text, so the current line always stays pending until then.
                        If Graph.MeasureString(Zeile & Wort, DruckFont).Width <= X_Ende - X_Start Then 'Wort passt noch in die Zeile
                            Zeile = Zeile & Wort
                        Else
                            Zeichne_Text(Zeile, Graph, DruckFont, X_Start + (X_Ende - X_Start) / 2 - Graph.MeasureString(Zeile, DruckFont).Width / 2, Y)  'zuerst die vorhergehende Zeile schreiben
                            Zeile = Wort
                            Y = Y + ZeilenAbstand
                            If Y >= Y_Ende Then
                                Abgeschlossen = False
                                Exit Do
                            End If
                        End If
                        Wort = "" 'neues wort
                    End If
                Else 'kein Trennpunkt -> nächsten Buchstaben untersuchen
                    Wort = Wort & Mid(SchreibText, i, 1) 'zum Ausdruck bereitstellen
                End If
                i = i + 1
            Loop
        End If

    End Sub


    ''' <summary>
    ''' Searches TabelleAdressbuch for the next row after Index whose fields match SuchText, and
    ''' writes that row's index back into Index. Pass -1 to start at the first row. A leading "*"
    ''' means the field must end with the text, a trailing "*" that it must begin with it, both that
    ''' it must contain it, and none that it must equal it. Matching ignores case because both sides
    ''' are lowercased.
    ''' </summary>
    Public Sub Suche_Adresse(ByRef Index As Integer, ByVal SuchText As String, ByVal Kategorie As String)
        ' SuchText must not be empty. The wildcard test reads its first and last characters with
        ' Substring, which throws ArgumentOutOfRangeException on an empty string. Because And does
        ' not short-circuit, both Substring calls always run.
        Dim i As Integer 'Zählindex
        'Letzte Zeile bereits gefunden -> kein weiteres Ergebnis
        If Index >= TabelleAdressbuch.Rows.Count - 1 Then Index = -1 : Exit Sub
        'Führende Jokerzeichen setzen
        If SuchText.Substring(0, 1) = "*" And Not (SuchText.Substring(Len(SuchText) - 1, 1) = "*") Then
            ' Only the leading "*" is removed, so "*Mann" becomes "mann".
            SuchText = SuchText.ToLower.Substring(1, Len(SuchText) - 1)
            If TabelleAdressbuch.Rows.Count > 0 Then
                ' The search resumes after Index, so a caller can pass back the returned index to
                ' step through successive matches. A match leaves the loop through Exit For before
                ' the end-of-table check, so -1 is written only after the last row has been tested
                ' without a match. If Index already points at the last row, -1 is returned at the
                ' start of the routine.
                For i = Index + 1 To TabelleAdressbuch.Rows.Count - 1
                    Select Case Kategorie
                        ' Column 0 and columns 2 through 11 are tested in order, and column 1 is
                        ' never searched in any mode. The first matching column ends the search
                        ' for the row.
                        Case "Alles"
                            ' The length check keeps the Substring start, Len(field) -
                            ' Len(SuchText), from going negative. Example: "Hofmann" (7) against
                            ' "mann" (4) compares Substring(3, 4), which is "mann".
                            If Len(TabelleAdressbuch.Rows(i).Item(0)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(0)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(0))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(2)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(2)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(2))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(3)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(3)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(3))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(4)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(4)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(4))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(5)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(5))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(6)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(6)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(6))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(7)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(7)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(7))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(8)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(8)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(8))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(9)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(9)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(9))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(10)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(10)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(10))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(11)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(11)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(11))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        ' Each named category tests exactly one column: Name 2, Vorname 3, Firma
                        ' 4, Adresse 5, Telefon 6, Fax 7, Mobil 8, E-Mail 9, Internet 10,
                        ' Kategorie 11. Category names must match these strings exactly.
                        Case "Name"
                            If Len(TabelleAdressbuch.Rows(i).Item(2)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(2)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(2))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Vorname"
                            If Len(TabelleAdressbuch.Rows(i).Item(3)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(3)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(3))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Firma"
                            If Len(TabelleAdressbuch.Rows(i).Item(4)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(4)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(4))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Adresse"
                            If Len(TabelleAdressbuch.Rows(i).Item(5)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(5))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Telefon"
                            If Len(TabelleAdressbuch.Rows(i).Item(6)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(6)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(6))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Fax"
                            If Len(TabelleAdressbuch.Rows(i).Item(7)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(7)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(7))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Mobil"
                            If Len(TabelleAdressbuch.Rows(i).Item(8)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(8)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(8))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "E-Mail"
                            If Len(TabelleAdressbuch.Rows(i).Item(9)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(9)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(9))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Internet"
                            If Len(TabelleAdressbuch.Rows(i).Item(10)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(10)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(10))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Kategorie"
                            If Len(TabelleAdressbuch.Rows(i).Item(11)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(11)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(11))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        ' An unknown category name does not fail; it searches the same columns as
                        ' "Alles".
                        Case Else 'Kategorie = 'Alles
                            If Len(TabelleAdressbuch.Rows(i).Item(0)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(0)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(0))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(2)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(2)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(2))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(3)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(3)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(3))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(4)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(4)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(4))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(5)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(5))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(6)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(6)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(6))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(7)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(7)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(7))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(8)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(8)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(8))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(9)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(9)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(9))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(10)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(10)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(10))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(11)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(11)).Substring(Len(CStr(TabelleAdressbuch.Rows(i).Item(11))) - Len(SuchText), Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                    End Select

                    'Kontrolle, ob das Ende der Tabelle erreicht wurde
                    If i = TabelleAdressbuch.Rows.Count - 1 Then Index = -1
                Next i
            End If

            'Führende und nachfolgende Jokerzeichen setzen
        ElseIf SuchText.Substring(0, 1) = "*" And SuchText.Substring(Len(SuchText) - 1, 1) = "*" Then
            ' Both wildcards are removed, so "*mann*" becomes "mann", and InStr finds it anywhere
            ' in the field. A lone "*" leaves "", which every filled field contains.
            SuchText = SuchText.ToLower.Substring(1, Math.Max(Len(SuchText) - 2, 0))
            If TabelleAdressbuch.Rows.Count > 0 Then
                For i = Index + 1 To TabelleAdressbuch.Rows.Count - 1
                    Select Case Kategorie
                        Case "Alles"
                            ' Or does not short-circuit, so every column is converted and tested
                            ' even after a hit. CStr throws InvalidCastException on a DBNull
                            ' field, so the searched columns must hold values.
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(0)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(2)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(3)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(4)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(5)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(6)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(7)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(8)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(9)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(10)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(11)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "Name"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(2)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "Vorname"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(3)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "Firma"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(4)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "Adresse"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(5)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "Telefon"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(6)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "Fax"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(7)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "Mobil"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(8)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "E-Mail"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(9)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "Internet"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(10)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case "Kategorie"
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(11)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                        Case Else
                            If InStr(CStr(TabelleAdressbuch.Rows(i).Item(0)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(2)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(3)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(4)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(5)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(6)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(7)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(8)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(9)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(10)).ToLower, SuchText) > 0 Or _
                                            InStr(CStr(TabelleAdressbuch.Rows(i).Item(11)).ToLower, SuchText) > 0 Then
                                Index = i
                                Exit For
                            End If
                    End Select

                    'Kontrolle, ob das Ende der Tabelle erreicht wurde
                    If i = TabelleAdressbuch.Rows.Count - 1 Then Index = -1
                Next i
            End If

            'Nachfolgende Jokerzeichen setzen
        ElseIf Not (SuchText.Substring(0, 1) = "*") And SuchText.Substring(Len(SuchText) - 1, 1) = "*" Then
            ' Only the trailing "*" is removed, so "Hof*" becomes "hof", compared with the first
            ' Len(SuchText) characters of the field.
            SuchText = SuchText.ToLower.Substring(0, Len(SuchText) - 1)
            If TabelleAdressbuch.Rows.Count > 0 Then
                For i = Index + 1 To TabelleAdressbuch.Rows.Count - 1
                    Select Case Kategorie
                        Case "Alles"
                            If Len(TabelleAdressbuch.Rows(i).Item(0)) >= Len(SuchText) Then
                                ' Substring(0, n) cannot run past the end, because the length
                                ' check above guarantees at least n characters.
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(0)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(2)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(2)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(3)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(3)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(4)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(4)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(5)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(6)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(6)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(7)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(7)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(8)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(8)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(9)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(9)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(10)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(10)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(11)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(11)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Name"
                            If Len(TabelleAdressbuch.Rows(i).Item(2)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(2)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Vorname"
                            If Len(TabelleAdressbuch.Rows(i).Item(3)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(3)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Firma"
                            If Len(TabelleAdressbuch.Rows(i).Item(4)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(4)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Adresse"
                            If Len(TabelleAdressbuch.Rows(i).Item(5)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Telefon"
                            If Len(TabelleAdressbuch.Rows(i).Item(6)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(6)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Fax"
                            If Len(TabelleAdressbuch.Rows(i).Item(7)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(7)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Mobil"
                            If Len(TabelleAdressbuch.Rows(i).Item(8)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(8)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "E-Mail"
                            If Len(TabelleAdressbuch.Rows(i).Item(9)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(9)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Internet"
                            If Len(TabelleAdressbuch.Rows(i).Item(10)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(10)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case "Kategorie"
                            If Len(TabelleAdressbuch.Rows(i).Item(11)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(11)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                        Case Else
                            If Len(TabelleAdressbuch.Rows(i).Item(0)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(0)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(2)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(2)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(3)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(3)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(4)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(4)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(5)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(6)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(6)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(7)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(7)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(8)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(8)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(9)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(9)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(10)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(10)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                            If Len(TabelleAdressbuch.Rows(i).Item(11)) >= Len(SuchText) Then
                                If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(11)).Substring(0, Len(SuchText)).ToLower Then
                                    Index = i
                                    Exit For
                                End If
                            End If
                    End Select

                    'Kontrolle, ob das Ende der Tabelle erreicht wurde
                    If i = TabelleAdressbuch.Rows.Count - 1 Then Index = -1
                Next i

            End If

            'Suche ohne Jokerzeichen
        Else
            ' Without wildcards the whole field must equal the text, apart from case.
            SuchText = SuchText.ToLower
            If TabelleAdressbuch.Rows.Count > 0 Then
                For i = Index + 1 To TabelleAdressbuch.Rows.Count - 1
                    Select Case Kategorie
                        Case "Alles"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(0)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(2)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(3)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(4)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(6)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(7)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(8)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(9)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(10)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(11)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "Name"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(2)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "Vorname"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(3)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "Firma"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(4)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "Adresse"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "Telefon"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(6)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "Fax"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(7)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "Mobil"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(8)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "E-Mail"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(9)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "Internet"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(10)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case "Kategorie"
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(11)).ToLower Then
                                Index = i
                                Exit For
                            End If
                        Case Else
                            If SuchText = CStr(TabelleAdressbuch.Rows(i).Item(0)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(2)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(3)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(4)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(5)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(6)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(7)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(8)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(9)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(10)).ToLower Or _
                                            SuchText = CStr(TabelleAdressbuch.Rows(i).Item(11)).ToLower Then
                                Index = i
                                Exit For
                            End If
                    End Select

                    'Kontrolle, ob das Ende der Tabelle erreicht wurde
                    If i = TabelleAdressbuch.Rows.Count - 1 Then Index = -1
                Next i
            End If
        End If

    End Sub


    ''' <summary>
    ''' Applies a stored grid sort. Column 0 cannot be sorted, so the stored value 0 means no saved
    ''' sort. A direction of 1 matches SortOrder.Ascending.
    ''' </summary>
    Public Sub Sortierung_Anwenden(ByVal Grid As DataGridView, ByVal Spalte As Integer, ByVal Richtung As Integer)
        If Spalte > 0 Then
            If Richtung = 1 Then
                Grid.Sort(Grid.Columns(Spalte), System.ComponentModel.ListSortDirection.Ascending)
            Else
                Grid.Sort(Grid.Columns(Spalte), System.ComponentModel.ListSortDirection.Descending)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Reads the sort of a grid into Spalte and Richtung. An unsorted grid has no SortedColumn, so
    ''' the catch then stores column 0 and ascending, which means no sort.
    ''' </summary>
    Public Sub Sortierung_Lesen(ByVal Grid As DataGridView, ByRef Spalte As Integer, ByRef Richtung As Integer)
        Try
            Spalte = Grid.SortedColumn.Index
            Richtung = Grid.SortOrder
        Catch ex As Exception
            Spalte = 0
            Richtung = 1
        End Try
    End Sub


    ''' <summary>
    ''' Keeps the default template and the default group valid indices once templates or groups
    ''' are deleted: a default past the end falls back to the first entry. The Options dialog may be
    ''' open, so its Temp copy is checked too.
    ''' </summary>
    Public Sub Pruefe_StandardIndizes()
        If IsNothing(FormatVorlagen) OrElse StandardEinstellungen.StdFormVorl > UBound(FormatVorlagen) Then StandardEinstellungen.StdFormVorl = 0
        If IsNothing(FormatVorlagen) OrElse TempStandardEinstellungen.StdFormVorl > UBound(FormatVorlagen) Then TempStandardEinstellungen.StdFormVorl = 0
        If IsNothing(Verteiler) OrElse StandardEinstellungen.StdVerteiler > UBound(Verteiler) Then StandardEinstellungen.StdVerteiler = 0
        If IsNothing(Verteiler) OrElse TempStandardEinstellungen.StdVerteiler > UBound(Verteiler) Then TempStandardEinstellungen.StdVerteiler = 0
    End Sub


    ''' <summary>
    ''' PaperSize does not follow the orientation, so in landscape the width and height of a page
    ''' are swapped. The letter windows swap them back on the last page of a job.
    ''' </summary>
    Public Sub Querformat_Tauschen(ByVal Seite As Printing.PageSettings, ByRef Breite As Single, ByRef Hoehe As Single)
        Dim Tausch As Single
        If Seite.Landscape Then
            Tausch = Breite
            Breite = Hoehe
            Hoehe = Tausch
        End If
    End Sub


    ''' <summary>
    ''' Lets go of a file after a failed write. Close writes the buffer once more, which can fail
    ''' again; the file is closed either way. A stream that was never opened is Nothing.
    ''' </summary>
    Public Sub Schliesse_Datei(ByVal Datei As IO.Stream)
        Try
            If Not IsNothing(Datei) Then Datei.Close()
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' The entry of DatumsFormate that a template's DatumFormat selects. Format 4, the place
    ''' before the date, is in DatumsFormate only while a place is set; without one the plain date
    ''' of format 0 is used.
    ''' </summary>
    Public Function DatumsFormat_Index(ByVal DatumFormat As Integer) As Integer
        If DatumFormat > UBound(DatumsFormate) Then Return 0
        Return DatumFormat
    End Function


    ''' <summary>
    ''' The date as a template's DatumFormat shows it.
    ''' </summary>
    Public Function DatumsFormat_Text(ByVal DatumFormat As Integer) As String
        Return DatumsFormate(DatumsFormat_Index(DatumFormat))
    End Function


    ''' <summary>
    ''' Removes the element at Index by moving later elements one place left and shrinking the array
    ''' by one. Example: {5, 7, 9} with Index 1 becomes {5, 9}. A Nothing array or an Index above
    ''' UBound leaves the array unchanged.
    ''' </summary>
    Public Sub Entferne_VektorKomponente(ByRef Vektor() As Integer, ByVal Index As Integer)
        Dim i As Integer 'Zählindex

        If Not (IsNothing(Vektor)) Then
            ' The last remaining element is not removed. The array is recreated with one zero
            ' entry, so it never becomes empty or Nothing here, and a length of one cannot tell an
            ' emptied list from one holding a single ID.
            If Index = 0 And UBound(Vektor) = 0 Then 'nur eine Komponente im Vektor
                ReDim Vektor(0)
            ElseIf Index = 0 And UBound(Vektor) > 0 Then 'vordere Komponente entfernen
                For i = 0 To UBound(Vektor) - 1
                    Vektor(i) = Vektor(i + 1)
                Next
                ReDim Preserve Vektor(UBound(Vektor) - 1)
            ElseIf Index > 0 And Index = UBound(Vektor) Then 'hinterste Komponente entfernen
                ' The last element needs no shift; ReDim Preserve alone drops it.
                ReDim Preserve Vektor(UBound(Vektor) - 1)
            ElseIf Index < UBound(Vektor) Then 'Komponente irgendeinem Teil des Vektors
                For i = Index To UBound(Vektor) - 1
                    Vektor(i) = Vektor(i + 1)
                Next
                ReDim Preserve Vektor(UBound(Vektor) - 1)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Removes entry Index from the distribution list by copying every later entry one slot down
    ''' and then shrinking the array by one. Only Name and IDNummern are copied. Each moved entry
    ''' gets a freshly built IDNummern array filled value by value, not a reference to its
    ''' neighbour's array. Index is expected to lie within 0 to UBound(VertListe).
    ''' </summary>
    Public Sub Entferne_Verteiler(ByVal Index As Integer, ByRef VertListe() As Vert)
        Dim Zaehler As Integer
        Dim Zaehler1 As Integer
        If Not (IsNothing(VertListe)) Then
            If Index = 0 And UBound(VertListe) = 0 Then 'nur eine Komponente im Vektor
                ' Removing the only entry sets the whole list to Nothing, while
                ' Entferne_VektorKomponente keeps one element instead. Callers must test IsNothing
                ' before calling UBound on the list.
                VertListe = Nothing
            ElseIf Index = 0 And UBound(VertListe) > 0 Then 'vordere Komponente entfernen
                For Zaehler = 1 To UBound(VertListe)
                    VertListe(Zaehler - 1).Name = VertListe(Zaehler).Name
                    ' An entry without IDs passes Nothing down, which clears the array left from
                    ' the entry being overwritten.
                    If Not (IsNothing(VertListe(Zaehler).IDNummern)) Then
                        For Zaehler1 = 0 To UBound(VertListe(Zaehler).IDNummern)
                            If Zaehler1 = 0 Then
                                ' The first ReDim drops the IDs the overwritten entry held. Each
                                ' following ReDim Preserve grows the copy by one, so the result
                                ' ends with exactly as many IDs as the source entry.
                                ReDim VertListe(Zaehler - 1).IDNummern(0)
                            Else
                                ReDim Preserve VertListe(Zaehler - 1).IDNummern(Zaehler1)
                            End If
                            VertListe(Zaehler - 1).IDNummern(Zaehler1) = VertListe(Zaehler).IDNummern(Zaehler1)
                        Next Zaehler1
                    Else
                        VertListe(Zaehler - 1).IDNummern = Nothing
                    End If
                Next Zaehler
                ' After the shift the last slot duplicates its predecessor, so dropping it
                ' completes the removal.
                ReDim Preserve VertListe(UBound(VertListe) - 1)
            ElseIf Index = UBound(VertListe) Then 'hinterste Komponente entfernen
                ' The last entry needs no shift, so shrinking the array alone removes it.
                ReDim Preserve VertListe(UBound(VertListe) - 1)
            Else 'irgendeine Komponente zwischen 1 und Position ohne vorgeschaltetes Element
                For Zaehler = Index + 1 To UBound(VertListe)
                    VertListe(Zaehler - 1).Name = VertListe(Zaehler).Name
                    If Not (IsNothing(VertListe(Zaehler).IDNummern)) Then
                        For Zaehler1 = 0 To UBound(VertListe(Zaehler).IDNummern)
                            If Zaehler1 = 0 Then
                                ReDim VertListe(Zaehler - 1).IDNummern(0)
                            Else
                                ReDim Preserve VertListe(Zaehler - 1).IDNummern(Zaehler1)
                            End If
                            VertListe(Zaehler - 1).IDNummern(Zaehler1) = VertListe(Zaehler).IDNummern(Zaehler1)
                        Next Zaehler1
                    Else
                        VertListe(Zaehler - 1).IDNummern = Nothing
                    End If
                Next Zaehler
                ReDim Preserve VertListe(UBound(VertListe) - 1)
            End If
        End If

    End Sub


End Module
