' Loads and saves the organizer's data in a PrivateOrganizer folder under the user's Documents
' folder. Settings, personal data and format templates go in Preferences; the address book, its
' categories and its distribution lists go in Contacts; active and archived tasks go in Tasks.
' Each Read_ procedure fills module-level variables or DataTables that the forms share, and each
' Write_ procedure rewrites its whole file from those same variables. Most files are sequences of
' length-prefixed BinaryWriter strings, with numbers, dates and booleans stored as text; the
' distribution lists are a plain text file. Erstelle_Ordner must run before any read or write,
' because the file streams create missing files but not missing folders.
Imports System.IO


Module mdlDateiInOut
    ''' <summary>
    ''' The trailing backslash lets every procedure append a subfolder and file name directly, as in
    ''' HomePfad &amp; "Contacts\Adressbuch.bo".
    ''' </summary>
    Public HomePfad As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\PrivateOrganizer\"
#Region " Ordner "
    ''' <summary>
    ''' Ensures that the root folder and its three subfolders Preferences, Contacts and Tasks exist.
    ''' If the root is missing, all four are created; otherwise each subfolder is checked and
    ''' created on its own, so a partly deleted tree is repaired too. Existing files are never
    ''' touched.
    ''' </summary>
    Public Sub Erstelle_Ordner()
        If Directory.Exists(HomePfad) = False Then
            Directory.CreateDirectory(HomePfad)
            Directory.CreateDirectory(HomePfad & "Preferences")
            Directory.CreateDirectory(HomePfad & "Contacts")
            Directory.CreateDirectory(HomePfad & "Tasks")
        Else
            If Directory.Exists(HomePfad & "Preferences") = False Then
                Directory.CreateDirectory(HomePfad & "Preferences")
            End If
            If Directory.Exists(HomePfad & "Contacts") = False Then
                Directory.CreateDirectory(HomePfad & "Contacts")
            End If
            If Directory.Exists(HomePfad & "Tasks") = False Then
                Directory.CreateDirectory(HomePfad & "Tasks")
            End If
        End If
    End Sub
