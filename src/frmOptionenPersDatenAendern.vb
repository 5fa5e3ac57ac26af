''' <summary>
''' Edits the personal, bank and tax details held in the shared object TempPersoenlicheDaten. On
''' load, the form first sets its captions for the configured language and then copies each field
''' into its own textbox. The OK button writes every textbox back into that object and closes the
''' form. Cancel closes the form without writing anything, so the object keeps the values it had
''' when the form opened.
''' </summary>
Public Class frmOptionenPersDatenAendern

    ''' <summary>
    ''' The captions are set before the fields are filled, so the texts are already right when the
    ''' form first shows. This copy maps one field to one textbox, the same as the write-back in
    ''' cmdOK_Click, so a new field must be added in both places.
    ''' </summary>
    Private Sub frmOptionenPersDatenAendern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sprache feststellen
        Sprache_Einstellen_PersDaten()
        ' Controls füllen
        txtName.Text = TempPersoenlicheDaten.Name
        txtVorname.Text = TempPersoenlicheDaten.Vorname
        txtFirma.Text = TempPersoenlicheDaten.Firma
        txtStrasse.Text = TempPersoenlicheDaten.Strasse
        txtPlz.Text = TempPersoenlicheDaten.PLZ
        txtOrt.Text = TempPersoenlicheDaten.Ort
        txtTelefon.Text = TempPersoenlicheDaten.Telefon
        txtMobil.Text = TempPersoenlicheDaten.Mobil
        txtFax.Text = TempPersoenlicheDaten.Fax
        txtEMail.Text = TempPersoenlicheDaten.EMail
        txtInternet.Text = TempPersoenlicheDaten.Internet

        txtKontoNr.Text = TempPersoenlicheDaten.KontoNr
        txtBlz.Text = TempPersoenlicheDaten.BLZ
        txtKreditInst.Text = TempPersoenlicheDaten.KreditInstitut

        txtSteuerNr.Text = TempPersoenlicheDaten.SteuerNummer
        txtUstIDNr.Text = TempPersoenlicheDaten.UstNummer
        txtRegisterGericht.Text = TempPersoenlicheDaten.RegisterGericht
        txtRegisterEintr.Text = TempPersoenlicheDaten.RegisterEintrag

        ' The name box gets the focus and its whole text is selected, so typing replaces the old
        ' value. For example, a name of "Meier" gives SelectionStart 0 and SelectionLength 5.
        txtName.Focus()
        txtName.SelectionStart = 0
        txtName.SelectionLength = txtName.Text.Length
    End Sub

    ''' <summary>
    ''' Edits made in the textboxes are discarded, because TempPersoenlicheDaten is only written in
    ''' cmdOK_Click.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        ' Fenster schließen
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every field is overwritten, including ones the user left unchanged. The text is stored
    ''' exactly as typed, with no trimming or checks of format, such as for the postal code or the
    ''' account number.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Daten eintragen
        TempPersoenlicheDaten.Name = txtName.Text
        TempPersoenlicheDaten.Vorname = txtVorname.Text
        TempPersoenlicheDaten.Firma = txtFirma.Text
        TempPersoenlicheDaten.Strasse = txtStrasse.Text
        TempPersoenlicheDaten.PLZ = txtPlz.Text
        TempPersoenlicheDaten.Ort = txtOrt.Text
        TempPersoenlicheDaten.Telefon = txtTelefon.Text
        TempPersoenlicheDaten.Mobil = txtMobil.Text
        TempPersoenlicheDaten.Fax = txtFax.Text
        TempPersoenlicheDaten.EMail = txtEMail.Text
        TempPersoenlicheDaten.Internet = txtInternet.Text

        ' The bank fields are stored as plain text, so leading zeros in an account number or bank
        ' code are kept as entered.
        TempPersoenlicheDaten.KontoNr = txtKontoNr.Text
        TempPersoenlicheDaten.BLZ = txtBlz.Text
        TempPersoenlicheDaten.KreditInstitut = txtKreditInst.Text

        TempPersoenlicheDaten.SteuerNummer = txtSteuerNr.Text
        TempPersoenlicheDaten.UstNummer = txtUstIDNr.Text
        TempPersoenlicheDaten.RegisterGericht = txtRegisterGericht.Text
        TempPersoenlicheDaten.RegisterEintrag = txtRegisterEintr.Text

        ' Fenster schließen
        Me.Close()
    End Sub

    ''' <summary>
    ''' Select Case compares the whole setting string against "Deutsch" and "English". Any other
    ''' value, for example "Francais", falls through to Case Else.
    ''' </summary>
    Private Sub Sprache_Einstellen_PersDaten()
        ' Sprache der Controls ändern
        Select Case StandardEinstellungen.Sprache
            Case "Deutsch"
                grpKontaktDaten.Text = "Kontaktdaten"
                grpBankVerb.Text = "Bankverbindung"
                grpSteuerDaten.Text = "Steuerdaten"
                lblName.Text = "Name:"
                lblVorname.Text = "Vorname:"
                lblFirma.Text = "Firma:"
                lblStrasse.Text = "Straße:"
                lblPlz.Text = "PLZ:"
                lblOrt.Text = "Ort:"
                lblTelefon.Text = "Telefon:"
                lblKontoNr.Text = "Konto-Nr.:"
                lblBlz.Text = "BLZ:"
                lblKreditInst.Text = "Kreditinstitut:"
                lblSteuerNr.Text = "Steuernummer:"
                lblUstIDNr.Text = "Ust.-ID Nr.:"
                lblRegisterGericht.Text = "Registergericht:"
                lblRegisterEintr.Text = "Registereintrag:"
                cmdAbbrechen.Text = "Abbrechen"

            Case "English"
                grpKontaktDaten.Text = "Contact data"
                grpBankVerb.Text = "Bank account"
                grpSteuerDaten.Text = "Taxation data"
                lblName.Text = "Surname:"
                lblVorname.Text = "Given name:"
                lblFirma.Text = "Company:"
                lblStrasse.Text = "Street:"
                lblPlz.Text = "ZIP code:"
                lblOrt.Text = "City:"
                lblTelefon.Text = "Telephone:"
                lblKontoNr.Text = "Account-No.:"
                lblBlz.Text = "Bank ID:"
                lblKreditInst.Text = "Bank:"
                lblSteuerNr.Text = "Tax-No.:"
                lblUstIDNr.Text = "Ust.-ID No.:"
                lblRegisterGericht.Text = "Court:"
                lblRegisterEintr.Text = "Register entry:"
                cmdAbbrechen.Text = "Cancel"

            ' This branch sets the same texts as the "Deutsch" case, so an unknown language shows
            ' German captions. Any caption changed in the German case must also be changed here,
            ' or the fallback will differ from it.
            Case Else
                ' Fallback -> Deutsch
                grpKontaktDaten.Text = "Kontaktdaten"
                grpBankVerb.Text = "Bankverbindung"
                grpSteuerDaten.Text = "Steuerdaten"
                lblName.Text = "Name:"
                lblVorname.Text = "Vorname:"
                lblFirma.Text = "Firma:"
                lblStrasse.Text = "Straße:"
                lblPlz.Text = "PLZ:"
                lblOrt.Text = "Ort:"
                lblTelefon.Text = "Telefon:"
                lblKontoNr.Text = "Konto-Nr.:"
                lblBlz.Text = "BLZ:"
                lblKreditInst.Text = "Kreditinstitut:"
                lblSteuerNr.Text = "Steuernummer:"
                lblUstIDNr.Text = "Ust.-ID Nr.:"
                lblRegisterGericht.Text = "Registergericht:"
                lblRegisterEintr.Text = "Registereintrag:"
                cmdAbbrechen.Text = "Abbrechen"
        End Select
    End Sub
End Class
