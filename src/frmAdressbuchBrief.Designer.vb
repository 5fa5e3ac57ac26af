<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdressbuchBrief
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressbuchBrief))
        Me.mnuBrief = New System.Windows.Forms.MenuStrip()
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOeffnen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSpeichernUnter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFrageZeichen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHilfe = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtInhalt = New System.Windows.Forms.RichTextBox()
        Me.txtBetreff = New System.Windows.Forms.TextBox()
        Me.lblBetreff = New System.Windows.Forms.Label()
        Me.picVorschau = New System.Windows.Forms.PictureBox()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdSchrift = New System.Windows.Forms.Button()
        Me.lblSchrift = New System.Windows.Forms.Label()
        Me.cmbAnrede = New System.Windows.Forms.ComboBox()
        Me.lblAnrede = New System.Windows.Forms.Label()
        Me.cmdVerwalten = New System.Windows.Forms.Button()
        Me.cmbFormatVorl = New System.Windows.Forms.ComboBox()
        Me.lblFormatVorl = New System.Windows.Forms.Label()
        Me.lblEmpfaenger = New System.Windows.Forms.Label()
        Me.cmdAdressbuch = New System.Windows.Forms.Button()
        Me.prtDocVorschau = New System.Drawing.Printing.PrintDocument()
        Me.dlgFontBrief = New System.Windows.Forms.FontDialog()
        Me.dlgPrintBrief = New System.Windows.Forms.PrintDialog()
        Me.opnBrief = New System.Windows.Forms.OpenFileDialog()
        Me.savBrief = New System.Windows.Forms.SaveFileDialog()
        Me.txtEmpf = New System.Windows.Forms.RichTextBox()
        Me.mnuBrief.SuspendLayout()
        CType(Me.picVorschau, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuBrief
        '
        Me.mnuBrief.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuFrageZeichen})
        Me.mnuBrief.Location = New System.Drawing.Point(0, 0)
        Me.mnuBrief.Name = "mnuBrief"
        Me.mnuBrief.Size = New System.Drawing.Size(641, 24)
        Me.mnuBrief.TabIndex = 0
        Me.mnuBrief.Text = "MenuStrip1"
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
        Me.mnuHilfe.Size = New System.Drawing.Size(106, 22)
        Me.mnuHilfe.Text = "Hilfe"
        '
        'txtInhalt
        '
        Me.txtInhalt.Location = New System.Drawing.Point(16, 219)
        Me.txtInhalt.Name = "txtInhalt"
        Me.txtInhalt.Size = New System.Drawing.Size(344, 213)
        Me.txtInhalt.TabIndex = 6
        Me.txtInhalt.Text = ""
        '
        'txtBetreff
        '
        Me.txtBetreff.Location = New System.Drawing.Point(115, 148)
        Me.txtBetreff.Name = "txtBetreff"
        Me.txtBetreff.Size = New System.Drawing.Size(245, 20)
        Me.txtBetreff.TabIndex = 4
        '
        'lblBetreff
        '
        Me.lblBetreff.AutoSize = True
        Me.lblBetreff.Location = New System.Drawing.Point(13, 151)
        Me.lblBetreff.Name = "lblBetreff"
        Me.lblBetreff.Size = New System.Drawing.Size(38, 13)
        Me.lblBetreff.TabIndex = 27
        Me.lblBetreff.Text = "Betreff"
        '
        'picVorschau
        '
        Me.picVorschau.BackColor = System.Drawing.Color.DarkGray
        Me.picVorschau.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picVorschau.Location = New System.Drawing.Point(384, 148)
        Me.picVorschau.Margin = New System.Windows.Forms.Padding(0)
        Me.picVorschau.Name = "picVorschau"
        Me.picVorschau.Size = New System.Drawing.Size(241, 307)
        Me.picVorschau.TabIndex = 26
        Me.picVorschau.TabStop = False
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(538, 465)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(87, 25)
        Me.cmdDrucken.TabIndex = 7
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(442, 465)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(87, 25)
        Me.cmdAbbrechen.TabIndex = 8
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdSchrift
        '
        Me.cmdSchrift.Location = New System.Drawing.Point(324, 438)
        Me.cmdSchrift.Name = "cmdSchrift"
        Me.cmdSchrift.Size = New System.Drawing.Size(37, 21)
        Me.cmdSchrift.TabIndex = 25
        Me.cmdSchrift.TabStop = False
        Me.cmdSchrift.Text = "..."
        Me.cmdSchrift.UseVisualStyleBackColor = True
        '
        'lblSchrift
        '
        Me.lblSchrift.AutoSize = True
        Me.lblSchrift.Location = New System.Drawing.Point(274, 442)
        Me.lblSchrift.Name = "lblSchrift"
        Me.lblSchrift.Size = New System.Drawing.Size(49, 13)
        Me.lblSchrift.TabIndex = 24
        Me.lblSchrift.Text = "Schriftart"
        '
        'cmbAnrede
        '
        Me.cmbAnrede.FormattingEnabled = True
        Me.cmbAnrede.Location = New System.Drawing.Point(115, 181)
        Me.cmbAnrede.Name = "cmbAnrede"
        Me.cmbAnrede.Size = New System.Drawing.Size(245, 21)
        Me.cmbAnrede.TabIndex = 5
        '
        'lblAnrede
        '
        Me.lblAnrede.AutoSize = True
        Me.lblAnrede.Location = New System.Drawing.Point(13, 184)
        Me.lblAnrede.Name = "lblAnrede"
        Me.lblAnrede.Size = New System.Drawing.Size(41, 13)
        Me.lblAnrede.TabIndex = 21
        Me.lblAnrede.Text = "Anrede"
        '
        'cmdVerwalten
        '
        Me.cmdVerwalten.Location = New System.Drawing.Point(275, 40)
        Me.cmdVerwalten.Name = "cmdVerwalten"
        Me.cmdVerwalten.Size = New System.Drawing.Size(85, 25)
        Me.cmdVerwalten.TabIndex = 1
        Me.cmdVerwalten.TabStop = False
        Me.cmdVerwalten.Text = "Verwalten..."
        Me.cmdVerwalten.UseVisualStyleBackColor = True
        '
        'cmbFormatVorl
        '
        Me.cmbFormatVorl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormatVorl.FormattingEnabled = True
        Me.cmbFormatVorl.Location = New System.Drawing.Point(115, 43)
        Me.cmbFormatVorl.Name = "cmbFormatVorl"
        Me.cmbFormatVorl.Size = New System.Drawing.Size(138, 21)
        Me.cmbFormatVorl.TabIndex = 0
        '
        'lblFormatVorl
        '
        Me.lblFormatVorl.AutoSize = True
        Me.lblFormatVorl.Location = New System.Drawing.Point(13, 46)
        Me.lblFormatVorl.Name = "lblFormatVorl"
        Me.lblFormatVorl.Size = New System.Drawing.Size(80, 13)
        Me.lblFormatVorl.TabIndex = 18
        Me.lblFormatVorl.Text = "Formatvorlagen"
        '
        'lblEmpfaenger
        '
        Me.lblEmpfaenger.AutoSize = True
        Me.lblEmpfaenger.Location = New System.Drawing.Point(13, 79)
        Me.lblEmpfaenger.Name = "lblEmpfaenger"
        Me.lblEmpfaenger.Size = New System.Drawing.Size(58, 13)
        Me.lblEmpfaenger.TabIndex = 30
        Me.lblEmpfaenger.Text = "Empfänger"
        '
        'cmdAdressbuch
        '
        Me.cmdAdressbuch.Location = New System.Drawing.Point(275, 79)
        Me.cmdAdressbuch.Name = "cmdAdressbuch"
        Me.cmdAdressbuch.Size = New System.Drawing.Size(85, 25)
        Me.cmdAdressbuch.TabIndex = 3
        Me.cmdAdressbuch.TabStop = False
        Me.cmdAdressbuch.Text = "Adressbuch..."
        Me.cmdAdressbuch.UseVisualStyleBackColor = True
        '
        'dlgPrintBrief
        '
        Me.dlgPrintBrief.UseEXDialog = True
        '
        'txtEmpf
        '
        Me.txtEmpf.Location = New System.Drawing.Point(115, 82)
        Me.txtEmpf.Name = "txtEmpf"
        Me.txtEmpf.Size = New System.Drawing.Size(138, 54)
        Me.txtEmpf.TabIndex = 31
        Me.txtEmpf.Text = ""
        '
        'frmAdressbuchBrief
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 502)
        Me.Controls.Add(Me.txtEmpf)
        Me.Controls.Add(Me.cmdAdressbuch)
        Me.Controls.Add(Me.lblEmpfaenger)
        Me.Controls.Add(Me.txtInhalt)
        Me.Controls.Add(Me.txtBetreff)
        Me.Controls.Add(Me.lblBetreff)
        Me.Controls.Add(Me.picVorschau)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdSchrift)
        Me.Controls.Add(Me.lblSchrift)
        Me.Controls.Add(Me.cmbAnrede)
        Me.Controls.Add(Me.lblAnrede)
        Me.Controls.Add(Me.cmdVerwalten)
        Me.Controls.Add(Me.cmbFormatVorl)
        Me.Controls.Add(Me.lblFormatVorl)
        Me.Controls.Add(Me.mnuBrief)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuBrief
        Me.MaximizeBox = False
        Me.Name = "frmAdressbuchBrief"
        Me.Text = "Neuer Brief..."
        Me.mnuBrief.ResumeLayout(False)
        Me.mnuBrief.PerformLayout()
        CType(Me.picVorschau, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuBrief As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOeffnen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSpeichernUnter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrageZeichen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHilfe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtInhalt As System.Windows.Forms.RichTextBox
    Friend WithEvents txtBetreff As System.Windows.Forms.TextBox
    Friend WithEvents lblBetreff As System.Windows.Forms.Label
    Friend WithEvents picVorschau As System.Windows.Forms.PictureBox
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdSchrift As System.Windows.Forms.Button
    Friend WithEvents lblSchrift As System.Windows.Forms.Label
    Friend WithEvents cmbAnrede As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnrede As System.Windows.Forms.Label
    Friend WithEvents cmdVerwalten As System.Windows.Forms.Button
    Friend WithEvents cmbFormatVorl As System.Windows.Forms.ComboBox
    Friend WithEvents lblFormatVorl As System.Windows.Forms.Label
    Friend WithEvents lblEmpfaenger As System.Windows.Forms.Label
    Friend WithEvents cmdAdressbuch As System.Windows.Forms.Button
    Friend WithEvents prtDocVorschau As System.Drawing.Printing.PrintDocument
    Friend WithEvents dlgFontBrief As System.Windows.Forms.FontDialog
    Friend WithEvents dlgPrintBrief As System.Windows.Forms.PrintDialog
    Friend WithEvents opnBrief As System.Windows.Forms.OpenFileDialog
    Friend WithEvents savBrief As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtEmpf As System.Windows.Forms.RichTextBox
End Class