#End Region
#Region "Standard-Einstellungen"
    ''' <summary>
    ''' The on-disk order of these fields is fixed by the sequence of ReadString and Write calls in
    ''' Read_StdEinst and Write_StdEinst, not by this declaration. Adding a field means adding it at
    ''' the same position in both procedures.
    ''' </summary>
    Structure StdEinst
        Dim Sprache As String
        Dim AnsLinks As String
        Dim AnsRechts As String
        Dim StdFormVorl As Integer
        Dim SchriftArtKopfFussZeile As String
        Dim SchriftGradKopfFussZeile As Single
        Dim SchriftSchnittKopfFussZeile As String
        Dim SchriftArtText As String
        Dim SchriftGradText As Single
        Dim SchriftSchnittText As String
        Dim Vollversion As Boolean
        Dim AdrKategSpeichern As Boolean
        Dim AdrHauptSortierung As Integer
        Dim AdrHauptSortierungRichtung As Integer
        Dim AdrSortierung As Integer
        Dim AdrSortierungRichtung As Integer
        Dim StdVerteiler As Integer
        Dim AufgZeitraumIndex As Integer
        Dim AufgHauptSortierung As Integer
        Dim AufgHauptSortierungRichtung As Integer
        Dim AufgSortierung As Integer
        Dim AufgSortierungRichtung As Integer
    End Structure
    Public StandardEinstellungen As StdEinst
    Public TempStandardEinstellungen As StdEinst
    ''' <summary>
    ''' Reads the 22 settings in a fixed order, each stored as a string. String values are converted
    ''' implicitly to Integer, Single or Boolean on assignment, using the current culture, as CStr
    ''' did when writing.
    ''' </summary>
    Sub Read_StdEinst()
        Dim Datei As String
        Dim fs As FileStream
        Datei = HomePfad & "Preferences\StdEinst.bo"
        ' OpenOrCreate turns a missing file into an empty one, so the first ReadString hits the
        ' end of the stream and the catch below supplies the defaults.
        fs = New FileStream(Datei, FileMode.OpenOrCreate, FileAccess.Read)
        Dim br As New BinaryReader(fs)
        Try
            StandardEinstellungen.Sprache = br.ReadString
            StandardEinstellungen.AnsLinks = br.ReadString
            StandardEinstellungen.AnsRechts = br.ReadString
            StandardEinstellungen.StdFormVorl = br.ReadString
            StandardEinstellungen.SchriftArtKopfFussZeile = br.ReadString
            StandardEinstellungen.SchriftGradKopfFussZeile = br.ReadString
            StandardEinstellungen.SchriftSchnittKopfFussZeile = br.ReadString
            StandardEinstellungen.SchriftArtText = br.ReadString
            StandardEinstellungen.SchriftGradText = br.ReadString
            StandardEinstellungen.SchriftSchnittText = br.ReadString
            StandardEinstellungen.Vollversion = br.ReadString
            StandardEinstellungen.AdrKategSpeichern = br.ReadString
            StandardEinstellungen.AdrHauptSortierung = br.ReadString
            StandardEinstellungen.AdrHauptSortierungRichtung = br.ReadString
            StandardEinstellungen.AdrSortierung = br.ReadString
            StandardEinstellungen.AdrSortierungRichtung = br.ReadString
            StandardEinstellungen.StdVerteiler = br.ReadString
            StandardEinstellungen.AufgZeitraumIndex = br.ReadString
            StandardEinstellungen.AufgHauptSortierung = br.ReadString
            StandardEinstellungen.AufgHauptSortierungRichtung = br.ReadString
            StandardEinstellungen.AufgSortierung = br.ReadString
            StandardEinstellungen.AufgSortierungRichtung = br.ReadString
        Catch ex As Exception
            StandardEinstellungen.Sprache = "English"
            StandardEinstellungen.AnsLinks = "Adressbuch"
            StandardEinstellungen.AnsRechts = "Aufgaben"
            StandardEinstellungen.StdFormVorl = 0
            StandardEinstellungen.SchriftArtKopfFussZeile = "Microsoft Sans Serif"
            StandardEinstellungen.SchriftGradKopfFussZeile = 8
            StandardEinstellungen.SchriftSchnittKopfFussZeile = "Regular"
            StandardEinstellungen.SchriftArtText = "Microsoft Sans Serif"
            StandardEinstellungen.SchriftGradText = 10
            StandardEinstellungen.SchriftSchnittText = "Regular"
            StandardEinstellungen.Vollversion = False
            StandardEinstellungen.AdrKategSpeichern = True
            StandardEinstellungen.AdrHauptSortierung = 1
            StandardEinstellungen.AdrHauptSortierungRichtung = 1
            StandardEinstellungen.AdrSortierung = 1
            StandardEinstellungen.AdrSortierungRichtung = 1
            StandardEinstellungen.StdVerteiler = 0
            StandardEinstellungen.AufgZeitraumIndex = 0
            StandardEinstellungen.AufgHauptSortierung = 0
            StandardEinstellungen.AufgHauptSortierungRichtung = 1
            StandardEinstellungen.AufgSortierung = 0
            StandardEinstellungen.AufgSortierungRichtung = 1
        Finally
            br.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the settings in exactly the order Read_StdEinst reads them, converting each
    ''' non-string value to text with CStr. FileMode.Create truncates the old file first.
    ''' BinaryWriter rejects a null string, so the string fields must be set, normally by calling
    ''' Read_StdEinst first.
    ''' </summary>
    Sub Write_StdEinst()
        Dim Datei As String
        Dim fs As FileStream
        Datei = HomePfad & "Preferences\StdEinst.bo"
        fs = New FileStream(Datei, FileMode.Create, FileAccess.Write)
        Dim bw As New BinaryWriter(fs)
        bw.Write(StandardEinstellungen.Sprache)
        bw.Write(StandardEinstellungen.AnsLinks)
        bw.Write(StandardEinstellungen.AnsRechts)
        bw.Write(CStr(StandardEinstellungen.StdFormVorl))
        bw.Write(StandardEinstellungen.SchriftArtKopfFussZeile)
        bw.Write(CStr(StandardEinstellungen.SchriftGradKopfFussZeile))
        bw.Write(StandardEinstellungen.SchriftSchnittKopfFussZeile)
        bw.Write(StandardEinstellungen.SchriftArtText)
        bw.Write(CStr(StandardEinstellungen.SchriftGradText))
        bw.Write(StandardEinstellungen.SchriftSchnittText)
        bw.Write(CStr(StandardEinstellungen.Vollversion))
        bw.Write(CStr(StandardEinstellungen.AdrKategSpeichern))
        ' The address book's primary sort is not taken from StandardEinstellungen but from the
        ' main form's grid at save time. If FormHaupt is Nothing or the grid has no sorted column,
        ' the exception is caught and "0" and "1" are written instead.
        Try
            bw.Write(CStr(FormHaupt.grdAdressBuch.SortedColumn.Index))
            bw.Write(CStr(FormHaupt.grdAdressBuch.SortOrder))
        Catch ex As Exception
            bw.Write(CStr(0))
            bw.Write(CStr(1))
        End Try
        ' From here on, the values come from StandardEinstellungen again, in the same order
        ' Read_StdEinst expects.
        bw.Write(CStr(StandardEinstellungen.AdrSortierung))
        bw.Write(CStr(StandardEinstellungen.AdrSortierungRichtung))
        bw.Write(CStr(StandardEinstellungen.StdVerteiler))
        bw.Write(CStr(StandardEinstellungen.AufgZeitraumIndex))
        bw.Write(CStr(StandardEinstellungen.AufgHauptSortierung))
        bw.Write(CStr(StandardEinstellungen.AufgHauptSortierungRichtung))
        bw.Write(CStr(StandardEinstellungen.AufgSortierung))
        bw.Write(CStr(StandardEinstellungen.AufgSortierungRichtung))
        bw.Close()
    End Sub
