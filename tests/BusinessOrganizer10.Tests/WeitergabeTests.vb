''' <summary>
''' Mono cannot hand mailto:, http:// or a help page on to another program, so each job runs in a
''' child process under mono's call trace, which prints the string given to Process.Start.
''' </summary>
Public Class WeitergabeTests

    ''' <summary>Entry point of the child process: runs the job named in Args(0).</summary>
    Public Shared Sub Main(ByVal Args() As String)
        ' Args(0) names a public shared job method, so Invoke gets no instance; the prefix lets
        ' the parent tell messages apart from traced calls.
        GetType(WeitergabeTests).GetMethod(Args(0)).Invoke(Nothing, Nothing)
        For Each Meldung In Meldungen
            Console.WriteLine("MELDUNG: " & Meldung)
        Next
    End Sub

    ''' <summary>The strings the job handed to Process.Start, then its messages as "MELDUNG: ...".</summary>
    Private Shared Function Weitergaben(ByVal Job As String) As List(Of String)
        ' The test executable itself runs under mono, with tracing limited to Process.Start;
        ' UseShellExecute must be False for output to be redirected.
        Dim Info As New ProcessStartInfo("mono", "--trace=M:System.Diagnostics.Process:Start """ & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BusinessOrganizer10.Tests.exe") & """ " & Job) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim Kind As Process = Process.Start(Info)
        ' Output is read to the end before WaitForExit so that a full pipe cannot block the child.
        Dim Ausgabe As String = Kind.StandardOutput.ReadToEnd()
        Kind.WaitForExit()
        ' Per line, either the traced string argument or a whole MELDUNG line matches, and only
        ' one group is filled, so joining both groups yields that value in output order.
        Return Regex.Matches(Ausgabe, "Process:Start \(string\)\(\[STRING:[^:]*:(.*)\]\)$|^(MELDUNG: .*)$", RegexOptions.Multiline).Cast(Of Match).Select(Function(m) m.Groups(1).Value & m.Groups(2).Value).ToList()
    End Function

    ''' <summary>Runs a click whose Process.Start Mono refuses.</summary>
    Private Shared Sub Klick(ByVal Aktion As Action)
        ' The Win32Exception is swallowed because the trace has already printed the argument of
        ' the refused Process.Start.
        Try
            Aktion()
        Catch ex As ComponentModel.Win32Exception
        End Try
    End Sub

    Private Shared Sub LinkKlick(ByVal Link As LinkLabel)
        Klick(Sub()
                  Try
                      ' OnLinkClicked is not public, so it is called by reflection with the first
                      ' link; unwrapping TargetInvocationException lets Klick catch the
                      ' Win32Exception.
                      GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Link, {New LinkLabelLinkClickedEventArgs(Link.Links(0))})
                  Catch ex As TargetInvocationException
                      Throw ex.InnerException
                  End Try
              End Sub)
    End Sub

    Public Shared Sub AdressbuchJob()
        Starte()
        AdressbuchTests.Kontakt("Meier", "Anna", "anna@meier.de")
        TabelleAdressbuch.Rows(0)("Internet") = "www.meier.de"
        Dim a As New frmAdressbuch
        a.Show()
        ' Selecting row 0 makes the link labels show this contact's addresses.
        a.grdAdressen.CurrentCell = a.grdAdressen.Rows(0).Cells(0)
        LinkKlick(a.lnkEMailWert)
        LinkKlick(a.lnkInternetWert)
        Klick(AddressOf a.mnuHilfe.PerformClick)
        ' Help opens once in English and then once in German, which gives adressb_eng_01 followed
        ' by adressb_01.
        StandardEinstellungen.Sprache = "Deutsch"
        Klick(AddressOf a.mnuHilfe.PerformClick)
        Dim b As New frmAdressbuchBrief
        b.Show()
        Klick(AddressOf b.mnuHilfe.PerformClick)
        ' The serial letter needs a selected group; its help path is expected with forward
        ' slashes.
        SelVerteiler = 0
        Verteiler = {New Vert With {.Name = "Eine", .IDNummern = {1}}}
        Dim s As New frmAdressbuchSerienBrief
        s.Show()
        Klick(AddressOf s.mnuHilfe.PerformClick)
    End Sub

    <Fact>
    Public Sub Adressbuch_LinksUndHilfe()
        Assert.Equal({"mailto:anna@meier.de", "http://www.meier.de", "source\hilfe\adressb_eng_01.htm", "source\hilfe\adressb_01.htm", "source\hilfe\adressb_01.htm", "source/hilfe/adressb_04.htm"}, Weitergaben("AdressbuchJob"))
        ' The help pages are expected beside the test executable under source/hilfe.
        For Each Seite In {"adressb_01.htm", "adressb_eng_01.htm", "adressb_04.htm", "adressb_eng_04.htm"}
            Assert.True(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "source", "hilfe", Seite)), Seite)
        Next
    End Sub

    Public Shared Sub OptionenJob()
        Starte()
        PersoenlicheDaten.EMail = "ich@hier.de"
        PersoenlicheDaten.Internet = "http://www.hier.de"
        Dim o As New frmOptionen
        o.Show()
        LinkKlick(o.lnkPersEMailWert)
        LinkKlick(o.lnkPersInternetWert)
    End Sub

    <Fact>
    Public Sub Optionen_EigeneLinks()
        Assert.Equal({"mailto:ich@hier.de", "http://www.hier.de"}, Weitergaben("OptionenJob"))
    End Sub

    Public Shared Sub SerienMailJob()
        Starte()
        PersoenlicheDaten.EMail = "ich@hier.de"
        AdressbuchTests.Kontakt("Eins", "A", "a@eins.de")
        AdressbuchTests.Kontakt("Ohne", "B")
        AdressbuchTests.Kontakt("Drei", "C", "c@drei.de")
        ' IDs 4 to 80 make 77 contacts, which matches Enumerable.Range(4, 77) for the Gross group.
        For i As Integer = 4 To 80
            AdressbuchTests.Kontakt("Viele", "N" & i, "mitglied" & i & "@eine-lange-domain.de")
        Next
        Verteiler = {New Vert With {.Name = "Klein", .IDNummern = {1, 2, 3}}, New Vert With {.Name = "Gross", .IDNummern = Enumerable.Range(4, 77).ToArray()}}
        Dim m As New frmAdressbuchSerienEMail
        m.Show()
        ' The first send uses Klein, where B has no address and the first message results; OK then
        ' answers the split notice for Gross.
        Klick(AddressOf m.cmdSerienEMail.PerformClick)
        m.cmbVerteiler.SelectedIndex = 1
        Beantworte(Knopf(DialogResult.OK))
        Klick(AddressOf m.cmdSerienEMail.PerformClick)
    End Sub

    <Fact>
    Public Sub SerienMail_BccUndAufteilung()
        Dim Ergebnis As List(Of String) = Weitergaben("SerienMailJob")
        Dim Mails As List(Of String) = Ergebnis.Where(Function(z) z.StartsWith("mailto:")).ToList()
        Assert.Equal(2, Ergebnis.Where(Function(z) z.StartsWith("MELDUNG: ")).Count())
        Assert.StartsWith("MELDUNG: Not for all members of the group an e-mail address is listed.", Ergebnis(Ergebnis.Count - 2))
        Assert.StartsWith("MELDUNG: In order to not overload the e-mail client, the addresses have been distributed over 2 e-mails.", Ergebnis.Last())
        ' Mono's refusal of the first e-mail ends the loop, so only the first split part is seen.
        Assert.Equal(2, Mails.Count)
        Assert.Equal("mailto:ich@hier.de?bcc=a@eins.de;c@drei.de", Mails(0))
        ' The prefix is stripped, and the remaining addresses must run in ID order from 4.
        Dim Adressen As String() = Mails(1).Substring(Len("mailto:ich@hier.de?bcc=")).Split(";"c)
        Assert.Equal(Enumerable.Range(4, Adressen.Length).Select(Function(i) "mitglied" & i & "@eine-lange-domain.de"), Adressen)
        ' ";mitglied99@eine-lange-domain.de" has 32 characters, so the first part is between 1919
        ' and 1950 characters, which means one more address would not have fit.
        Assert.InRange(Mails(1).Length, 1950 - Len(";mitglied99@eine-lange-domain.de") + 1, 1950)
    End Sub

End Class
