<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdressbuchSerienBrief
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressbuchSerienBrief))
        Me.lblFormatVorl = New System.Windows.Forms.Label()
        Me.cmbFormatVorl = New System.Windows.Forms.ComboBox()
        Me.cmdVerwalten = New System.Windows.Forms.Button()
        Me.lblAnrede = New System.Windows.Forms.Label()
        Me.cmbAnrede = New System.Windows.Forms.ComboBox()
        Me.lblAnzSeiten = New System.Windows.Forms.Label()
        Me.lblAnzSeitenWert = New System.Windows.Forms.Label()
        Me.lblSchrift = New System.Windows.Forms.Label()
        Me.cmdSchrift = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.picVorschau = New System.Windows.Forms.PictureBox()
        Me.dlgFontSerienBrief = New System.Windows.Forms.FontDialog()
        Me.prtDocVorschau = New System.Drawing.Printing.PrintDocument()
        Me.dlgPrintSerienBrief = New System.Windows.Forms.PrintDialog()
        Me.lblBetreff = New System.Windows.Forms.Label()
        Me.txtBetreff = New System.Windows.Forms.TextBox()
        Me.mnuSerienBrief = New System.Windows.Forms.MenuStrip()
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOeffnen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeichernUnter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFrageZeichen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHilfe = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtInhalt = New System.Windows.Forms.RichTextBox()
        Me.opnSerienBrief = New System.Windows.Forms.OpenFileDialog()
        Me.savSerienBrief = New System.Windows.Forms.SaveFileDialog()
        CType(Me.picVorschau, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuSerienBrief.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFormatVorl
        '
        Me.lblFormatVorl.AutoSize = True
        Me.lblFormatVorl.Location = New System.Drawing.Point(8, 46)
        Me.lblFormatVorl.Name = "lblFormatVorl"
        Me.lblFormatVorl.Size = New System.Drawing.Size(80, 13)
        Me.lblFormatVorl.TabIndex = 0
        Me.lblFormatVorl.Text = "Formatvorlagen"
        '
        'cmbFormatVorl
        '
        Me.cmbFormatVorl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormatVorl.FormattingEnabled = True
        Me.cmbFormatVorl.Location = New System.Drawing.Point(110, 43)
        Me.cmbFormatVorl.Name = "cmbFormatVorl"
        Me.cmbFormatVorl.Size = New System.Drawing.Size(130, 21)
        Me.cmbFormatVorl.TabIndex = 0
        '
        'cmdVerwalten
        '
        Me.cmdVerwalten.Location = New System.Drawing.Point(270, 40)
        Me.cmdVerwalten.Name = "cmdVerwalten"
        Me.cmdVerwalten.Size = New System.Drawing.Size(85, 25)
        Me.cmdVerwalten.TabIndex = 0
        Me.cmdVerwalten.TabStop = False
        Me.cmdVerwalten.Text = "Verwalten..."
        Me.cmdVerwalten.UseVisualStyleBackColor = True
        '
        'lblAnrede
        '
        Me.lblAnrede.AutoSize = True
        Me.lblAnrede.Location = New System.Drawing.Point(8, 113)
        Me.lblAnrede.Name = "lblAnrede"
        Me.lblAnrede.Size = New System.Drawing.Size(41, 13)
        Me.lblAnrede.TabIndex = 3
        Me.lblAnrede.Text = "Anrede"
        '
        'cmbAnrede
        '
        Me.cmbAnrede.FormattingEnabled = True
        Me.cmbAnrede.Location = New System.Drawing.Point(110, 110)
        Me.cmbAnrede.Name = "cmbAnrede"
        Me.cmbAnrede.Size = New System.Drawing.Size(245, 21)
        Me.cmbAnrede.TabIndex = 2
        '
        'lblAnzSeiten
        '
        Me.lblAnzSeiten.AutoSize = True
        Me.lblAnzSeiten.Location = New System.Drawing.Point(8, 442)
        Me.lblAnzSeiten.Name = "lblAnzSeiten"
        Me.lblAnzSeiten.Size = New System.Drawing.Size(75, 13)
        Me.lblAnzSeiten.TabIndex = 6
        Me.lblAnzSeiten.Text = "Anzahl Seiten:"
        '
        'lblAnzSeitenWert
        '
        Me.lblAnzSeitenWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnzSeitenWert.Location = New System.Drawing.Point(98, 442)
        Me.lblAnzSeitenWert.Name = "lblAnzSeitenWert"
        Me.lblAnzSeitenWert.Size = New System.Drawing.Size(74, 17)
        Me.lblAnzSeitenWert.TabIndex = 7
        Me.lblAnzSeitenWert.Text = "0"
        '
        'lblSchrift
        '
        Me.lblSchrift.AutoSize = True
        Me.lblSchrift.Location = New System.Drawing.Point(269, 442)
        Me.lblSchrift.Name = "lblSchrift"
        Me.lblSchrift.Size = New System.Drawing.Size(49, 13)
        Me.lblSchrift.TabIndex = 8
        Me.lblSchrift.Text = "Schriftart"
        '
        'cmdSchrift
        '
        Me.cmdSchrift.Location = New System.Drawing.Point(319, 438)
        Me.cmdSchrift.Name = "cmdSchrift"
        Me.cmdSchrift.Size = New System.Drawing.Size(37, 21)
        Me.cmdSchrift.TabIndex = 9
        Me.cmdSchrift.TabStop = False
        Me.cmdSchrift.Text = "..."
        Me.cmdSchrift.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(437, 465)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(87, 25)
        Me.cmdAbbrechen.TabIndex = 5
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(533, 465)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(87, 25)
        Me.cmdDrucken.TabIndex = 4
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = True
        '
        'picVorschau
        '
        Me.picVorschau.BackColor = System.Drawing.Color.DarkGray
        Me.picVorschau.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picVorschau.Location = New System.Drawing.Point(379, 148)
        Me.picVorschau.Margin = New System.Windows.Forms.Padding(0)
        Me.picVorschau.Name = "picVorschau"
        Me.picVorschau.Size = New System.Drawing.Size(241, 307)
        Me.picVorschau.TabIndex = 12
        Me.picVorschau.TabStop = False
        '
        'dlgFontSerienBrief
        '
        '
        'dlgPrintSerienBrief
        '
        Me.dlgPrintSerienBrief.UseEXDialog = True
        '
        'lblBetreff
        '
        Me.lblBetreff.AutoSize = True
        Me.lblBetreff.Location = New System.Drawing.Point(8, 80)
        Me.lblBetreff.Name = "lblBetreff"
        Me.lblBetreff.Size = New System.Drawing.Size(38, 13)
        Me.lblBetreff.TabIndex = 13
        Me.lblBetreff.Text = "Betreff"
        '
        'txtBetreff
        '
        Me.txtBetreff.Location = New System.Drawing.Point(110, 77)
        Me.txtBetreff.Name = "txtBetreff"
        Me.txtBetreff.Size = New System.Drawing.Size(245, 20)
        Me.txtBetreff.TabIndex = 1
        '
        'mnuSerienBrief
        '
        Me.mnuSerienBrief.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuFrageZeichen})
        Me.mnuSerienBrief.Location = New System.Drawing.Point(0, 0)
        Me.mnuSerienBrief.Name = "mnuSerienBrief"
        Me.mnuSerienBrief.Size = New System.Drawing.Size(629, 24)
        Me.mnuSerienBrief.TabIndex = 14
        Me.mnuSerienBrief.Text = "mnuSerienBrief"
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOeffnen, Me.mnuSpeichernUnter, Me.mnuBeenden})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Size = New System.Drawing.Size(44, 20)
        Me.mnuDatei.Text = "Datei"
        '
        'mnuOeffnen
        '
        Me.mnuOeffnen.Name = "mnuOeffnen"
        Me.mnuOeffnen.Size = New System.Drawing.Size(173, 22)
        Me.mnuOeffnen.Text = "Öffnen"
        '
        'mnuSpeichernUnter
        '
        Me.mnuSpeichernUnter.Name = "mnuSpeichernUnter"
        Me.mnuSpeichernUnter.Size = New System.Drawing.Size(173, 22)
        Me.mnuSpeichernUnter.Text = "Speichern unter..."
        '
        'mnuBeenden
        '
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Size = New System.Drawing.Size(173, 22)
        Me.mnuBeenden.Text = "Beenden"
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
        'txtInhalt
        '
        Me.txtInhalt.Location = New System.Drawing.Point(11, 148)
        Me.txtInhalt.Name = "txtInhalt"
        Me.txtInhalt.Size = New System.Drawing.Size(344, 284)
        Me.txtInhalt.TabIndex = 15
        Me.txtInhalt.Text = ""
        '
        'opnSerienBrief
        '
        '
        'savSerienBrief
        '
        '
        'frmAdressbuchSerienBrief
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 498)
        Me.Controls.Add(Me.txtInhalt)
        Me.Controls.Add(Me.txtBetreff)
        Me.Controls.Add(Me.lblBetreff)
        Me.Controls.Add(Me.picVorschau)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdSchrift)
        Me.Controls.Add(Me.lblSchrift)
        Me.Controls.Add(Me.lblAnzSeitenWert)
        Me.Controls.Add(Me.lblAnzSeiten)
        Me.Controls.Add(Me.cmbAnrede)
        Me.Controls.Add(Me.lblAnrede)
        Me.Controls.Add(Me.cmdVerwalten)
        Me.Controls.Add(Me.cmbFormatVorl)
        Me.Controls.Add(Me.lblFormatVorl)
        Me.Controls.Add(Me.mnuSerienBrief)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuSerienBrief
        Me.MaximizeBox = False
        Me.Name = "frmAdressbuchSerienBrief"
        Me.Text = "Serienbrief erstellen..."
        CType(Me.picVorschau, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuSerienBrief.ResumeLayout(False)
        Me.mnuSerienBrief.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblFormatVorl As System.Windows.Forms.Label
    Friend WithEvents cmbFormatVorl As System.Windows.Forms.ComboBox
    Friend WithEvents cmdVerwalten As System.Windows.Forms.Button
    Friend WithEvents lblAnrede As System.Windows.Forms.Label
    Friend WithEvents cmbAnrede As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnzSeiten As System.Windows.Forms.Label
    Friend WithEvents lblAnzSeitenWert As System.Windows.Forms.Label
    Friend WithEvents lblSchrift As System.Windows.Forms.Label
    Friend WithEvents cmdSchrift As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents picVorschau As System.Windows.Forms.PictureBox
    Friend WithEvents dlgFontSerienBrief As System.Windows.Forms.FontDialog
    Friend WithEvents prtDocVorschau As System.Drawing.Printing.PrintDocument
    Friend WithEvents dlgPrintSerienBrief As System.Windows.Forms.PrintDialog
    Friend WithEvents lblBetreff As System.Windows.Forms.Label
    Friend WithEvents txtBetreff As System.Windows.Forms.TextBox
    Friend WithEvents mnuSerienBrief As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOeffnen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSpeichernUnter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrageZeichen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHilfe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtInhalt As System.Windows.Forms.RichTextBox
    Friend WithEvents opnSerienBrief As System.Windows.Forms.OpenFileDialog
    Friend WithEvents savSerienBrief As System.Windows.Forms.SaveFileDialog
End Class