#End Region
#Region "Adressbuch"
    ''' <summary>
    ''' TabelleAdressbuch holds every contact as read from disk. The display tables and their
    ''' DataViews are separate objects. Each view is bound once, at module start-up, to the table
    ''' instance it was given, so those display tables must be filled in place rather than replaced,
    ''' or the view would keep showing the old instance.
    ''' </summary>
    Public TabelleAdressbuch As New DataTable("Adressbuch")
    Public TabelleAdressbuchAnzeige As New DataTable("AdressbuchAnzeige")
    Public ViewTabelleAdressbuchAnzeige As New DataView(TabelleAdressbuchAnzeige)
    Public TabelleAdressbuchAnzeigeUebers As New DataTable("AdressbuchAnzeige")
    Public ViewTabelleAdressbuchAnzeigeUebers As New DataView(TabelleAdressbuchAnzeigeUebers)
    ''' <summary>
    ''' Rebuilds TabelleAdressbuch as a new table with 14 untyped (String) columns, then appends one
    ''' row per record. A record is 14 consecutive length-prefixed strings in column order. Any code
    ''' holding the previous table reference keeps the old data.
    ''' </summary>
    Sub Read_Adressbuch()
        TabelleAdressbuch = New DataTable("Adressbuch")
        TabelleAdressbuch.Columns.Add("ID")
        TabelleAdressbuch.Columns.Add("Datum")
        TabelleAdressbuch.Columns.Add("Name")
        TabelleAdressbuch.Columns.Add("Vorname")
        TabelleAdressbuch.Columns.Add("Firma")
        TabelleAdressbuch.Columns.Add("Adresse")
        TabelleAdressbuch.Columns.Add("Telefon")
        TabelleAdressbuch.Columns.Add("Fax")
        TabelleAdressbuch.Columns.Add("Mobil")
        TabelleAdressbuch.Columns.Add("EMail")
        TabelleAdressbuch.Columns.Add("Internet")
        TabelleAdressbuch.Columns.Add("Kategorie")
        TabelleAdressbuch.Columns.Add("Bemerkungen")
        TabelleAdressbuch.Columns.Add("Statistik")
        Dim Datei As String
        Datei = HomePfad & "Contacts\Adressbuch.bo"
        Dim fs As FileStream
        fs = New FileStream(Datei, FileMode.OpenOrCreate, FileAccess.Read)
        Dim br As New BinaryReader(fs)
        Try
            ' PeekChar returns -1 at the end of the stream, so an empty or newly created file
            ' gives an empty table. If the file ends in the middle of a record, ReadString throws
            ' EndOfStreamException and the unfinished row is never added.
            Do Until br.PeekChar = -1
                Dim NewRow As DataRow = TabelleAdressbuch.NewRow()
                NewRow("ID") = br.ReadString
                ' CDate checks that the stored text is a date. Only EndOfStreamException is caught
                ' here, so an unparsable date propagates to the caller once Finally has closed the
                ' reader.
                NewRow("Datum") = CDate(br.ReadString)
                NewRow("Name") = br.ReadString
                NewRow("Vorname") = br.ReadString
                NewRow("Firma") = br.ReadString
                NewRow("Adresse") = br.ReadString
                NewRow("Telefon") = br.ReadString
                NewRow("Fax") = br.ReadString
                NewRow("Mobil") = br.ReadString
                NewRow("EMail") = br.ReadString
                NewRow("Internet") = br.ReadString
                NewRow("Kategorie") = br.ReadString
                NewRow("Bemerkungen") = br.ReadString
                NewRow("Statistik") = br.ReadString
                TabelleAdressbuch.Rows.Add(NewRow)
            Loop
        Catch ex As EndOfStreamException

        Finally
            br.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the whole address book file, but only when AdressBuchAenderung is True; otherwise
    ''' the file is left as it is. Nothing here resets the flag after saving. Each cell is passed as
    ''' Object, so Write is resolved at run time; with the String columns it writes length-prefixed
    ''' strings in the order Read_Adressbuch reads them.
    ''' </summary>
    Sub Write_Adressbuch()
        If AdressBuchAenderung = True Then
            Dim Datei As String
            Datei = HomePfad & "Contacts\Adressbuch.bo"
            Dim fs As New FileStream(Datei, FileMode.Create, FileAccess.Write)
            Dim b As New BinaryWriter(fs)
            ' With no rows, the file is still truncated to zero length by FileMode.Create, which
            ' Read_Adressbuch reads back as an empty table.
            If TabelleAdressbuch.Rows.Count > 0 Then
                For i = 0 To TabelleAdressbuch.Rows.Count - 1
                    b.Write(TabelleAdressbuch.Rows(i)("ID"))
                    b.Write(TabelleAdressbuch.Rows(i)("Datum"))
                    b.Write(TabelleAdressbuch.Rows(i)("Name"))
                    b.Write(TabelleAdressbuch.Rows(i)("Vorname"))
                    b.Write(TabelleAdressbuch.Rows(i)("Firma"))
                    b.Write(TabelleAdressbuch.Rows(i)("Adresse"))
                    b.Write(TabelleAdressbuch.Rows(i)("Telefon"))
                    b.Write(TabelleAdressbuch.Rows(i)("Fax"))
                    b.Write(TabelleAdressbuch.Rows(i)("Mobil"))
                    b.Write(TabelleAdressbuch.Rows(i)("EMail"))
                    b.Write(TabelleAdressbuch.Rows(i)("Internet"))
                    b.Write(TabelleAdressbuch.Rows(i)("Kategorie"))
                    b.Write(TabelleAdressbuch.Rows(i)("Bemerkungen"))
                    b.Write(TabelleAdressbuch.Rows(i)("Statistik"))
                Next
            End If
            b.Close()
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Gate for Write_Adressbuch: an unchanged address book is not written back.
    ''' </summary>
    Public AdressBuchAenderung As Boolean = False
    Public AdressBuchEintrNeu As Boolean = False

