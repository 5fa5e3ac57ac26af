<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionen))
        Me.tabOptionen = New System.Windows.Forms.TabControl()
        Me.tabAllgemein = New System.Windows.Forms.TabPage()
        Me.cmdAllgFormatVerw = New System.Windows.Forms.Button()
        Me.cmbAllgFormatVorl = New System.Windows.Forms.ComboBox()
        Me.lblAllgFormatVorl = New System.Windows.Forms.Label()
        Me.cmbAllgSprache = New System.Windows.Forms.ComboBox()
        Me.lblAllgSprache = New System.Windows.Forms.Label()
        Me.tabPersDaten = New System.Windows.Forms.TabPage()
        Me.cmdPersAendern = New System.Windows.Forms.Button()
        Me.grpPersSteuerDaten = New System.Windows.Forms.GroupBox()
        Me.lblPersEintr = New System.Windows.Forms.Label()
        Me.lblPersEintrWert = New System.Windows.Forms.Label()
        Me.lblPersGericht = New System.Windows.Forms.Label()
        Me.lblPersGerichtWert = New System.Windows.Forms.Label()
        Me.lblPersUstIDNrWert = New System.Windows.Forms.Label()
        Me.lblPersUstIDNr = New System.Windows.Forms.Label()
        Me.lblPersSteuerNrWert = New System.Windows.Forms.Label()
        Me.lblPersSteuerNr = New System.Windows.Forms.Label()
        Me.grpPersBankVerb = New System.Windows.Forms.GroupBox()
        Me.lblPersKreditInst = New System.Windows.Forms.Label()
        Me.lblPersKreditInstWert = New System.Windows.Forms.Label()
        Me.lblPersBlzWert = New System.Windows.Forms.Label()
        Me.lblPersBlz = New System.Windows.Forms.Label()
        Me.lblPersKtoNrWert = New System.Windows.Forms.Label()
        Me.lblPersKtoNr = New System.Windows.Forms.Label()
        Me.grpPersKontaktDaten = New System.Windows.Forms.GroupBox()
        Me.lblPersAdresseWert = New System.Windows.Forms.Label()
        Me.lblPersFirmaWert = New System.Windows.Forms.Label()
        Me.lblPersNameWert = New System.Windows.Forms.Label()
        Me.lnkPersInternetWert = New System.Windows.Forms.LinkLabel()
        Me.lnkPersEMailWert = New System.Windows.Forms.LinkLabel()
        Me.lblPersMobil = New System.Windows.Forms.Label()
        Me.lblPersTelefon = New System.Windows.Forms.Label()
        Me.lblPersFaxWert = New System.Windows.Forms.Label()
        Me.lblPersMobilWert = New System.Windows.Forms.Label()
        Me.lblPersTelefonWert = New System.Windows.Forms.Label()
        Me.lblPersInternet = New System.Windows.Forms.Label()
        Me.lblPersEMail = New System.Windows.Forms.Label()
        Me.lblPersFax = New System.Windows.Forms.Label()
        Me.lblPersAdresse = New System.Windows.Forms.Label()
        Me.lblPersFirma = New System.Windows.Forms.Label()
        Me.lblPersName = New System.Windows.Forms.Label()
        Me.tabAdressBuch = New System.Windows.Forms.TabPage()
        Me.cmdAdrVerteiler = New System.Windows.Forms.Button()
        Me.cmbAdrVerteiler = New System.Windows.Forms.ComboBox()
        Me.lblAdrVerteiler = New System.Windows.Forms.Label()
        Me.cmdAdrKategLoeschen = New System.Windows.Forms.Button()
        Me.chkAdrKategSpeichern = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.tabOptionen.SuspendLayout()
        Me.tabAllgemein.SuspendLayout()
        Me.tabPersDaten.SuspendLayout()
        Me.grpPersSteuerDaten.SuspendLayout()
        Me.grpPersBankVerb.SuspendLayout()
        Me.grpPersKontaktDaten.SuspendLayout()
        Me.tabAdressBuch.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOptionen
        '
        Me.tabOptionen.Controls.Add(Me.tabAllgemein)
        Me.tabOptionen.Controls.Add(Me.tabPersDaten)
        Me.tabOptionen.Controls.Add(Me.tabAdressBuch)
        Me.tabOptionen.Location = New System.Drawing.Point(12, 12)
        Me.tabOptionen.Name = "tabOptionen"
        Me.tabOptionen.SelectedIndex = 0
        Me.tabOptionen.Size = New System.Drawing.Size(460, 328)
        Me.tabOptionen.TabIndex = 0
        '
        'tabAllgemein
        '
        Me.tabAllgemein.Controls.Add(Me.cmdAllgFormatVerw)
        Me.tabAllgemein.Controls.Add(Me.cmbAllgFormatVorl)
        Me.tabAllgemein.Controls.Add(Me.lblAllgFormatVorl)
        Me.tabAllgemein.Controls.Add(Me.cmbAllgSprache)
        Me.tabAllgemein.Controls.Add(Me.lblAllgSprache)
        Me.tabAllgemein.Location = New System.Drawing.Point(4, 22)
        Me.tabAllgemein.Name = "tabAllgemein"
        Me.tabAllgemein.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAllgemein.Size = New System.Drawing.Size(452, 302)
        Me.tabAllgemein.TabIndex = 0
        Me.tabAllgemein.Text = "Allgemein"
        Me.tabAllgemein.UseVisualStyleBackColor = True
        '
        'cmdAllgFormatVerw
        '
        Me.cmdAllgFormatVerw.Location = New System.Drawing.Point(276, 60)
        Me.cmdAllgFormatVerw.Name = "cmdAllgFormatVerw"
        Me.cmdAllgFormatVerw.Size = New System.Drawing.Size(92, 24)
        Me.cmdAllgFormatVerw.TabIndex = 5
        Me.cmdAllgFormatVerw.Text = "Verwalten..."
        Me.cmdAllgFormatVerw.UseVisualStyleBackColor = True
        '
        'cmbAllgFormatVorl
        '
        Me.cmbAllgFormatVorl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllgFormatVorl.FormattingEnabled = True
        Me.cmbAllgFormatVorl.Location = New System.Drawing.Point(117, 60)
        Me.cmbAllgFormatVorl.Name = "cmbAllgFormatVorl"
        Me.cmbAllgFormatVorl.Size = New System.Drawing.Size(129, 21)
        Me.cmbAllgFormatVorl.TabIndex = 3
        '
        'lblAllgFormatVorl
        '
        Me.lblAllgFormatVorl.AutoSize = True
        Me.lblAllgFormatVorl.Location = New System.Drawing.Point(18, 63)
        Me.lblAllgFormatVorl.Name = "lblAllgFormatVorl"
        Me.lblAllgFormatVorl.Size = New System.Drawing.Size(83, 13)
        Me.lblAllgFormatVorl.TabIndex = 2
        Me.lblAllgFormatVorl.Text = "Formatvorlagen:"
        '
        'cmbAllgSprache
        '
        Me.cmbAllgSprache.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAllgSprache.FormattingEnabled = True
        Me.cmbAllgSprache.Location = New System.Drawing.Point(117, 20)
        Me.cmbAllgSprache.Name = "cmbAllgSprache"
        Me.cmbAllgSprache.Size = New System.Drawing.Size(129, 21)
        Me.cmbAllgSprache.TabIndex = 1
        '
        'lblAllgSprache
        '
        Me.lblAllgSprache.AutoSize = True
        Me.lblAllgSprache.Location = New System.Drawing.Point(18, 23)
        Me.lblAllgSprache.Name = "lblAllgSprache"
        Me.lblAllgSprache.Size = New System.Drawing.Size(47, 13)
        Me.lblAllgSprache.TabIndex = 0
        Me.lblAllgSprache.Text = "Sprache"
        '
        'tabPersDaten
        '
        Me.tabPersDaten.Controls.Add(Me.cmdPersAendern)
        Me.tabPersDaten.Controls.Add(Me.grpPersSteuerDaten)
        Me.tabPersDaten.Controls.Add(Me.grpPersBankVerb)
        Me.tabPersDaten.Controls.Add(Me.grpPersKontaktDaten)
        Me.tabPersDaten.Location = New System.Drawing.Point(4, 22)
        Me.tabPersDaten.Name = "tabPersDaten"
        Me.tabPersDaten.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPersDaten.Size = New System.Drawing.Size(452, 302)
        Me.tabPersDaten.TabIndex = 3
        Me.tabPersDaten.Text = "Persönliche Daten"
        Me.tabPersDaten.UseVisualStyleBackColor = True
        '
        'cmdPersAendern
        '
        Me.cmdPersAendern.Location = New System.Drawing.Point(353, 267)
        Me.cmdPersAendern.Name = "cmdPersAendern"
        Me.cmdPersAendern.Size = New System.Drawing.Size(92, 24)
        Me.cmdPersAendern.TabIndex = 27
        Me.cmdPersAendern.Text = "Ändern"
        Me.cmdPersAendern.UseVisualStyleBackColor = True
        '
        'grpPersSteuerDaten
        '
        Me.grpPersSteuerDaten.Controls.Add(Me.lblPersEintr)
        Me.grpPersSteuerDaten.Controls.Add(Me.lblPersEintrWert)
        Me.grpPersSteuerDaten.Controls.Add(Me.lblPersGericht)
        Me.grpPersSteuerDaten.Controls.Add(Me.lblPersGerichtWert)
        Me.grpPersSteuerDaten.Controls.Add(Me.lblPersUstIDNrWert)
        Me.grpPersSteuerDaten.Controls.Add(Me.lblPersUstIDNr)
        Me.grpPersSteuerDaten.Controls.Add(Me.lblPersSteuerNrWert)
        Me.grpPersSteuerDaten.Controls.Add(Me.lblPersSteuerNr)
        Me.grpPersSteuerDaten.Location = New System.Drawing.Point(219, 124)
        Me.grpPersSteuerDaten.Name = "grpPersSteuerDaten"
        Me.grpPersSteuerDaten.Size = New System.Drawing.Size(226, 137)
        Me.grpPersSteuerDaten.TabIndex = 2
        Me.grpPersSteuerDaten.TabStop = False
        Me.grpPersSteuerDaten.Text = "Steuerdaten"
        '
        'lblPersEintr
        '
        Me.lblPersEintr.AutoSize = True
        Me.lblPersEintr.Location = New System.Drawing.Point(15, 109)
        Me.lblPersEintr.Name = "lblPersEintr"
        Me.lblPersEintr.Size = New System.Drawing.Size(43, 13)
        Me.lblPersEintr.TabIndex = 39
        Me.lblPersEintr.Text = "Eintrag:"
        '
        'lblPersEintrWert
        '
        Me.lblPersEintrWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersEintrWert.Location = New System.Drawing.Point(96, 108)
        Me.lblPersEintrWert.Name = "lblPersEintrWert"
        Me.lblPersEintrWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersEintrWert.TabIndex = 38
        '
        'lblPersGericht
        '
        Me.lblPersGericht.AutoSize = True
        Me.lblPersGericht.Location = New System.Drawing.Point(15, 80)
        Me.lblPersGericht.Name = "lblPersGericht"
        Me.lblPersGericht.Size = New System.Drawing.Size(44, 13)
        Me.lblPersGericht.TabIndex = 37
        Me.lblPersGericht.Text = "Gericht:"
        '
        'lblPersGerichtWert
        '
        Me.lblPersGerichtWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersGerichtWert.Location = New System.Drawing.Point(96, 79)
        Me.lblPersGerichtWert.Name = "lblPersGerichtWert"
        Me.lblPersGerichtWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersGerichtWert.TabIndex = 36
        '
        'lblPersUstIDNrWert
        '
        Me.lblPersUstIDNrWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersUstIDNrWert.Location = New System.Drawing.Point(96, 50)
        Me.lblPersUstIDNrWert.Name = "lblPersUstIDNrWert"
        Me.lblPersUstIDNrWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersUstIDNrWert.TabIndex = 35
        '
        'lblPersUstIDNr
        '
        Me.lblPersUstIDNr.AutoSize = True
        Me.lblPersUstIDNr.Location = New System.Drawing.Point(15, 51)
        Me.lblPersUstIDNr.Name = "lblPersUstIDNr"
        Me.lblPersUstIDNr.Size = New System.Drawing.Size(60, 13)
        Me.lblPersUstIDNr.TabIndex = 34
        Me.lblPersUstIDNr.Text = "Ust.-ID Nr.:"
        '
        'lblPersSteuerNrWert
        '
        Me.lblPersSteuerNrWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersSteuerNrWert.Location = New System.Drawing.Point(96, 20)
        Me.lblPersSteuerNrWert.Name = "lblPersSteuerNrWert"
        Me.lblPersSteuerNrWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersSteuerNrWert.TabIndex = 33
        '
        'lblPersSteuerNr
        '
        Me.lblPersSteuerNr.AutoSize = True
        Me.lblPersSteuerNr.Location = New System.Drawing.Point(15, 21)
        Me.lblPersSteuerNr.Name = "lblPersSteuerNr"
        Me.lblPersSteuerNr.Size = New System.Drawing.Size(58, 13)
        Me.lblPersSteuerNr.TabIndex = 32
        Me.lblPersSteuerNr.Text = "Steuer-Nr.:"
        '
        'grpPersBankVerb
        '
        Me.grpPersBankVerb.Controls.Add(Me.lblPersKreditInst)
        Me.grpPersBankVerb.Controls.Add(Me.lblPersKreditInstWert)
        Me.grpPersBankVerb.Controls.Add(Me.lblPersBlzWert)
        Me.grpPersBankVerb.Controls.Add(Me.lblPersBlz)
        Me.grpPersBankVerb.Controls.Add(Me.lblPersKtoNrWert)
        Me.grpPersBankVerb.Controls.Add(Me.lblPersKtoNr)
        Me.grpPersBankVerb.Location = New System.Drawing.Point(219, 11)
        Me.grpPersBankVerb.Name = "grpPersBankVerb"
        Me.grpPersBankVerb.Size = New System.Drawing.Size(227, 108)
        Me.grpPersBankVerb.TabIndex = 1
        Me.grpPersBankVerb.TabStop = False
        Me.grpPersBankVerb.Text = "Bankverbindung"
        '
        'lblPersKreditInst
        '
        Me.lblPersKreditInst.AutoSize = True
        Me.lblPersKreditInst.Location = New System.Drawing.Point(16, 80)
        Me.lblPersKreditInst.Name = "lblPersKreditInst"
        Me.lblPersKreditInst.Size = New System.Drawing.Size(67, 13)
        Me.lblPersKreditInst.TabIndex = 31
        Me.lblPersKreditInst.Text = "Kreditinstitut:"
        '
        'lblPersKreditInstWert
        '
        Me.lblPersKreditInstWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersKreditInstWert.Location = New System.Drawing.Point(97, 79)
        Me.lblPersKreditInstWert.Name = "lblPersKreditInstWert"
        Me.lblPersKreditInstWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersKreditInstWert.TabIndex = 30
        '
        'lblPersBlzWert
        '
        Me.lblPersBlzWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersBlzWert.Location = New System.Drawing.Point(97, 50)
        Me.lblPersBlzWert.Name = "lblPersBlzWert"
        Me.lblPersBlzWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersBlzWert.TabIndex = 29
        '
        'lblPersBlz
        '
        Me.lblPersBlz.AutoSize = True
        Me.lblPersBlz.Location = New System.Drawing.Point(16, 51)
        Me.lblPersBlz.Name = "lblPersBlz"
        Me.lblPersBlz.Size = New System.Drawing.Size(30, 13)
        Me.lblPersBlz.TabIndex = 28
        Me.lblPersBlz.Text = "BLZ:"
        '
        'lblPersKtoNrWert
        '
        Me.lblPersKtoNrWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersKtoNrWert.Location = New System.Drawing.Point(97, 20)
        Me.lblPersKtoNrWert.Name = "lblPersKtoNrWert"
        Me.lblPersKtoNrWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersKtoNrWert.TabIndex = 27
        '
        'lblPersKtoNr
        '
        Me.lblPersKtoNr.AutoSize = True
        Me.lblPersKtoNr.Location = New System.Drawing.Point(16, 21)
        Me.lblPersKtoNr.Name = "lblPersKtoNr"
        Me.lblPersKtoNr.Size = New System.Drawing.Size(55, 13)
        Me.lblPersKtoNr.TabIndex = 26
        Me.lblPersKtoNr.Text = "Konto-Nr.:"
        '
        'grpPersKontaktDaten
        '
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersAdresseWert)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersFirmaWert)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersNameWert)
        Me.grpPersKontaktDaten.Controls.Add(Me.lnkPersInternetWert)
        Me.grpPersKontaktDaten.Controls.Add(Me.lnkPersEMailWert)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersMobil)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersTelefon)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersFaxWert)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersMobilWert)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersTelefonWert)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersInternet)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersEMail)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersFax)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersAdresse)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersFirma)
        Me.grpPersKontaktDaten.Controls.Add(Me.lblPersName)
        Me.grpPersKontaktDaten.Location = New System.Drawing.Point(6, 11)
        Me.grpPersKontaktDaten.Name = "grpPersKontaktDaten"
        Me.grpPersKontaktDaten.Size = New System.Drawing.Size(207, 280)
        Me.grpPersKontaktDaten.TabIndex = 0
        Me.grpPersKontaktDaten.TabStop = False
        Me.grpPersKontaktDaten.Text = "Kontaktdaten"
        '
        'lblPersAdresseWert
        '
        Me.lblPersAdresseWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersAdresseWert.Location = New System.Drawing.Point(76, 77)
        Me.lblPersAdresseWert.Name = "lblPersAdresseWert"
        Me.lblPersAdresseWert.Size = New System.Drawing.Size(115, 50)
        Me.lblPersAdresseWert.TabIndex = 41
        '
        'lblPersFirmaWert
        '
        Me.lblPersFirmaWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersFirmaWert.Location = New System.Drawing.Point(76, 48)
        Me.lblPersFirmaWert.Name = "lblPersFirmaWert"
        Me.lblPersFirmaWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersFirmaWert.TabIndex = 40
        '
        'lblPersNameWert
        '
        Me.lblPersNameWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersNameWert.Location = New System.Drawing.Point(76, 19)
        Me.lblPersNameWert.Name = "lblPersNameWert"
        Me.lblPersNameWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersNameWert.TabIndex = 39
        '
        'lnkPersInternetWert
        '
        Me.lnkPersInternetWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lnkPersInternetWert.Location = New System.Drawing.Point(76, 253)
        Me.lnkPersInternetWert.Name = "lnkPersInternetWert"
        Me.lnkPersInternetWert.Size = New System.Drawing.Size(115, 19)
        Me.lnkPersInternetWert.TabIndex = 38
        '
        'lnkPersEMailWert
        '
        Me.lnkPersEMailWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lnkPersEMailWert.Location = New System.Drawing.Point(76, 224)
        Me.lnkPersEMailWert.Name = "lnkPersEMailWert"
        Me.lnkPersEMailWert.Size = New System.Drawing.Size(115, 19)
        Me.lnkPersEMailWert.TabIndex = 37
        '
        'lblPersMobil
        '
        Me.lblPersMobil.AutoSize = True
        Me.lblPersMobil.Location = New System.Drawing.Point(9, 167)
        Me.lblPersMobil.Name = "lblPersMobil"
        Me.lblPersMobil.Size = New System.Drawing.Size(35, 13)
        Me.lblPersMobil.TabIndex = 30
        Me.lblPersMobil.Text = "Mobil:"
        '
        'lblPersTelefon
        '
        Me.lblPersTelefon.AutoSize = True
        Me.lblPersTelefon.Location = New System.Drawing.Point(9, 138)
        Me.lblPersTelefon.Name = "lblPersTelefon"
        Me.lblPersTelefon.Size = New System.Drawing.Size(46, 13)
        Me.lblPersTelefon.TabIndex = 29
        Me.lblPersTelefon.Text = "Telefon:"
        '
        'lblPersFaxWert
        '
        Me.lblPersFaxWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersFaxWert.Location = New System.Drawing.Point(76, 195)
        Me.lblPersFaxWert.Name = "lblPersFaxWert"
        Me.lblPersFaxWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersFaxWert.TabIndex = 36
        '
        'lblPersMobilWert
        '
        Me.lblPersMobilWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersMobilWert.Location = New System.Drawing.Point(76, 166)
        Me.lblPersMobilWert.Name = "lblPersMobilWert"
        Me.lblPersMobilWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersMobilWert.TabIndex = 35
        '
        'lblPersTelefonWert
        '
        Me.lblPersTelefonWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPersTelefonWert.Location = New System.Drawing.Point(76, 137)
        Me.lblPersTelefonWert.Name = "lblPersTelefonWert"
        Me.lblPersTelefonWert.Size = New System.Drawing.Size(115, 19)
        Me.lblPersTelefonWert.TabIndex = 34
        '
        'lblPersInternet
        '
        Me.lblPersInternet.AutoSize = True
        Me.lblPersInternet.Location = New System.Drawing.Point(9, 256)
        Me.lblPersInternet.Name = "lblPersInternet"
        Me.lblPersInternet.Size = New System.Drawing.Size(46, 13)
        Me.lblPersInternet.TabIndex = 33
        Me.lblPersInternet.Text = "Internet:"
        '
        'lblPersEMail
        '
        Me.lblPersEMail.AutoSize = True
        Me.lblPersEMail.Location = New System.Drawing.Point(9, 225)
        Me.lblPersEMail.Name = "lblPersEMail"
        Me.lblPersEMail.Size = New System.Drawing.Size(39, 13)
        Me.lblPersEMail.TabIndex = 32
        Me.lblPersEMail.Text = "E-Mail:"
        '
        'lblPersFax
        '
        Me.lblPersFax.AutoSize = True
        Me.lblPersFax.Location = New System.Drawing.Point(9, 196)
        Me.lblPersFax.Name = "lblPersFax"
        Me.lblPersFax.Size = New System.Drawing.Size(27, 13)
        Me.lblPersFax.TabIndex = 31
        Me.lblPersFax.Text = "Fax:"
        '
        'lblPersAdresse
        '
        Me.lblPersAdresse.AutoSize = True
        Me.lblPersAdresse.Location = New System.Drawing.Point(10, 82)
        Me.lblPersAdresse.Name = "lblPersAdresse"
        Me.lblPersAdresse.Size = New System.Drawing.Size(48, 13)
        Me.lblPersAdresse.TabIndex = 8
        Me.lblPersAdresse.Text = "Adresse:"
        '
        'lblPersFirma
        '
        Me.lblPersFirma.AutoSize = True
        Me.lblPersFirma.Location = New System.Drawing.Point(10, 50)
        Me.lblPersFirma.Name = "lblPersFirma"
        Me.lblPersFirma.Size = New System.Drawing.Size(35, 13)
        Me.lblPersFirma.TabIndex = 7
        Me.lblPersFirma.Text = "Firma:"
        '
        'lblPersName
        '
        Me.lblPersName.AutoSize = True
        Me.lblPersName.Location = New System.Drawing.Point(10, 20)
        Me.lblPersName.Name = "lblPersName"
        Me.lblPersName.Size = New System.Drawing.Size(38, 13)
        Me.lblPersName.TabIndex = 5
        Me.lblPersName.Text = "Name:"
        '
        'tabAdressBuch
        '
        Me.tabAdressBuch.Controls.Add(Me.cmdAdrVerteiler)
        Me.tabAdressBuch.Controls.Add(Me.cmbAdrVerteiler)
        Me.tabAdressBuch.Controls.Add(Me.lblAdrVerteiler)
        Me.tabAdressBuch.Controls.Add(Me.cmdAdrKategLoeschen)
        Me.tabAdressBuch.Controls.Add(Me.chkAdrKategSpeichern)
        Me.tabAdressBuch.Location = New System.Drawing.Point(4, 22)
        Me.tabAdressBuch.Name = "tabAdressBuch"
        Me.tabAdressBuch.Size = New System.Drawing.Size(452, 302)
        Me.tabAdressBuch.TabIndex = 1
        Me.tabAdressBuch.Text = "Adressbuch"
        Me.tabAdressBuch.UseVisualStyleBackColor = True
        '
        'cmdAdrVerteiler
        '
        Me.cmdAdrVerteiler.Location = New System.Drawing.Point(236, 78)
        Me.cmdAdrVerteiler.Name = "cmdAdrVerteiler"
        Me.cmdAdrVerteiler.Size = New System.Drawing.Size(92, 24)
        Me.cmdAdrVerteiler.TabIndex = 4
        Me.cmdAdrVerteiler.Text = "Verwalten..."
        Me.cmdAdrVerteiler.UseVisualStyleBackColor = True
        '
        'cmbAdrVerteiler
        '
        Me.cmbAdrVerteiler.FormattingEnabled = True
        Me.cmbAdrVerteiler.Location = New System.Drawing.Point(75, 78)
        Me.cmbAdrVerteiler.Name = "cmbAdrVerteiler"
        Me.cmbAdrVerteiler.Size = New System.Drawing.Size(135, 21)
        Me.cmbAdrVerteiler.TabIndex = 3
        '
        'lblAdrVerteiler
        '
        Me.lblAdrVerteiler.AutoSize = True
        Me.lblAdrVerteiler.Location = New System.Drawing.Point(21, 81)
        Me.lblAdrVerteiler.Name = "lblAdrVerteiler"
        Me.lblAdrVerteiler.Size = New System.Drawing.Size(48, 13)
        Me.lblAdrVerteiler.TabIndex = 2
        Me.lblAdrVerteiler.Text = "Verteiler:"
        '
        'cmdAdrKategLoeschen
        '
        Me.cmdAdrKategLoeschen.Location = New System.Drawing.Point(236, 22)
        Me.cmdAdrKategLoeschen.Name = "cmdAdrKategLoeschen"
        Me.cmdAdrKategLoeschen.Size = New System.Drawing.Size(92, 24)
        Me.cmdAdrKategLoeschen.TabIndex = 1
        Me.cmdAdrKategLoeschen.Text = "Historie löschen"
        Me.cmdAdrKategLoeschen.UseVisualStyleBackColor = True
        '
        'chkAdrKategSpeichern
        '
        Me.chkAdrKategSpeichern.AutoSize = True
        Me.chkAdrKategSpeichern.Location = New System.Drawing.Point(24, 27)
        Me.chkAdrKategSpeichern.Name = "chkAdrKategSpeichern"
        Me.chkAdrKategSpeichern.Size = New System.Drawing.Size(186, 17)
        Me.chkAdrKategSpeichern.TabIndex = 0
        Me.chkAdrKategSpeichern.Text = "Kategorien automatisch speichern"
        Me.chkAdrKategSpeichern.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(384, 346)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(87, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(292, 346)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(86, 25)
        Me.cmdAbbrechen.TabIndex = 2
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'frmOptionen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 379)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.tabOptionen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOptionen"
        Me.Text = "Optionen"
        Me.tabOptionen.ResumeLayout(False)
        Me.tabAllgemein.ResumeLayout(False)
        Me.tabAllgemein.PerformLayout()
        Me.tabPersDaten.ResumeLayout(False)
        Me.grpPersSteuerDaten.ResumeLayout(False)
        Me.grpPersSteuerDaten.PerformLayout()
        Me.grpPersBankVerb.ResumeLayout(False)
        Me.grpPersBankVerb.PerformLayout()
        Me.grpPersKontaktDaten.ResumeLayout(False)
        Me.grpPersKontaktDaten.PerformLayout()
        Me.tabAdressBuch.ResumeLayout(False)
        Me.tabAdressBuch.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabOptionen As System.Windows.Forms.TabControl
    Friend WithEvents tabAllgemein As System.Windows.Forms.TabPage
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmbAllgSprache As System.Windows.Forms.ComboBox
    Friend WithEvents lblAllgSprache As System.Windows.Forms.Label
    Friend WithEvents tabAdressBuch As System.Windows.Forms.TabPage
    Friend WithEvents chkAdrKategSpeichern As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAdrKategLoeschen As System.Windows.Forms.Button
    Friend WithEvents lblAdrVerteiler As System.Windows.Forms.Label
    Friend WithEvents cmdAdrVerteiler As System.Windows.Forms.Button
    Friend WithEvents cmbAdrVerteiler As System.Windows.Forms.ComboBox
    Friend WithEvents tabPersDaten As System.Windows.Forms.TabPage
    Friend WithEvents grpPersSteuerDaten As System.Windows.Forms.GroupBox
    Friend WithEvents grpPersBankVerb As System.Windows.Forms.GroupBox
    Friend WithEvents grpPersKontaktDaten As System.Windows.Forms.GroupBox
    Friend WithEvents lblPersAdresse As System.Windows.Forms.Label
    Friend WithEvents lblPersFirma As System.Windows.Forms.Label
    Friend WithEvents lblPersName As System.Windows.Forms.Label
    Friend WithEvents cmdPersAendern As System.Windows.Forms.Button
    Friend WithEvents lblPersKreditInst As System.Windows.Forms.Label
    Friend WithEvents lblPersKreditInstWert As System.Windows.Forms.Label
    Friend WithEvents lblPersBlzWert As System.Windows.Forms.Label
    Friend WithEvents lblPersBlz As System.Windows.Forms.Label
    Friend WithEvents lblPersKtoNrWert As System.Windows.Forms.Label
    Friend WithEvents lblPersKtoNr As System.Windows.Forms.Label
    Friend WithEvents lblPersAdresseWert As System.Windows.Forms.Label
    Friend WithEvents lblPersFirmaWert As System.Windows.Forms.Label
    Friend WithEvents lblPersNameWert As System.Windows.Forms.Label
    Friend WithEvents lnkPersInternetWert As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkPersEMailWert As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPersMobil As System.Windows.Forms.Label
    Friend WithEvents lblPersTelefon As System.Windows.Forms.Label
    Friend WithEvents lblPersFaxWert As System.Windows.Forms.Label
    Friend WithEvents lblPersMobilWert As System.Windows.Forms.Label
    Friend WithEvents lblPersTelefonWert As System.Windows.Forms.Label
    Friend WithEvents lblPersInternet As System.Windows.Forms.Label
    Friend WithEvents lblPersEMail As System.Windows.Forms.Label
    Friend WithEvents lblPersFax As System.Windows.Forms.Label
    Friend WithEvents lblPersEintr As System.Windows.Forms.Label
    Friend WithEvents lblPersEintrWert As System.Windows.Forms.Label
    Friend WithEvents lblPersGericht As System.Windows.Forms.Label
    Friend WithEvents lblPersGerichtWert As System.Windows.Forms.Label
    Friend WithEvents lblPersUstIDNrWert As System.Windows.Forms.Label
    Friend WithEvents lblPersUstIDNr As System.Windows.Forms.Label
    Friend WithEvents lblPersSteuerNrWert As System.Windows.Forms.Label
    Friend WithEvents lblPersSteuerNr As System.Windows.Forms.Label
    Friend WithEvents cmbAllgFormatVorl As System.Windows.Forms.ComboBox
    Friend WithEvents lblAllgFormatVorl As System.Windows.Forms.Label
    Friend WithEvents cmdAllgFormatVerw As System.Windows.Forms.Button
End Class
