<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdressbuch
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressbuch))
        Me.grpAdresse = New System.Windows.Forms.GroupBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.lblFaxWert = New System.Windows.Forms.Label
        Me.cmdStatistik = New System.Windows.Forms.Button
        Me.cmdLoeschen = New System.Windows.Forms.Button
        Me.cmdAendern = New System.Windows.Forms.Button
        Me.lnkInternetWert = New System.Windows.Forms.LinkLabel
        Me.lblInternet = New System.Windows.Forms.Label
        Me.lnkEMailWert = New System.Windows.Forms.LinkLabel
        Me.lblEMail = New System.Windows.Forms.Label
        Me.lblMobil = New System.Windows.Forms.Label
        Me.lblMobilWert = New System.Windows.Forms.Label
        Me.lblTelefonWert = New System.Windows.Forms.Label
        Me.lblTelefon = New System.Windows.Forms.Label
        Me.lblIDNrWert = New System.Windows.Forms.Label
        Me.lblID = New System.Windows.Forms.Label
        Me.lblBemerkungen = New System.Windows.Forms.Label
        Me.lblBemerkungenWert = New System.Windows.Forms.Label
        Me.lblKategorieWert = New System.Windows.Forms.Label
        Me.lblKategorie = New System.Windows.Forms.Label
        Me.lblAdresseWert = New System.Windows.Forms.Label
        Me.lblAdresse = New System.Windows.Forms.Label
        Me.lblFirmaWert = New System.Windows.Forms.Label
        Me.lblFirma = New System.Windows.Forms.Label
        Me.lblVornameWert = New System.Windows.Forms.Label
        Me.lblVorname = New System.Windows.Forms.Label
        Me.lblNameWert = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.mnuAdressBuch = New System.Windows.Forms.MenuStrip
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNeuerEintrag = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDrucken = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExtras = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSuchen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBrief = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSerienBrief = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFrageZeichen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHilfe = New System.Windows.Forms.ToolStripMenuItem
        Me.grdAdressen = New System.Windows.Forms.DataGridView
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdNeuerEintr = New System.Windows.Forms.Button
        Me.savAdressBuch = New System.Windows.Forms.SaveFileDialog
        Me.opnAdressBuch = New System.Windows.Forms.OpenFileDialog
        Me.grpAdresse.SuspendLayout()
        Me.mnuAdressBuch.SuspendLayout()
        CType(Me.grdAdressen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAdresse
        '
        Me.grpAdresse.Controls.Add(Me.lblFax)
        Me.grpAdresse.Controls.Add(Me.lblFaxWert)
        Me.grpAdresse.Controls.Add(Me.cmdStatistik)
        Me.grpAdresse.Controls.Add(Me.cmdLoeschen)
        Me.grpAdresse.Controls.Add(Me.cmdAendern)
        Me.grpAdresse.Controls.Add(Me.lnkInternetWert)
        Me.grpAdresse.Controls.Add(Me.lblInternet)
        Me.grpAdresse.Controls.Add(Me.lnkEMailWert)
        Me.grpAdresse.Controls.Add(Me.lblEMail)
        Me.grpAdresse.Controls.Add(Me.lblMobil)
        Me.grpAdresse.Controls.Add(Me.lblMobilWert)
        Me.grpAdresse.Controls.Add(Me.lblTelefonWert)
        Me.grpAdresse.Controls.Add(Me.lblTelefon)
        Me.grpAdresse.Controls.Add(Me.lblIDNrWert)
        Me.grpAdresse.Controls.Add(Me.lblID)
        Me.grpAdresse.Controls.Add(Me.lblBemerkungen)
        Me.grpAdresse.Controls.Add(Me.lblBemerkungenWert)
        Me.grpAdresse.Controls.Add(Me.lblKategorieWert)
        Me.grpAdresse.Controls.Add(Me.lblKategorie)
        Me.grpAdresse.Controls.Add(Me.lblAdresseWert)
        Me.grpAdresse.Controls.Add(Me.lblAdresse)
        Me.grpAdresse.Controls.Add(Me.lblFirmaWert)
        Me.grpAdresse.Controls.Add(Me.lblFirma)
        Me.grpAdresse.Controls.Add(Me.lblVornameWert)
        Me.grpAdresse.Controls.Add(Me.lblVorname)
        Me.grpAdresse.Controls.Add(Me.lblNameWert)
        Me.grpAdresse.Controls.Add(Me.lblName)
        Me.grpAdresse.Location = New System.Drawing.Point(12, 28)
        Me.grpAdresse.Name = "grpAdresse"
        Me.grpAdresse.Size = New System.Drawing.Size(529, 278)
        Me.grpAdresse.TabIndex = 0
        Me.grpAdresse.TabStop = False
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(302, 44)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(27, 13)
        Me.lblFax.TabIndex = 26
        Me.lblFax.Text = "Fax:"
        '
        'lblFaxWert
        '
        Me.lblFaxWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblFaxWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFaxWert.Location = New System.Drawing.Point(365, 43)
        Me.lblFaxWert.Name = "lblFaxWert"
        Me.lblFaxWert.Size = New System.Drawing.Size(151, 19)
        Me.lblFaxWert.TabIndex = 25
        '
        'cmdStatistik
        '
        Me.cmdStatistik.Location = New System.Drawing.Point(435, 227)
        Me.cmdStatistik.Name = "cmdStatistik"
        Me.cmdStatistik.Size = New System.Drawing.Size(81, 25)
        Me.cmdStatistik.TabIndex = 24
        Me.cmdStatistik.Text = "Statistik"
        Me.cmdStatistik.UseVisualStyleBackColor = True
        Me.cmdStatistik.Visible = False
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.Location = New System.Drawing.Point(435, 196)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.Size = New System.Drawing.Size(81, 25)
        Me.cmdLoeschen.TabIndex = 23
        Me.cmdLoeschen.Text = "Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = True
        '
        'cmdAendern
        '
        Me.cmdAendern.Location = New System.Drawing.Point(435, 165)
        Me.cmdAendern.Name = "cmdAendern"
        Me.cmdAendern.Size = New System.Drawing.Size(81, 25)
        Me.cmdAendern.TabIndex = 22
        Me.cmdAendern.Text = "Ändern"
        Me.cmdAendern.UseVisualStyleBackColor = True
        '
        'lnkInternetWert
        '
        Me.lnkInternetWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lnkInternetWert.Location = New System.Drawing.Point(365, 127)
        Me.lnkInternetWert.Name = "lnkInternetWert"
        Me.lnkInternetWert.Size = New System.Drawing.Size(151, 19)
        Me.lnkInternetWert.TabIndex = 21
        '
        'lblInternet
        '
        Me.lblInternet.AutoSize = True
        Me.lblInternet.Location = New System.Drawing.Point(302, 129)
        Me.lblInternet.Name = "lblInternet"
        Me.lblInternet.Size = New System.Drawing.Size(46, 13)
        Me.lblInternet.TabIndex = 20
        Me.lblInternet.Text = "Internet:"
        '
        'lnkEMailWert
        '
        Me.lnkEMailWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lnkEMailWert.Location = New System.Drawing.Point(365, 99)
        Me.lnkEMailWert.Name = "lnkEMailWert"
        Me.lnkEMailWert.Size = New System.Drawing.Size(151, 19)
        Me.lnkEMailWert.TabIndex = 19
        '
        'lblEMail
        '
        Me.lblEMail.AutoSize = True
        Me.lblEMail.Location = New System.Drawing.Point(302, 99)
        Me.lblEMail.Name = "lblEMail"
        Me.lblEMail.Size = New System.Drawing.Size(39, 13)
        Me.lblEMail.TabIndex = 18
        Me.lblEMail.Text = "E-Mail:"
        '
        'lblMobil
        '
        Me.lblMobil.AutoSize = True
        Me.lblMobil.Location = New System.Drawing.Point(302, 70)
        Me.lblMobil.Name = "lblMobil"
        Me.lblMobil.Size = New System.Drawing.Size(35, 13)
        Me.lblMobil.TabIndex = 17
        Me.lblMobil.Text = "Mobil:"
        '
        'lblMobilWert
        '
        Me.lblMobilWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblMobilWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMobilWert.Location = New System.Drawing.Point(365, 70)
        Me.lblMobilWert.Name = "lblMobilWert"
        Me.lblMobilWert.Size = New System.Drawing.Size(151, 19)
        Me.lblMobilWert.TabIndex = 16
        '
        'lblTelefonWert
        '
        Me.lblTelefonWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblTelefonWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTelefonWert.Location = New System.Drawing.Point(365, 15)
        Me.lblTelefonWert.Name = "lblTelefonWert"
        Me.lblTelefonWert.Size = New System.Drawing.Size(151, 19)
        Me.lblTelefonWert.TabIndex = 15
        '
        'lblTelefon
        '
        Me.lblTelefon.AutoSize = True
        Me.lblTelefon.Location = New System.Drawing.Point(302, 15)
        Me.lblTelefon.Name = "lblTelefon"
        Me.lblTelefon.Size = New System.Drawing.Size(46, 13)
        Me.lblTelefon.TabIndex = 14
        Me.lblTelefon.Text = "Telefon:"
        '
        'lblIDNrWert
        '
        Me.lblIDNrWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblIDNrWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIDNrWert.Location = New System.Drawing.Point(90, 250)
        Me.lblIDNrWert.Name = "lblIDNrWert"
        Me.lblIDNrWert.Size = New System.Drawing.Size(151, 19)
        Me.lblIDNrWert.TabIndex = 13
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(6, 250)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(38, 13)
        Me.lblID.TabIndex = 12
        Me.lblID.Text = "ID-Nr.:"
        '
        'lblBemerkungen
        '
        Me.lblBemerkungen.AutoSize = True
        Me.lblBemerkungen.Location = New System.Drawing.Point(6, 193)
        Me.lblBemerkungen.Name = "lblBemerkungen"
        Me.lblBemerkungen.Size = New System.Drawing.Size(76, 13)
        Me.lblBemerkungen.TabIndex = 11
        Me.lblBemerkungen.Text = "Bemerkungen:"
        '
        'lblBemerkungenWert
        '
        Me.lblBemerkungenWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblBemerkungenWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBemerkungenWert.Location = New System.Drawing.Point(90, 193)
        Me.lblBemerkungenWert.Name = "lblBemerkungenWert"
        Me.lblBemerkungenWert.Size = New System.Drawing.Size(151, 47)
        Me.lblBemerkungenWert.TabIndex = 10
        '
        'lblKategorieWert
        '
        Me.lblKategorieWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblKategorieWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKategorieWert.Location = New System.Drawing.Point(90, 165)
        Me.lblKategorieWert.Name = "lblKategorieWert"
        Me.lblKategorieWert.Size = New System.Drawing.Size(151, 19)
        Me.lblKategorieWert.TabIndex = 9
        '
        'lblKategorie
        '
        Me.lblKategorie.AutoSize = True
        Me.lblKategorie.Location = New System.Drawing.Point(6, 165)
        Me.lblKategorie.Name = "lblKategorie"
        Me.lblKategorie.Size = New System.Drawing.Size(55, 13)
        Me.lblKategorie.TabIndex = 8
        Me.lblKategorie.Text = "Kategorie:"
        '
        'lblAdresseWert
        '
        Me.lblAdresseWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblAdresseWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAdresseWert.Location = New System.Drawing.Point(90, 99)
        Me.lblAdresseWert.Name = "lblAdresseWert"
        Me.lblAdresseWert.Size = New System.Drawing.Size(151, 47)
        Me.lblAdresseWert.TabIndex = 7
        '
        'lblAdresse
        '
        Me.lblAdresse.AutoSize = True
        Me.lblAdresse.Location = New System.Drawing.Point(6, 99)
        Me.lblAdresse.Name = "lblAdresse"
        Me.lblAdresse.Size = New System.Drawing.Size(48, 13)
        Me.lblAdresse.TabIndex = 6
        Me.lblAdresse.Text = "Adresse:"
        '
        'lblFirmaWert
        '
        Me.lblFirmaWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblFirmaWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFirmaWert.Location = New System.Drawing.Point(90, 70)
        Me.lblFirmaWert.Name = "lblFirmaWert"
        Me.lblFirmaWert.Size = New System.Drawing.Size(151, 19)
        Me.lblFirmaWert.TabIndex = 5
        '
        'lblFirma
        '
        Me.lblFirma.AutoSize = True
        Me.lblFirma.Location = New System.Drawing.Point(6, 70)
        Me.lblFirma.Name = "lblFirma"
        Me.lblFirma.Size = New System.Drawing.Size(35, 13)
        Me.lblFirma.TabIndex = 4
        Me.lblFirma.Text = "Firma:"
        '
        'lblVornameWert
        '
        Me.lblVornameWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblVornameWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVornameWert.Location = New System.Drawing.Point(90, 43)
        Me.lblVornameWert.Name = "lblVornameWert"
        Me.lblVornameWert.Size = New System.Drawing.Size(151, 19)
        Me.lblVornameWert.TabIndex = 3
        '
        'lblVorname
        '
        Me.lblVorname.AutoSize = True
        Me.lblVorname.Location = New System.Drawing.Point(6, 43)
        Me.lblVorname.Name = "lblVorname"
        Me.lblVorname.Size = New System.Drawing.Size(52, 13)
        Me.lblVorname.TabIndex = 2
        Me.lblVorname.Text = "Vorname:"
        '
        'lblNameWert
        '
        Me.lblNameWert.BackColor = System.Drawing.SystemColors.Control
        Me.lblNameWert.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNameWert.Location = New System.Drawing.Point(90, 15)
        Me.lblNameWert.Name = "lblNameWert"
        Me.lblNameWert.Size = New System.Drawing.Size(151, 19)
        Me.lblNameWert.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(6, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name:"
        '
        'mnuAdressBuch
        '
        Me.mnuAdressBuch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuExtras, Me.mnuFrageZeichen})
        Me.mnuAdressBuch.Location = New System.Drawing.Point(0, 0)
        Me.mnuAdressBuch.Name = "mnuAdressBuch"
        Me.mnuAdressBuch.Size = New System.Drawing.Size(553, 24)
        Me.mnuAdressBuch.TabIndex = 1
        Me.mnuAdressBuch.Text = "MenuStrip1"
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNeuerEintrag, Me.mnuImport, Me.mnuExport, Me.mnuDrucken, Me.mnuBeenden})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Size = New System.Drawing.Size(44, 20)
        Me.mnuDatei.Text = "Datei"
        '
        'mnuNeuerEintrag
        '
        Me.mnuNeuerEintrag.Name = "mnuNeuerEintrag"
        Me.mnuNeuerEintrag.Size = New System.Drawing.Size(154, 22)
        Me.mnuNeuerEintrag.Text = "Neuer Eintrag"
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(154, 22)
        Me.mnuImport.Text = "Import (*.csv)"
        '
        'mnuExport
        '
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(154, 22)
        Me.mnuExport.Text = "Export (*.csv)"
        '
        'mnuDrucken
        '
        Me.mnuDrucken.Name = "mnuDrucken"
        Me.mnuDrucken.Size = New System.Drawing.Size(154, 22)
        Me.mnuDrucken.Text = "Drucken"
        '
        'mnuBeenden
        '
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Size = New System.Drawing.Size(154, 22)
        Me.mnuBeenden.Text = "Beenden"
        '
        'mnuExtras
        '
        Me.mnuExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSuchen, Me.mnuBrief, Me.mnuSerienBrief})
        Me.mnuExtras.Name = "mnuExtras"
        Me.mnuExtras.Size = New System.Drawing.Size(50, 20)
        Me.mnuExtras.Text = "Extras"
        '
        'mnuSuchen
        '
        Me.mnuSuchen.Name = "mnuSuchen"
        Me.mnuSuchen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuSuchen.Size = New System.Drawing.Size(175, 22)
        Me.mnuSuchen.Text = "Suchen"
        '
        'mnuBrief
        '
        Me.mnuBrief.Name = "mnuBrief"
        Me.mnuBrief.Size = New System.Drawing.Size(175, 22)
        Me.mnuBrief.Text = "Brief"
        '
        'mnuSerienBrief
        '
        Me.mnuSerienBrief.Name = "mnuSerienBrief"
        Me.mnuSerienBrief.Size = New System.Drawing.Size(175, 22)
        Me.mnuSerienBrief.Text = "Serienbrief / E-Mail"
        '
        'mnuFrageZeichen
        '
        Me.mnuFrageZeichen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHilfe})
        Me.mnuFrageZeichen.Name = "mnuFrageZeichen"
        Me.mnuFrageZeichen.Size = New System.Drawing.Size(24, 20)
        Me.mnuFrageZeichen.Text = "?"
        '
        'mnuHilfe
        '
        Me.mnuHilfe.Name = "mnuHilfe"
        Me.mnuHilfe.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHilfe.Size = New System.Drawing.Size(152, 22)
        Me.mnuHilfe.Text = "Hilfe"
        '
        'grdAdressen
        '
        Me.grdAdressen.AllowUserToAddRows = False
        Me.grdAdressen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAdressen.Location = New System.Drawing.Point(12, 323)
        Me.grdAdressen.Name = "grdAdressen"
        Me.grdAdressen.ReadOnly = True
        Me.grdAdressen.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAdressen.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdAdressen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAdressen.Size = New System.Drawing.Size(529, 162)
        Me.grdAdressen.TabIndex = 2
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(445, 496)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 26)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdNeuerEintr
        '
        Me.cmdNeuerEintr.Location = New System.Drawing.Point(343, 496)
        Me.cmdNeuerEintr.Name = "cmdNeuerEintr"
        Me.cmdNeuerEintr.Size = New System.Drawing.Size(96, 26)
        Me.cmdNeuerEintr.TabIndex = 4
        Me.cmdNeuerEintr.Text = "Neuer Eintrag"
        Me.cmdNeuerEintr.UseVisualStyleBackColor = True
        '
        'frmAdressbuch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(553, 530)
        Me.Controls.Add(Me.cmdNeuerEintr)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grdAdressen)
        Me.Controls.Add(Me.grpAdresse)
        Me.Controls.Add(Me.mnuAdressBuch)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuAdressBuch
        Me.MaximizeBox = False
        Me.Name = "frmAdressbuch"
        Me.Text = "Adressbuch"
        Me.grpAdresse.ResumeLayout(False)
        Me.grpAdresse.PerformLayout()
        Me.mnuAdressBuch.ResumeLayout(False)
        Me.mnuAdressBuch.PerformLayout()
        CType(Me.grdAdressen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpAdresse As System.Windows.Forms.GroupBox
    Friend WithEvents mnuAdressBuch As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grdAdressen As System.Windows.Forms.DataGridView
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdNeuerEintr As System.Windows.Forms.Button
    Friend WithEvents lblNameWert As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblVornameWert As System.Windows.Forms.Label
    Friend WithEvents lblVorname As System.Windows.Forms.Label
    Friend WithEvents lblIDNrWert As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents lblBemerkungen As System.Windows.Forms.Label
    Friend WithEvents lblBemerkungenWert As System.Windows.Forms.Label
    Friend WithEvents lblKategorieWert As System.Windows.Forms.Label
    Friend WithEvents lblKategorie As System.Windows.Forms.Label
    Friend WithEvents lblAdresseWert As System.Windows.Forms.Label
    Friend WithEvents lblAdresse As System.Windows.Forms.Label
    Friend WithEvents lblFirmaWert As System.Windows.Forms.Label
    Friend WithEvents lblFirma As System.Windows.Forms.Label
    Friend WithEvents lnkEMailWert As System.Windows.Forms.LinkLabel
    Friend WithEvents lblEMail As System.Windows.Forms.Label
    Friend WithEvents lblMobil As System.Windows.Forms.Label
    Friend WithEvents lblMobilWert As System.Windows.Forms.Label
    Friend WithEvents lblTelefonWert As System.Windows.Forms.Label
    Friend WithEvents lblTelefon As System.Windows.Forms.Label
    Friend WithEvents cmdStatistik As System.Windows.Forms.Button
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdAendern As System.Windows.Forms.Button
    Friend WithEvents lnkInternetWert As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInternet As System.Windows.Forms.Label
    Friend WithEvents mnuNeuerEintrag As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblFaxWert As System.Windows.Forms.Label
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents savAdressBuch As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents opnAdressBuch As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSuchen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSerienBrief As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBrief As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrageZeichen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHilfe As System.Windows.Forms.ToolStripMenuItem
End Class