#Region "AdressKategorien"
    ''' <summary>
    ''' Stays Nothing until a file with at least one category has been read. Write_AdressKateg
    ''' writes an empty file in that case.
    ''' </summary>
    Public AdressKategorien() As String
    ''' <summary>
    ''' Reads the file as a plain sequence of length-prefixed strings, growing the array one element
    ''' per string. The first string re-dimensions it to a single element, discarding earlier
    ''' contents; an empty file leaves the array exactly as it was before the call. Example: a file
    ''' with "Family", "Work" gives AdressKategorien(0) = "Family", UBound 1.
    ''' </summary>
    Public Sub Read_AdressKateg()
        Dim Datei As String
        Dim fs As FileStream
        Dim i As Integer = 0
        Datei = HomePfad & "Contacts\AdressbuchKateg.bo"
        fs = New FileStream(Datei, FileMode.OpenOrCreate, FileAccess.Read)
        Dim br As New BinaryReader(fs)
        Try
            Do Until br.PeekChar = -1
                If i = 0 Then
                    ReDim AdressKategorien(0)
                Else
                    ReDim Preserve AdressKategorien(i)
                End If
                AdressKategorien(i) = br.ReadString
                i += 1
            Loop
        Catch ex As EndOfStreamException

        Finally
            br.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes each category as one length-prefixed string, truncating the file first. UBound gives
    ''' the last index, so all elements are written.
    ''' </summary>
    Public Sub Write_AdressKateg()
        Dim Datei As String
        Datei = HomePfad & "Contacts\AdressbuchKateg.bo"
        Dim fs As New FileStream(Datei, FileMode.Create, FileAccess.Write)
        Dim b As New BinaryWriter(fs)
        If IsNothing(AdressKategorien) = False Then
            For i = 0 To UBound(AdressKategorien)
                b.Write(AdressKategorien(i))
            Next
        End If
        b.Close()
    End Sub
