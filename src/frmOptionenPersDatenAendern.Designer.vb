<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionenPersDatenAendern
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionenPersDatenAendern))
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.grpKontaktDaten = New System.Windows.Forms.GroupBox
        Me.lblOrt = New System.Windows.Forms.Label
        Me.txtOrt = New System.Windows.Forms.TextBox
        Me.txtPlz = New System.Windows.Forms.TextBox
        Me.lblPlz = New System.Windows.Forms.Label
        Me.txtInternet = New System.Windows.Forms.TextBox
        Me.lblInternet = New System.Windows.Forms.Label
        Me.txtEMail = New System.Windows.Forms.TextBox
        Me.lblEMail = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.txtMobil = New System.Windows.Forms.TextBox
        Me.txtTelefon = New System.Windows.Forms.TextBox
        Me.lblMobil = New System.Windows.Forms.Label
        Me.lblTelefon = New System.Windows.Forms.Label
        Me.txtStrasse = New System.Windows.Forms.TextBox
        Me.lblStrasse = New System.Windows.Forms.Label
        Me.txtFirma = New System.Windows.Forms.TextBox
        Me.lblFirma = New System.Windows.Forms.Label
        Me.txtVorname = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblVorname = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.grpBankVerb = New System.Windows.Forms.GroupBox
        Me.txtKreditInst = New System.Windows.Forms.TextBox
        Me.lblKreditInst = New System.Windows.Forms.Label
        Me.txtBlz = New System.Windows.Forms.TextBox
        Me.txtKontoNr = New System.Windows.Forms.TextBox
        Me.lblBlz = New System.Windows.Forms.Label
        Me.lblKontoNr = New System.Windows.Forms.Label
        Me.grpSteuerDaten = New System.Windows.Forms.GroupBox
        Me.txtRegisterEintr = New System.Windows.Forms.TextBox
        Me.lblRegisterEintr = New System.Windows.Forms.Label
        Me.txtRegisterGericht = New System.Windows.Forms.TextBox
        Me.lblRegisterGericht = New System.Windows.Forms.Label
        Me.txtUstIDNr = New System.Windows.Forms.TextBox
        Me.txtSteuerNr = New System.Windows.Forms.TextBox
        Me.lblUstIDNr = New System.Windows.Forms.Label
        Me.lblSteuerNr = New System.Windows.Forms.Label
        Me.grpKontaktDaten.SuspendLayout()
        Me.grpBankVerb.SuspendLayout()
        Me.grpSteuerDaten.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(424, 382)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 18
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(337, 382)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(81, 25)
        Me.cmdAbbrechen.TabIndex = 19
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'grpKontaktDaten
        '
        Me.grpKontaktDaten.Controls.Add(Me.lblOrt)
        Me.grpKontaktDaten.Controls.Add(Me.txtOrt)
        Me.grpKontaktDaten.Controls.Add(Me.txtPlz)
        Me.grpKontaktDaten.Controls.Add(Me.lblPlz)
        Me.grpKontaktDaten.Controls.Add(Me.txtInternet)
        Me.grpKontaktDaten.Controls.Add(Me.lblInternet)
        Me.grpKontaktDaten.Controls.Add(Me.txtEMail)
        Me.grpKontaktDaten.Controls.Add(Me.lblEMail)
        Me.grpKontaktDaten.Controls.Add(Me.txtFax)
        Me.grpKontaktDaten.Controls.Add(Me.lblFax)
        Me.grpKontaktDaten.Controls.Add(Me.txtMobil)
        Me.grpKontaktDaten.Controls.Add(Me.txtTelefon)
        Me.grpKontaktDaten.Controls.Add(Me.lblMobil)
        Me.grpKontaktDaten.Controls.Add(Me.lblTelefon)
        Me.grpKontaktDaten.Controls.Add(Me.txtStrasse)
        Me.grpKontaktDaten.Controls.Add(Me.lblStrasse)
        Me.grpKontaktDaten.Controls.Add(Me.txtFirma)
        Me.grpKontaktDaten.Controls.Add(Me.lblFirma)
        Me.grpKontaktDaten.Controls.Add(Me.txtVorname)
        Me.grpKontaktDaten.Controls.Add(Me.txtName)
        Me.grpKontaktDaten.Controls.Add(Me.lblVorname)
        Me.grpKontaktDaten.Controls.Add(Me.lblName)
        Me.grpKontaktDaten.Location = New System.Drawing.Point(12, 22)
        Me.grpKontaktDaten.Name = "grpKontaktDaten"
        Me.grpKontaktDaten.Size = New System.Drawing.Size(233, 385)
        Me.grpKontaktDaten.TabIndex = 27
        Me.grpKontaktDaten.TabStop = False
        Me.grpKontaktDaten.Text = "Kontaktdaten"
        '
        'lblOrt
        '
        Me.lblOrt.AutoSize = True
        Me.lblOrt.Location = New System.Drawing.Point(12, 188)
        Me.lblOrt.Name = "lblOrt"
        Me.lblOrt.Size = New System.Drawing.Size(24, 13)
        Me.lblOrt.TabIndex = 48
        Me.lblOrt.Text = "Ort:"
        '
        'txtOrt
        '
        Me.txtOrt.Location = New System.Drawing.Point(93, 186)
        Me.txtOrt.Multiline = True
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.Size = New System.Drawing.Size(124, 19)
        Me.txtOrt.TabIndex = 5
        '
        'txtPlz
        '
        Me.txtPlz.Location = New System.Drawing.Point(93, 154)
        Me.txtPlz.Multiline = True
        Me.txtPlz.Name = "txtPlz"
        Me.txtPlz.Size = New System.Drawing.Size(124, 19)
        Me.txtPlz.TabIndex = 4
        '
        'lblPlz
        '
        Me.lblPlz.AutoSize = True
        Me.lblPlz.Location = New System.Drawing.Point(12, 156)
        Me.lblPlz.Name = "lblPlz"
        Me.lblPlz.Size = New System.Drawing.Size(30, 13)
        Me.lblPlz.TabIndex = 45
        Me.lblPlz.Text = "PLZ:"
        '
        'txtInternet
        '
        Me.txtInternet.Location = New System.Drawing.Point(93, 350)
        Me.txtInternet.Name = "txtInternet"
        Me.txtInternet.Size = New System.Drawing.Size(124, 20)
        Me.txtInternet.TabIndex = 10
        '
        'lblInternet
        '
        Me.lblInternet.AutoSize = True
        Me.lblInternet.Location = New System.Drawing.Point(12, 353)
        Me.lblInternet.Name = "lblInternet"
        Me.lblInternet.Size = New System.Drawing.Size(46, 13)
        Me.lblInternet.TabIndex = 44
        Me.lblInternet.Text = "Internet:"
        '
        'txtEMail
        '
        Me.txtEMail.Location = New System.Drawing.Point(93, 317)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(124, 20)
        Me.txtEMail.TabIndex = 9
        '
        'lblEMail
        '
        Me.lblEMail.AutoSize = True
        Me.lblEMail.Location = New System.Drawing.Point(12, 320)
        Me.lblEMail.Name = "lblEMail"
        Me.lblEMail.Size = New System.Drawing.Size(39, 13)
        Me.lblEMail.TabIndex = 43
        Me.lblEMail.Text = "E-Mail:"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(93, 284)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(124, 20)
        Me.txtFax.TabIndex = 8
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(12, 287)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(27, 13)
        Me.lblFax.TabIndex = 42
        Me.lblFax.Text = "Fax:"
        '
        'txtMobil
        '
        Me.txtMobil.Location = New System.Drawing.Point(93, 251)
        Me.txtMobil.Name = "txtMobil"
        Me.txtMobil.Size = New System.Drawing.Size(124, 20)
        Me.txtMobil.TabIndex = 7
        '
        'txtTelefon
        '
        Me.txtTelefon.Location = New System.Drawing.Point(93, 218)
        Me.txtTelefon.Name = "txtTelefon"
        Me.txtTelefon.Size = New System.Drawing.Size(124, 20)
        Me.txtTelefon.TabIndex = 6
        '
        'lblMobil
        '
        Me.lblMobil.AutoSize = True
        Me.lblMobil.Location = New System.Drawing.Point(12, 254)
        Me.lblMobil.Name = "lblMobil"
        Me.lblMobil.Size = New System.Drawing.Size(35, 13)
        Me.lblMobil.TabIndex = 41
        Me.lblMobil.Text = "Mobil:"
        '
        'lblTelefon
        '
        Me.lblTelefon.AutoSize = True
        Me.lblTelefon.Location = New System.Drawing.Point(12, 221)
        Me.lblTelefon.Name = "lblTelefon"
        Me.lblTelefon.Size = New System.Drawing.Size(46, 13)
        Me.lblTelefon.TabIndex = 40
        Me.lblTelefon.Text = "Telefon:"
        '
        'txtStrasse
        '
        Me.txtStrasse.Location = New System.Drawing.Point(93, 122)
        Me.txtStrasse.Multiline = True
        Me.txtStrasse.Name = "txtStrasse"
        Me.txtStrasse.Size = New System.Drawing.Size(124, 19)
        Me.txtStrasse.TabIndex = 3
        '
        'lblStrasse
        '
        Me.lblStrasse.AutoSize = True
        Me.lblStrasse.Location = New System.Drawing.Point(12, 124)
        Me.lblStrasse.Name = "lblStrasse"
        Me.lblStrasse.Size = New System.Drawing.Size(41, 13)
        Me.lblStrasse.TabIndex = 34
        Me.lblStrasse.Text = "Straße:"
        '
        'txtFirma
        '
        Me.txtFirma.Location = New System.Drawing.Point(93, 89)
        Me.txtFirma.Name = "txtFirma"
        Me.txtFirma.Size = New System.Drawing.Size(124, 20)
        Me.txtFirma.TabIndex = 2
        '
        'lblFirma
        '
        Me.lblFirma.AutoSize = True
        Me.lblFirma.Location = New System.Drawing.Point(12, 92)
        Me.lblFirma.Name = "lblFirma"
        Me.lblFirma.Size = New System.Drawing.Size(35, 13)
        Me.lblFirma.TabIndex = 33
        Me.lblFirma.Text = "Firma:"
        '
        'txtVorname
        '
        Me.txtVorname.Location = New System.Drawing.Point(93, 56)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(124, 20)
        Me.txtVorname.TabIndex = 1
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(93, 23)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(124, 20)
        Me.txtName.TabIndex = 0
        '
        'lblVorname
        '
        Me.lblVorname.AutoSize = True
        Me.lblVorname.Location = New System.Drawing.Point(12, 59)
        Me.lblVorname.Name = "lblVorname"
        Me.lblVorname.Size = New System.Drawing.Size(52, 13)
        Me.lblVorname.TabIndex = 30
        Me.lblVorname.Text = "Vorname:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 26)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 28
        Me.lblName.Text = "Name:"
        '
        'grpBankVerb
        '
        Me.grpBankVerb.Controls.Add(Me.txtKreditInst)
        Me.grpBankVerb.Controls.Add(Me.lblKreditInst)
        Me.grpBankVerb.Controls.Add(Me.txtBlz)
        Me.grpBankVerb.Controls.Add(Me.txtKontoNr)
        Me.grpBankVerb.Controls.Add(Me.lblBlz)
        Me.grpBankVerb.Controls.Add(Me.lblKontoNr)
        Me.grpBankVerb.Location = New System.Drawing.Point(257, 22)
        Me.grpBankVerb.Name = "grpBankVerb"
        Me.grpBankVerb.Size = New System.Drawing.Size(248, 141)
        Me.grpBankVerb.TabIndex = 28
        Me.grpBankVerb.TabStop = False
        Me.grpBankVerb.Text = "Bankverbindung"
        '
        'txtKreditInst
        '
        Me.txtKreditInst.Location = New System.Drawing.Point(108, 89)
        Me.txtKreditInst.Name = "txtKreditInst"
        Me.txtKreditInst.Size = New System.Drawing.Size(124, 20)
        Me.txtKreditInst.TabIndex = 13
        '
        'lblKreditInst
        '
        Me.lblKreditInst.AutoSize = True
        Me.lblKreditInst.Location = New System.Drawing.Point(13, 92)
        Me.lblKreditInst.Name = "lblKreditInst"
        Me.lblKreditInst.Size = New System.Drawing.Size(67, 13)
        Me.lblKreditInst.TabIndex = 18
        Me.lblKreditInst.Text = "Kreditinstitut:"
        '
        'txtBlz
        '
        Me.txtBlz.Location = New System.Drawing.Point(108, 56)
        Me.txtBlz.Name = "txtBlz"
        Me.txtBlz.Size = New System.Drawing.Size(124, 20)
        Me.txtBlz.TabIndex = 12
        '
        'txtKontoNr
        '
        Me.txtKontoNr.Location = New System.Drawing.Point(108, 23)
        Me.txtKontoNr.Name = "txtKontoNr"
        Me.txtKontoNr.Size = New System.Drawing.Size(124, 20)
        Me.txtKontoNr.TabIndex = 11
        '
        'lblBlz
        '
        Me.lblBlz.AutoSize = True
        Me.lblBlz.Location = New System.Drawing.Point(13, 59)
        Me.lblBlz.Name = "lblBlz"
        Me.lblBlz.Size = New System.Drawing.Size(30, 13)
        Me.lblBlz.TabIndex = 17
        Me.lblBlz.Text = "BLZ:"
        '
        'lblKontoNr
        '
        Me.lblKontoNr.AutoSize = True
        Me.lblKontoNr.Location = New System.Drawing.Point(13, 26)
        Me.lblKontoNr.Name = "lblKontoNr"
        Me.lblKontoNr.Size = New System.Drawing.Size(55, 13)
        Me.lblKontoNr.TabIndex = 16
        Me.lblKontoNr.Text = "Konto-Nr.:"
        '
        'grpSteuerDaten
        '
        Me.grpSteuerDaten.Controls.Add(Me.txtRegisterEintr)
        Me.grpSteuerDaten.Controls.Add(Me.lblRegisterEintr)
        Me.grpSteuerDaten.Controls.Add(Me.txtRegisterGericht)
        Me.grpSteuerDaten.Controls.Add(Me.lblRegisterGericht)
        Me.grpSteuerDaten.Controls.Add(Me.txtUstIDNr)
        Me.grpSteuerDaten.Controls.Add(Me.txtSteuerNr)
        Me.grpSteuerDaten.Controls.Add(Me.lblUstIDNr)
        Me.grpSteuerDaten.Controls.Add(Me.lblSteuerNr)
        Me.grpSteuerDaten.Location = New System.Drawing.Point(257, 185)
        Me.grpSteuerDaten.Name = "grpSteuerDaten"
        Me.grpSteuerDaten.Size = New System.Drawing.Size(248, 155)
        Me.grpSteuerDaten.TabIndex = 29
        Me.grpSteuerDaten.TabStop = False
        Me.grpSteuerDaten.Text = "Steuerdaten"
        '
        'txtRegisterEintr
        '
        Me.txtRegisterEintr.Location = New System.Drawing.Point(108, 121)
        Me.txtRegisterEintr.Name = "txtRegisterEintr"
        Me.txtRegisterEintr.Size = New System.Drawing.Size(124, 20)
        Me.txtRegisterEintr.TabIndex = 17
        '
        'lblRegisterEintr
        '
        Me.lblRegisterEintr.AutoSize = True
        Me.lblRegisterEintr.Location = New System.Drawing.Point(13, 124)
        Me.lblRegisterEintr.Name = "lblRegisterEintr"
        Me.lblRegisterEintr.Size = New System.Drawing.Size(81, 13)
        Me.lblRegisterEintr.TabIndex = 19
        Me.lblRegisterEintr.Text = "Registereintrag:"
        '
        'txtRegisterGericht
        '
        Me.txtRegisterGericht.Location = New System.Drawing.Point(108, 89)
        Me.txtRegisterGericht.Name = "txtRegisterGericht"
        Me.txtRegisterGericht.Size = New System.Drawing.Size(124, 20)
        Me.txtRegisterGericht.TabIndex = 16
        '
        'lblRegisterGericht
        '
        Me.lblRegisterGericht.AutoSize = True
        Me.lblRegisterGericht.Location = New System.Drawing.Point(13, 92)
        Me.lblRegisterGericht.Name = "lblRegisterGericht"
        Me.lblRegisterGericht.Size = New System.Drawing.Size(81, 13)
        Me.lblRegisterGericht.TabIndex = 18
        Me.lblRegisterGericht.Text = "Registergericht:"
        '
        'txtUstIDNr
        '
        Me.txtUstIDNr.Location = New System.Drawing.Point(108, 56)
        Me.txtUstIDNr.Name = "txtUstIDNr"
        Me.txtUstIDNr.Size = New System.Drawing.Size(124, 20)
        Me.txtUstIDNr.TabIndex = 15
        '
        'txtSteuerNr
        '
        Me.txtSteuerNr.Location = New System.Drawing.Point(108, 23)
        Me.txtSteuerNr.Name = "txtSteuerNr"
        Me.txtSteuerNr.Size = New System.Drawing.Size(124, 20)
        Me.txtSteuerNr.TabIndex = 14
        '
        'lblUstIDNr
        '
        Me.lblUstIDNr.AutoSize = True
        Me.lblUstIDNr.Location = New System.Drawing.Point(13, 59)
        Me.lblUstIDNr.Name = "lblUstIDNr"
        Me.lblUstIDNr.Size = New System.Drawing.Size(63, 13)
        Me.lblUstIDNr.TabIndex = 17
        Me.lblUstIDNr.Text = "Ust.-ID. Nr.:"
        '
        'lblSteuerNr
        '
        Me.lblSteuerNr.AutoSize = True
        Me.lblSteuerNr.Location = New System.Drawing.Point(13, 26)
        Me.lblSteuerNr.Name = "lblSteuerNr"
        Me.lblSteuerNr.Size = New System.Drawing.Size(58, 13)
        Me.lblSteuerNr.TabIndex = 16
        Me.lblSteuerNr.Text = "Steuer-Nr.:"
        '
        'frmOptionenPersDatenAendern
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 417)
        Me.Controls.Add(Me.grpSteuerDaten)
        Me.Controls.Add(Me.grpBankVerb)
        Me.Controls.Add(Me.grpKontaktDaten)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOptionenPersDatenAendern"
        Me.Text = "Persönliche Daten..."
        Me.grpKontaktDaten.ResumeLayout(False)
        Me.grpKontaktDaten.PerformLayout()
        Me.grpBankVerb.ResumeLayout(False)
        Me.grpBankVerb.PerformLayout()
        Me.grpSteuerDaten.ResumeLayout(False)
        Me.grpSteuerDaten.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents grpKontaktDaten As System.Windows.Forms.GroupBox
    Friend WithEvents lblOrt As System.Windows.Forms.Label
    Friend WithEvents txtOrt As System.Windows.Forms.TextBox
    Friend WithEvents txtPlz As System.Windows.Forms.TextBox
    Friend WithEvents lblPlz As System.Windows.Forms.Label
    Friend WithEvents txtInternet As System.Windows.Forms.TextBox
    Friend WithEvents lblInternet As System.Windows.Forms.Label
    Friend WithEvents txtEMail As System.Windows.Forms.TextBox
    Friend WithEvents lblEMail As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtMobil As System.Windows.Forms.TextBox
    Friend WithEvents txtTelefon As System.Windows.Forms.TextBox
    Friend WithEvents lblMobil As System.Windows.Forms.Label
    Friend WithEvents lblTelefon As System.Windows.Forms.Label
    Friend WithEvents txtStrasse As System.Windows.Forms.TextBox
    Friend WithEvents lblStrasse As System.Windows.Forms.Label
    Friend WithEvents txtFirma As System.Windows.Forms.TextBox
    Friend WithEvents lblFirma As System.Windows.Forms.Label
    Friend WithEvents txtVorname As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblVorname As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents grpBankVerb As System.Windows.Forms.GroupBox
    Friend WithEvents txtKreditInst As System.Windows.Forms.TextBox
    Friend WithEvents lblKreditInst As System.Windows.Forms.Label
    Friend WithEvents txtBlz As System.Windows.Forms.TextBox
    Friend WithEvents txtKontoNr As System.Windows.Forms.TextBox
    Friend WithEvents lblBlz As System.Windows.Forms.Label
    Friend WithEvents lblKontoNr As System.Windows.Forms.Label
    Friend WithEvents grpSteuerDaten As System.Windows.Forms.GroupBox
    Friend WithEvents lblRegisterEintr As System.Windows.Forms.Label
    Friend WithEvents txtRegisterGericht As System.Windows.Forms.TextBox
    Friend WithEvents lblRegisterGericht As System.Windows.Forms.Label
    Friend WithEvents txtUstIDNr As System.Windows.Forms.TextBox
    Friend WithEvents txtSteuerNr As System.Windows.Forms.TextBox
    Friend WithEvents lblUstIDNr As System.Windows.Forms.Label
    Friend WithEvents lblSteuerNr As System.Windows.Forms.Label
    Friend WithEvents txtRegisterEintr As System.Windows.Forms.TextBox
End Class
