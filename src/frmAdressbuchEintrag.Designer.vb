<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdressbuchEintrag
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressbuchEintrag))
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblVorname = New System.Windows.Forms.Label
        Me.txtVorname = New System.Windows.Forms.TextBox
        Me.lblFirma = New System.Windows.Forms.Label
        Me.txtFirma = New System.Windows.Forms.TextBox
        Me.lblAdresse = New System.Windows.Forms.Label
        Me.txtAdresse = New System.Windows.Forms.TextBox
        Me.lblIDNr = New System.Windows.Forms.Label
        Me.lblIDNrWert = New System.Windows.Forms.Label
        Me.lblAutom = New System.Windows.Forms.Label
        Me.lblKategorie = New System.Windows.Forms.Label
        Me.cmbKategorie = New System.Windows.Forms.ComboBox
        Me.lblBemerkungen = New System.Windows.Forms.Label
        Me.txtBemerkungen = New System.Windows.Forms.TextBox
        Me.lblTelefon = New System.Windows.Forms.Label
        Me.txtTelefon = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblMobil = New System.Windows.Forms.Label
        Me.txtMobil = New System.Windows.Forms.TextBox
        Me.lblEMail = New System.Windows.Forms.Label
        Me.txtEMail = New System.Windows.Forms.TextBox
        Me.lblInternet = New System.Windows.Forms.Label
        Me.txtInternet = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(12, 28)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(42, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name:*"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(102, 28)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(129, 20)
        Me.txtName.TabIndex = 0
        '
        'lblVorname
        '
        Me.lblVorname.AutoSize = True
        Me.lblVorname.Location = New System.Drawing.Point(12, 65)
        Me.lblVorname.Name = "lblVorname"
        Me.lblVorname.Size = New System.Drawing.Size(52, 13)
        Me.lblVorname.TabIndex = 2
        Me.lblVorname.Text = "Vorname:"
        '
        'txtVorname
        '
        Me.txtVorname.Location = New System.Drawing.Point(102, 65)
        Me.txtVorname.Name = "txtVorname"
        Me.txtVorname.Size = New System.Drawing.Size(129, 20)
        Me.txtVorname.TabIndex = 1
        '
        'lblFirma
        '
        Me.lblFirma.AutoSize = True
        Me.lblFirma.Location = New System.Drawing.Point(12, 104)
        Me.lblFirma.Name = "lblFirma"
        Me.lblFirma.Size = New System.Drawing.Size(35, 13)
        Me.lblFirma.TabIndex = 4
        Me.lblFirma.Text = "Firma:"
        '
        'txtFirma
        '
        Me.txtFirma.Location = New System.Drawing.Point(102, 101)
        Me.txtFirma.Name = "txtFirma"
        Me.txtFirma.Size = New System.Drawing.Size(129, 20)
        Me.txtFirma.TabIndex = 2
        '
        'lblAdresse
        '
        Me.lblAdresse.AutoSize = True
        Me.lblAdresse.Location = New System.Drawing.Point(12, 142)
        Me.lblAdresse.Name = "lblAdresse"
        Me.lblAdresse.Size = New System.Drawing.Size(48, 13)
        Me.lblAdresse.TabIndex = 6
        Me.lblAdresse.Text = "Adresse:"
        '
        'txtAdresse
        '
        Me.txtAdresse.Location = New System.Drawing.Point(102, 139)
        Me.txtAdresse.Multiline = True
        Me.txtAdresse.Name = "txtAdresse"
        Me.txtAdresse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAdresse.Size = New System.Drawing.Size(129, 56)
        Me.txtAdresse.TabIndex = 3
        '
        'lblIDNr
        '
        Me.lblIDNr.AutoSize = True
        Me.lblIDNr.Location = New System.Drawing.Point(12, 249)
        Me.lblIDNr.Name = "lblIDNr"
        Me.lblIDNr.Size = New System.Drawing.Size(38, 13)
        Me.lblIDNr.TabIndex = 8
        Me.lblIDNr.Text = "ID-Nr.:"
        '
        'lblIDNrWert
        '
        Me.lblIDNrWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIDNrWert.Location = New System.Drawing.Point(102, 248)
        Me.lblIDNrWert.Name = "lblIDNrWert"
        Me.lblIDNrWert.Size = New System.Drawing.Size(129, 22)
        Me.lblIDNrWert.TabIndex = 9
        '
        'lblAutom
        '
        Me.lblAutom.AutoSize = True
        Me.lblAutom.Location = New System.Drawing.Point(237, 248)
        Me.lblAutom.Name = "lblAutom"
        Me.lblAutom.Size = New System.Drawing.Size(70, 13)
        Me.lblAutom.TabIndex = 10
        Me.lblAutom.Text = "(automatisch)"
        '
        'lblKategorie
        '
        Me.lblKategorie.AutoSize = True
        Me.lblKategorie.Location = New System.Drawing.Point(12, 214)
        Me.lblKategorie.Name = "lblKategorie"
        Me.lblKategorie.Size = New System.Drawing.Size(55, 13)
        Me.lblKategorie.TabIndex = 11
        Me.lblKategorie.Text = "Kategorie:"
        '
        'cmbKategorie
        '
        Me.cmbKategorie.FormattingEnabled = True
        Me.cmbKategorie.Location = New System.Drawing.Point(102, 211)
        Me.cmbKategorie.Name = "cmbKategorie"
        Me.cmbKategorie.Size = New System.Drawing.Size(129, 21)
        Me.cmbKategorie.TabIndex = 4
        '
        'lblBemerkungen
        '
        Me.lblBemerkungen.AutoSize = True
        Me.lblBemerkungen.Location = New System.Drawing.Point(12, 291)
        Me.lblBemerkungen.Name = "lblBemerkungen"
        Me.lblBemerkungen.Size = New System.Drawing.Size(76, 13)
        Me.lblBemerkungen.TabIndex = 13
        Me.lblBemerkungen.Text = "Bemerkungen:"
        '
        'txtBemerkungen
        '
        Me.txtBemerkungen.Location = New System.Drawing.Point(102, 288)
        Me.txtBemerkungen.Multiline = True
        Me.txtBemerkungen.Name = "txtBemerkungen"
        Me.txtBemerkungen.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBemerkungen.Size = New System.Drawing.Size(427, 56)
        Me.txtBemerkungen.TabIndex = 10
        '
        'lblTelefon
        '
        Me.lblTelefon.AutoSize = True
        Me.lblTelefon.Location = New System.Drawing.Point(338, 28)
        Me.lblTelefon.Name = "lblTelefon"
        Me.lblTelefon.Size = New System.Drawing.Size(46, 13)
        Me.lblTelefon.TabIndex = 15
        Me.lblTelefon.Text = "Telefon:"
        '
        'txtTelefon
        '
        Me.txtTelefon.Location = New System.Drawing.Point(400, 28)
        Me.txtTelefon.Name = "txtTelefon"
        Me.txtTelefon.Size = New System.Drawing.Size(129, 20)
        Me.txtTelefon.TabIndex = 5
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(338, 65)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(27, 13)
        Me.lblFax.TabIndex = 17
        Me.lblFax.Text = "Fax:"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(400, 65)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(129, 20)
        Me.txtFax.TabIndex = 6
        '
        'lblMobil
        '
        Me.lblMobil.AutoSize = True
        Me.lblMobil.Location = New System.Drawing.Point(338, 104)
        Me.lblMobil.Name = "lblMobil"
        Me.lblMobil.Size = New System.Drawing.Size(35, 13)
        Me.lblMobil.TabIndex = 19
        Me.lblMobil.Text = "Mobil:"
        '
        'txtMobil
        '
        Me.txtMobil.Location = New System.Drawing.Point(400, 101)
        Me.txtMobil.Name = "txtMobil"
        Me.txtMobil.Size = New System.Drawing.Size(129, 20)
        Me.txtMobil.TabIndex = 7
        '
        'lblEMail
        '
        Me.lblEMail.AutoSize = True
        Me.lblEMail.Location = New System.Drawing.Point(338, 142)
        Me.lblEMail.Name = "lblEMail"
        Me.lblEMail.Size = New System.Drawing.Size(39, 13)
        Me.lblEMail.TabIndex = 21
        Me.lblEMail.Text = "E-Mail:"
        '
        'txtEMail
        '
        Me.txtEMail.Location = New System.Drawing.Point(400, 139)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(129, 20)
        Me.txtEMail.TabIndex = 8
        '
        'lblInternet
        '
        Me.lblInternet.AutoSize = True
        Me.lblInternet.Location = New System.Drawing.Point(338, 178)
        Me.lblInternet.Name = "lblInternet"
        Me.lblInternet.Size = New System.Drawing.Size(46, 13)
        Me.lblInternet.TabIndex = 23
        Me.lblInternet.Text = "Internet:"
        '
        'txtInternet
        '
        Me.txtInternet.Location = New System.Drawing.Point(400, 175)
        Me.txtInternet.Name = "txtInternet"
        Me.txtInternet.Size = New System.Drawing.Size(129, 20)
        Me.txtInternet.TabIndex = 9
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(436, 368)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(93, 25)
        Me.cmdOK.TabIndex = 11
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(337, 368)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(93, 25)
        Me.cmdAbbrechen.TabIndex = 12
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'frmAdressbuchEintrag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(537, 405)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtInternet)
        Me.Controls.Add(Me.lblInternet)
        Me.Controls.Add(Me.txtEMail)
        Me.Controls.Add(Me.lblEMail)
        Me.Controls.Add(Me.txtMobil)
        Me.Controls.Add(Me.lblMobil)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtTelefon)
        Me.Controls.Add(Me.lblTelefon)
        Me.Controls.Add(Me.txtBemerkungen)
        Me.Controls.Add(Me.lblBemerkungen)
        Me.Controls.Add(Me.cmbKategorie)
        Me.Controls.Add(Me.lblKategorie)
        Me.Controls.Add(Me.lblAutom)
        Me.Controls.Add(Me.lblIDNrWert)
        Me.Controls.Add(Me.lblIDNr)
        Me.Controls.Add(Me.txtAdresse)
        Me.Controls.Add(Me.lblAdresse)
        Me.Controls.Add(Me.txtFirma)
        Me.Controls.Add(Me.lblFirma)
        Me.Controls.Add(Me.txtVorname)
        Me.Controls.Add(Me.lblVorname)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAdressbuchEintrag"
        Me.Text = "Neuer Eintrag..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblVorname As System.Windows.Forms.Label
    Friend WithEvents txtVorname As System.Windows.Forms.TextBox
    Friend WithEvents lblFirma As System.Windows.Forms.Label
    Friend WithEvents txtFirma As System.Windows.Forms.TextBox
    Friend WithEvents lblAdresse As System.Windows.Forms.Label
    Friend WithEvents txtAdresse As System.Windows.Forms.TextBox
    Friend WithEvents lblIDNr As System.Windows.Forms.Label
    Friend WithEvents lblIDNrWert As System.Windows.Forms.Label
    Friend WithEvents lblAutom As System.Windows.Forms.Label
    Friend WithEvents lblKategorie As System.Windows.Forms.Label
    Friend WithEvents cmbKategorie As System.Windows.Forms.ComboBox
    Friend WithEvents lblBemerkungen As System.Windows.Forms.Label
    Friend WithEvents txtBemerkungen As System.Windows.Forms.TextBox
    Friend WithEvents lblTelefon As System.Windows.Forms.Label
    Friend WithEvents txtTelefon As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblMobil As System.Windows.Forms.Label
    Friend WithEvents txtMobil As System.Windows.Forms.TextBox
    Friend WithEvents lblEMail As System.Windows.Forms.Label
    Friend WithEvents txtEMail As System.Windows.Forms.TextBox
    Friend WithEvents lblInternet As System.Windows.Forms.Label
    Friend WithEvents txtInternet As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
End Class