#End Region
#Region "Verteiler"
    ''' <summary>
    ''' One distribution list: its name and the contact IDs it contains. IDNummern is Nothing for a
    ''' list without members.
    ''' </summary>
    Structure Vert
        Dim Name As String
        Dim IDNummern() As Integer
    End Structure
    Public Verteiler() As Vert
    ''' <summary>
    ''' Parses the text file as blocks: one name line, zero or more lines each holding an integer
    ''' ID, then a line "$". Example: the lines "Club", "3", "7", "$" give Verteiler(0).Name =
    ''' "Club" with IDNummern {3, 7}.
    ''' </summary>
    Sub Read_Verteiler()
        Dim fs As FileStream
        Dim Datei As String
        Dim i, j As Integer
        Dim strEingabe As String
        Datei = HomePfad & "Contacts\Verteiler.bo"
        fs = New FileStream(Datei, FileMode.OpenOrCreate, FileAccess.Read)
        Dim sr As New StreamReader(fs)
        Try
            i = 0
            Do While True
                strEingabe = sr.ReadLine
                ' ReadLine returns Nothing at the end of the file, and in VB Nothing compares
                ' equal to "", so both the end of the file and an empty name line stop reading. A
                ' list saved with an empty name would therefore end the load there. An empty file
                ' leaves Verteiler unchanged.
                If strEingabe = "" Then Exit Do
                If i = 0 Then
                    ReDim Verteiler(0)
                Else
                    ReDim Preserve Verteiler(i)
                End If
                Verteiler(i).Name = strEingabe
                j = 0
                Do While True
                    strEingabe = sr.ReadLine
                    ' A list with no IDs goes straight to "$" and keeps IDNummern as Nothing,
                    ' which Write_Verteiler accepts. The end of the file also ends the list.
                    If strEingabe = "$" Or IsNothing(strEingabe) Then Exit Do
                    If j = 0 Then
                        ReDim Verteiler(i).IDNummern(0)
                    Else
                        ReDim Preserve Verteiler(i).IDNummern(j)
                    End If
                    ' CInt throws InvalidCastException for a line that is not a number. That is
                    ' not caught and propagates after Finally closes the reader.
                    Verteiler(i).IDNummern(j) = CInt(strEingabe)
                    j += 1
                Loop
                i += 1
            Loop
        Catch ex As EndOfStreamException

        Finally
            sr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes each list as its name line, one line per ID and a closing "$", matching what
    ''' Read_Verteiler parses. A Nothing array produces an empty file.
    ''' </summary>
    Sub Write_Verteiler()
        Dim fs As FileStream
        Dim Datei As String
        Dim i, j As Integer
        Datei = HomePfad & "Contacts\Verteiler.bo"
        fs = New FileStream(Datei, FileMode.Create, FileAccess.Write)
        Dim sw As New StreamWriter(fs)
        If IsNothing(Verteiler) = False Then
            For i = 0 To UBound(Verteiler)
                sw.WriteLine(Verteiler(i).Name)
                If IsNothing(Verteiler(i).IDNummern) = False Then
                    For j = 0 To UBound(Verteiler(i).IDNummern)
                        sw.WriteLine(CStr(Verteiler(i).IDNummern(j)))
                    Next
                End If
                sw.WriteLine("$")
            Next
        End If
        sw.Close()
    End Sub
#End Region
    Public SelAdresse As Integer = -1
#End Region
#Region "Persönliche Daten"
    ''' <summary>
    ''' Adresse is declared but is neither read nor written by Read_PersoenlicheDaten or
    ''' Write_PersoenlicheDaten; the address is persisted through Strasse, PLZ and Ort.
    ''' </summary>
    Structure PersDaten
        Dim Name As String
        Dim Vorname As String
        Dim Firma As String
        Dim Adresse As String
        Dim Strasse As String
        Dim PLZ As String
        Dim Ort As String
        Dim Telefon As String
        Dim Mobil As String
        Dim Fax As String
        Dim EMail As String
        Dim Internet As String
        Dim KontoNr As String
        Dim BLZ As String
        Dim KreditInstitut As String
        Dim SteuerNummer As String
        Dim UstNummer As String
        Dim RegisterGericht As String
        Dim RegisterEintrag As String
    End Structure
    Public PersoenlicheDaten As PersDaten
    Public TempPersoenlicheDaten As PersDaten
    ''' <summary>
    ''' Reads the 18 persisted fields in fixed order. A missing or short file raises
    ''' EndOfStreamException, and the catch clears every persisted field to "", including those
    ''' already read, so the Write procedure afterwards never meets a Nothing string. Other
    ''' exceptions are not caught.
    ''' </summary>
    Sub Read_PersoenlicheDaten()
        Dim Datei As String
        Dim fs As FileStream
        Datei = HomePfad & "Preferences\PersDaten.bo"
        fs = New FileStream(Datei, FileMode.OpenOrCreate, FileAccess.Read)
        Dim br As New BinaryReader(fs)
        Try
            PersoenlicheDaten.Name = br.ReadString
            PersoenlicheDaten.Vorname = br.ReadString
            PersoenlicheDaten.Firma = br.ReadString
            PersoenlicheDaten.Strasse = br.ReadString
            PersoenlicheDaten.PLZ = br.ReadString
            PersoenlicheDaten.Ort = br.ReadString
            PersoenlicheDaten.Telefon = br.ReadString
            PersoenlicheDaten.Mobil = br.ReadString
            PersoenlicheDaten.Fax = br.ReadString
            PersoenlicheDaten.EMail = br.ReadString
            PersoenlicheDaten.Internet = br.ReadString
            PersoenlicheDaten.KontoNr = br.ReadString
            PersoenlicheDaten.BLZ = br.ReadString
            PersoenlicheDaten.KreditInstitut = br.ReadString
            PersoenlicheDaten.SteuerNummer = br.ReadString
            PersoenlicheDaten.UstNummer = br.ReadString
            PersoenlicheDaten.RegisterGericht = br.ReadString
            PersoenlicheDaten.RegisterEintrag = br.ReadString
        Catch ex As EndOfStreamException
            PersoenlicheDaten.Name = ""
            PersoenlicheDaten.Vorname = ""
            PersoenlicheDaten.Firma = ""
            PersoenlicheDaten.Strasse = ""
            PersoenlicheDaten.PLZ = ""
            PersoenlicheDaten.Ort = ""
            PersoenlicheDaten.Telefon = ""
            PersoenlicheDaten.Mobil = ""
            PersoenlicheDaten.Fax = ""
            PersoenlicheDaten.EMail = ""
            PersoenlicheDaten.Internet = ""
            PersoenlicheDaten.KontoNr = ""
            PersoenlicheDaten.BLZ = ""
            PersoenlicheDaten.KreditInstitut = ""
            PersoenlicheDaten.SteuerNummer = ""
            PersoenlicheDaten.UstNummer = ""
            PersoenlicheDaten.RegisterGericht = ""
            PersoenlicheDaten.RegisterEintrag = ""
        Finally
            br.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the same 18 fields in the order Read_PersoenlicheDaten reads them, after truncating
    ''' the file. It needs every one of them to be non-Nothing, since BinaryWriter refuses a null
    ''' string.
    ''' </summary>
    Sub Write_PersoenlicheDaten()
        Dim Datei As String
        Dim fs As FileStream
        Datei = HomePfad & "Preferences\PersDaten.bo"
        fs = New FileStream(Datei, FileMode.Create, FileAccess.Write)
        Dim bw As New BinaryWriter(fs)
        bw.Write(PersoenlicheDaten.Name)
        bw.Write(PersoenlicheDaten.Vorname)
        bw.Write(PersoenlicheDaten.Firma)
        bw.Write(PersoenlicheDaten.Strasse)
        bw.Write(PersoenlicheDaten.PLZ)
        bw.Write(PersoenlicheDaten.Ort)
        bw.Write(PersoenlicheDaten.Telefon)
        bw.Write(PersoenlicheDaten.Mobil)
        bw.Write(PersoenlicheDaten.Fax)
        bw.Write(PersoenlicheDaten.EMail)
        bw.Write(PersoenlicheDaten.Internet)
        bw.Write(PersoenlicheDaten.KontoNr)
        bw.Write(PersoenlicheDaten.BLZ)
        bw.Write(PersoenlicheDaten.KreditInstitut)
        bw.Write(PersoenlicheDaten.SteuerNummer)
        bw.Write(PersoenlicheDaten.UstNummer)
        bw.Write(PersoenlicheDaten.RegisterGericht)
        bw.Write(PersoenlicheDaten.RegisterEintrag)
        bw.Close()
    End Sub
#End Region
#Region "Formatierungs-Vorlagen"
    Public FormatVorlagen() As FormatVorl
    Public TempFormatVorlagen() As FormatVorl
    ''' <summary>
    ''' Each template occupies 11 consecutive strings in FormatVorl.bo, with Boolean and Integer
    ''' fields stored as their CStr text and converted back implicitly on reading.
    ''' </summary>
    Structure FormatVorl
        Dim Name As String
        Dim KopfFussZeile As Boolean
        Dim FussZeile As Boolean
        Dim KopfFussZeileInhalt As String
        Dim Logo As Boolean
        Dim Logo_Position As String
        Dim Logo_Pfad As String
        Dim AbsAdressKopf As Boolean
        Dim AbsAdressKopfInhalt As String
        Dim Datum As Boolean
        Dim DatumFormat As Integer
    End Structure
    ''' <summary>
    ''' Reads templates until PeekChar reports the end of the stream. The array is grown before a
    ''' record's fields are read, so a record cut short leaves a last element with only some fields
    ''' set. Any exception is swallowed. An empty file leaves FormatVorlagen as it was, which is
    ''' Nothing on first use.
    ''' </summary>
    Sub Read_FormatVorlagen()
        Dim Datei As String
        Dim fs As FileStream
        Dim i As Integer = 0
        Datei = HomePfad & "Preferences\FormatVorl.bo"
        fs = New FileStream(Datei, FileMode.OpenOrCreate, FileAccess.Read)
        Dim br As New BinaryReader(fs)
        Try
            Do Until br.PeekChar = -1
                If i = 0 Then
                    ReDim FormatVorlagen(0)
                Else
                    ReDim Preserve FormatVorlagen(i)
                End If
                FormatVorlagen(i).Name = br.ReadString
                FormatVorlagen(i).KopfFussZeile = br.ReadString
                FormatVorlagen(i).FussZeile = br.ReadString
                FormatVorlagen(i).KopfFussZeileInhalt = br.ReadString
                FormatVorlagen(i).Logo = br.ReadString
                FormatVorlagen(i).Logo_Position = br.ReadString
                FormatVorlagen(i).Logo_Pfad = br.ReadString
                FormatVorlagen(i).AbsAdressKopf = br.ReadString
                FormatVorlagen(i).AbsAdressKopfInhalt = br.ReadString
                FormatVorlagen(i).Datum = br.ReadString
                FormatVorlagen(i).DatumFormat = br.ReadString
                i += 1
            Loop
        Catch ex As Exception

        Finally
            br.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes each template's 11 fields in the order Read_FormatVorlagen expects, turning Booleans
    ''' into "True"/"False" and DatumFormat into digits. With no templates, the file is left empty.
    ''' </summary>
    Sub Write_FormatVorlagen()
        Dim Datei As String
        Dim fs As FileStream
        Dim i As Integer
        Datei = HomePfad & "Preferences\FormatVorl.bo"
        fs = New FileStream(Datei, FileMode.Create, FileAccess.Write)
        Dim bw As New BinaryWriter(fs)
        If IsNothing(FormatVorlagen) = False Then
            For i = 0 To UBound(FormatVorlagen)
                bw.Write(FormatVorlagen(i).Name)
                bw.Write(CStr(FormatVorlagen(i).KopfFussZeile))
                bw.Write(CStr(FormatVorlagen(i).FussZeile))
                bw.Write(FormatVorlagen(i).KopfFussZeileInhalt)
                bw.Write(CStr(FormatVorlagen(i).Logo))
                bw.Write(FormatVorlagen(i).Logo_Position)
                bw.Write(FormatVorlagen(i).Logo_Pfad)
                bw.Write(CStr(FormatVorlagen(i).AbsAdressKopf))
                bw.Write(FormatVorlagen(i).AbsAdressKopfInhalt)
                bw.Write(CStr(FormatVorlagen(i).Datum))
                bw.Write(CStr(FormatVorlagen(i).DatumFormat))
            Next
        End If
        bw.Close()
    End Sub
#End Region
#Region "Aufgaben"
    ''' <summary>
    ''' The active and archive tables are filled from disk by Read_Aufgaben. The display tables and
    ''' their DataViews are bound once here, so they must be refilled in place, not replaced.
    ''' </summary>
    Public TabelleAufgabenAktiv As New DataTable()
    Public TabelleAufgabenAktivAnzeige As New DataTable()
    Public ViewTabelleAufgabenAktivAnzeige As New DataView(TabelleAufgabenAktivAnzeige)
    Public TabelleAufgabenAktivAnzeigeUebers As New DataTable()
    Public ViewTabelleAufgabenAktivAnzeigeUebers As New DataView(TabelleAufgabenAktivAnzeigeUebers)
    Public TabelleAufgabenArchiv As New DataTable()
    Public TabelleAufgabenArchivAnzeige As New DataTable()
    Public ViewTabelleAufgabenArchivAnzeige As New DataView(TabelleAufgabenArchivAnzeige)
    Public TempTabelleAufgabenAktiv As New DataTable
    Public TempTabelleAufgabenArchiv As New DataTable
    Public AufgabeEintrNeu As Boolean = False
    ''' <summary>
    ''' Rebuilds both task tables as new instances and loads them one after the other: first the
    ''' active tasks, with 8 fields per record, then the archive, with 7. If the first load throws
    ''' anything other than EndOfStreamException, the archive is not read at all.
    ''' </summary>
    Sub Read_Aufgaben()
        TabelleAufgabenAktiv = New DataTable("AufgabenAktiv")
        TabelleAufgabenArchiv = New DataTable("AufgabenArchiv")
        TabelleAufgabenAktiv.Columns.Add("ID")
        TabelleAufgabenAktiv.Columns.Add("Datum")
        TabelleAufgabenAktiv.Columns.Add("Thema")
        TabelleAufgabenAktiv.Columns.Add("Beschreibung")
        TabelleAufgabenAktiv.Columns.Add("Erinnerung")
        TabelleAufgabenAktiv.Columns.Add("Termin")
        TabelleAufgabenAktiv.Columns.Add("Status")
        TabelleAufgabenAktiv.Columns.Add("ErinnerungErledigt")
        ' The indexes refer to Status and ErinnerungErledigt, so adding a column before them would
        ' retype the wrong columns. The type can only be changed here because the table has no
        ' rows yet.
        TabelleAufgabenAktiv.Columns(6).DataType = GetType(Boolean)
        TabelleAufgabenAktiv.Columns(7).DataType = GetType(Boolean)
        TabelleAufgabenArchiv.Columns.Add("ID")
        TabelleAufgabenArchiv.Columns.Add("Datum")
        TabelleAufgabenArchiv.Columns.Add("Thema")
        TabelleAufgabenArchiv.Columns.Add("Beschreibung")
        TabelleAufgabenArchiv.Columns.Add("Erinnerung")
        TabelleAufgabenArchiv.Columns.Add("Termin")
        TabelleAufgabenArchiv.Columns.Add("DatumErledigt")
        Dim Datei As String
        Datei = HomePfad & "Tasks\Aufgaben_Aktiv.bo"
        Dim fs As FileStream
        fs = New FileStream(Datei, FileMode.OpenOrCreate, FileAccess.Read)
        Dim br As New BinaryReader(fs)
        Try
            Do Until br.PeekChar = -1
                Dim NewRow As DataRow = TabelleAufgabenAktiv.NewRow()
                NewRow("ID") = br.ReadString
                NewRow("Datum") = CDate(br.ReadString)
                NewRow("Thema") = br.ReadString
                NewRow("Beschreibung") = br.ReadString
                NewRow("Erinnerung") = br.ReadString
                NewRow("Termin") = br.ReadString
                ' CBool turns the stored "True"/"False" text back into the Boolean column values
                ' written by Write_Aufgaben.
                NewRow("Status") = CBool(br.ReadString)
                NewRow("ErinnerungErledigt") = CBool(br.ReadString)
                TabelleAufgabenAktiv.Rows.Add(NewRow)
            Loop
        Catch ex As EndOfStreamException

        Finally
            br.Close()
        End Try
        Datei = HomePfad & "Tasks\Aufgaben_Archiv.bo"
        Dim fs2 As FileStream
        fs2 = New FileStream(Datei, FileMode.OpenOrCreate, FileAccess.Read)
        Dim br2 As New BinaryReader(fs2)
        Try
            ' Same record loop as above: PeekChar ends it cleanly at the end of the file, and a
            ' truncated final record is dropped when ReadString throws.
            Do Until br2.PeekChar = -1
                Dim NewRow As DataRow = TabelleAufgabenArchiv.NewRow()
                NewRow("ID") = br2.ReadString
                NewRow("Datum") = CDate(br2.ReadString)
                NewRow("Thema") = br2.ReadString
                NewRow("Beschreibung") = br2.ReadString
                NewRow("Erinnerung") = br2.ReadString
                NewRow("Termin") = br2.ReadString
                ' DatumErledigt is validated with CDate like Datum, so a non-date entry propagates
                ' as an exception rather than ending the loop.
                NewRow("DatumErledigt") = CDate(br2.ReadString)
                TabelleAufgabenArchiv.Rows.Add(NewRow)
            Loop
        Catch ex As EndOfStreamException

        Finally
            br2.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Always rewrites both task files, with no change flag, using the same field order as
    ''' Read_Aufgaben. The String columns are written through run-time-resolved Write calls.
    ''' </summary>
    Sub Write_Aufgaben()
        Dim Datei As String
        Datei = HomePfad & "Tasks\Aufgaben_Aktiv.bo"
        Dim fs As New FileStream(Datei, FileMode.Create, FileAccess.Write)
        Dim bw As New BinaryWriter(fs)
        If TabelleAufgabenAktiv.Rows.Count > 0 Then
            For i = 0 To TabelleAufgabenAktiv.Rows.Count - 1
                bw.Write(TabelleAufgabenAktiv.Rows(i)("ID"))
                bw.Write(TabelleAufgabenAktiv.Rows(i)("Datum"))
                bw.Write(TabelleAufgabenAktiv.Rows(i)("Thema"))
                bw.Write(TabelleAufgabenAktiv.Rows(i)("Beschreibung"))
                bw.Write(TabelleAufgabenAktiv.Rows(i)("Erinnerung"))
                bw.Write(TabelleAufgabenAktiv.Rows(i)("Termin"))
                ' Status and ErinnerungErledigt are Boolean columns, so they are converted to text
                ' explicitly to stay length-prefixed strings that the reader's ReadString and
                ' CBool expect.
                bw.Write(CStr(TabelleAufgabenAktiv.Rows(i)("Status")))
                bw.Write(CStr(TabelleAufgabenAktiv.Rows(i)("ErinnerungErledigt")))
            Next
        End If
        ' The active file is closed before the archive file is opened, so a failure while writing
        ' the archive still leaves a complete active file.
        bw.Close()
        Datei = HomePfad & "Tasks\Aufgaben_Archiv.bo"
        Dim fs2 As New FileStream(Datei, FileMode.Create, FileAccess.Write)
        Dim bw2 As New BinaryWriter(fs2)
        If TabelleAufgabenArchiv.Rows.Count > 0 Then
            For i = 0 To TabelleAufgabenArchiv.Rows.Count - 1
                bw2.Write(TabelleAufgabenArchiv.Rows(i)("ID"))
                bw2.Write(TabelleAufgabenArchiv.Rows(i)("Datum"))
                bw2.Write(TabelleAufgabenArchiv.Rows(i)("Thema"))
                bw2.Write(TabelleAufgabenArchiv.Rows(i)("Beschreibung"))
                bw2.Write(TabelleAufgabenArchiv.Rows(i)("Erinnerung"))
                bw2.Write(TabelleAufgabenArchiv.Rows(i)("Termin"))
                bw2.Write(TabelleAufgabenArchiv.Rows(i)("DatumErledigt"))
            Next
        End If
        bw2.Close()
    End Sub
#End Region
#Region "Allgemeines"
    ' Formulare
    Public FormHaupt As frmHaupt
    Public FormOptionen As frmOptionen
    Public FormOptFormatVorl As frmOptionenFormatVorlagen
    Public FormAdressBuch As frmAdressbuch
    Public FormAufgaben As frmAufgaben
    ' Datum-Formate
    Public DatumsFormate() As String
    ' Strings
    Public MsgTitle As String = "PrivateOrganizer 1.0"
    ' Integers
    Public SelVerteiler As Integer
    ' Single
    Public DruckZeilenAbstand As Single = 1.3
    ''' <summary>
    ''' Spacing factors for printing; the header and footer value is kept separate from the body
    ''' value.
    ''' </summary>
    Public DruckZeilenAbstand_KopfFussZeile As Single = 1.2
#End Region

End Module
