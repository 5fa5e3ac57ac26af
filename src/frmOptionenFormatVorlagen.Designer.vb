<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionenFormatVorlagen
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionenFormatVorlagen))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdLoeschen = New System.Windows.Forms.Button
        Me.cmdHinzufuegen = New System.Windows.Forms.Button
        Me.txtNeueFormatVorl = New System.Windows.Forms.TextBox
        Me.cmbBestFormatVorl = New System.Windows.Forms.ComboBox
        Me.rdbNeueFormatVorl = New System.Windows.Forms.RadioButton
        Me.rdbBestFormatVorl = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdKopfFussZeileInhalt = New System.Windows.Forms.Button
        Me.lblKopfFussZeileInhalt = New System.Windows.Forms.Label
        Me.rdbFussZeile = New System.Windows.Forms.RadioButton
        Me.rdbKopfZeile = New System.Windows.Forms.RadioButton
        Me.chkKopfFussZeile = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdLogoLoad = New System.Windows.Forms.Button
        Me.pnlLogo = New System.Windows.Forms.Panel
        Me.rdbLogoMitte = New System.Windows.Forms.RadioButton
        Me.rdbLogoRechts = New System.Windows.Forms.RadioButton
        Me.rdbLogoLinks = New System.Windows.Forms.RadioButton
        Me.chkLogo = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbDatum = New System.Windows.Forms.ComboBox
        Me.chkDatum = New System.Windows.Forms.CheckBox
        Me.cmdAbsAdressKopfInhalt = New System.Windows.Forms.Button
        Me.lblAbsAdressKopfInhalt = New System.Windows.Forms.Label
        Me.chkAbsAdressKopf = New System.Windows.Forms.CheckBox
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.picVorschau = New System.Windows.Forms.PictureBox
        Me.imlLogo = New System.Windows.Forms.ImageList(Me.components)
        Me.opnFormVorl = New System.Windows.Forms.OpenFileDialog
        Me.prtDocVorschau = New System.Drawing.Printing.PrintDocument
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.picVorschau, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdLoeschen)
        Me.GroupBox1.Controls.Add(Me.cmdHinzufuegen)
        Me.GroupBox1.Controls.Add(Me.txtNeueFormatVorl)
        Me.GroupBox1.Controls.Add(Me.cmbBestFormatVorl)
        Me.GroupBox1.Controls.Add(Me.rdbNeueFormatVorl)
        Me.GroupBox1.Controls.Add(Me.rdbBestFormatVorl)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(574, 87)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.Location = New System.Drawing.Point(369, 15)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.Size = New System.Drawing.Size(81, 25)
        Me.cmdLoeschen.TabIndex = 5
        Me.cmdLoeschen.Text = "Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = True
        '
        'cmdHinzufuegen
        '
        Me.cmdHinzufuegen.Location = New System.Drawing.Point(369, 51)
        Me.cmdHinzufuegen.Name = "cmdHinzufuegen"
        Me.cmdHinzufuegen.Size = New System.Drawing.Size(81, 25)
        Me.cmdHinzufuegen.TabIndex = 4
        Me.cmdHinzufuegen.Text = "Hinzufügen"
        Me.cmdHinzufuegen.UseVisualStyleBackColor = True
        '
        'txtNeueFormatVorl
        '
        Me.txtNeueFormatVorl.Location = New System.Drawing.Point(211, 54)
        Me.txtNeueFormatVorl.Name = "txtNeueFormatVorl"
        Me.txtNeueFormatVorl.Size = New System.Drawing.Size(127, 20)
        Me.txtNeueFormatVorl.TabIndex = 3
        '
        'cmbBestFormatVorl
        '
        Me.cmbBestFormatVorl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBestFormatVorl.FormattingEnabled = True
        Me.cmbBestFormatVorl.Location = New System.Drawing.Point(210, 18)
        Me.cmbBestFormatVorl.Name = "cmbBestFormatVorl"
        Me.cmbBestFormatVorl.Size = New System.Drawing.Size(128, 21)
        Me.cmbBestFormatVorl.TabIndex = 2
        '
        'rdbNeueFormatVorl
        '
        Me.rdbNeueFormatVorl.AutoSize = True
        Me.rdbNeueFormatVorl.Location = New System.Drawing.Point(21, 55)
        Me.rdbNeueFormatVorl.Name = "rdbNeueFormatVorl"
        Me.rdbNeueFormatVorl.Size = New System.Drawing.Size(121, 17)
        Me.rdbNeueFormatVorl.TabIndex = 1
        Me.rdbNeueFormatVorl.TabStop = True
        Me.rdbNeueFormatVorl.Text = "Neue Formatvorlage"
        Me.rdbNeueFormatVorl.UseVisualStyleBackColor = True
        '
        'rdbBestFormatVorl
        '
        Me.rdbBestFormatVorl.AutoSize = True
        Me.rdbBestFormatVorl.Location = New System.Drawing.Point(21, 19)
        Me.rdbBestFormatVorl.Name = "rdbBestFormatVorl"
        Me.rdbBestFormatVorl.Size = New System.Drawing.Size(158, 17)
        Me.rdbBestFormatVorl.TabIndex = 0
        Me.rdbBestFormatVorl.TabStop = True
        Me.rdbBestFormatVorl.Text = "Bestehende Formatvorlagen"
        Me.rdbBestFormatVorl.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdKopfFussZeileInhalt)
        Me.GroupBox2.Controls.Add(Me.lblKopfFussZeileInhalt)
        Me.GroupBox2.Controls.Add(Me.rdbFussZeile)
        Me.GroupBox2.Controls.Add(Me.rdbKopfZeile)
        Me.GroupBox2.Controls.Add(Me.chkKopfFussZeile)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 102)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 93)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'cmdKopfFussZeileInhalt
        '
        Me.cmdKopfFussZeileInhalt.Location = New System.Drawing.Point(261, 42)
        Me.cmdKopfFussZeileInhalt.Name = "cmdKopfFussZeileInhalt"
        Me.cmdKopfFussZeileInhalt.Size = New System.Drawing.Size(37, 21)
        Me.cmdKopfFussZeileInhalt.TabIndex = 5
        Me.cmdKopfFussZeileInhalt.Text = "..."
        Me.cmdKopfFussZeileInhalt.UseVisualStyleBackColor = True
        '
        'lblKopfFussZeileInhalt
        '
        Me.lblKopfFussZeileInhalt.BackColor = System.Drawing.Color.White
        Me.lblKopfFussZeileInhalt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKopfFussZeileInhalt.Location = New System.Drawing.Point(134, 42)
        Me.lblKopfFussZeileInhalt.Name = "lblKopfFussZeileInhalt"
        Me.lblKopfFussZeileInhalt.Size = New System.Drawing.Size(120, 40)
        Me.lblKopfFussZeileInhalt.TabIndex = 4
        '
        'rdbFussZeile
        '
        Me.rdbFussZeile.AutoSize = True
        Me.rdbFussZeile.Location = New System.Drawing.Point(52, 65)
        Me.rdbFussZeile.Name = "rdbFussZeile"
        Me.rdbFussZeile.Size = New System.Drawing.Size(64, 17)
        Me.rdbFussZeile.TabIndex = 2
        Me.rdbFussZeile.TabStop = True
        Me.rdbFussZeile.Text = "Fußzeile"
        Me.rdbFussZeile.UseVisualStyleBackColor = True
        '
        'rdbKopfZeile
        '
        Me.rdbKopfZeile.AutoSize = True
        Me.rdbKopfZeile.Location = New System.Drawing.Point(52, 42)
        Me.rdbKopfZeile.Name = "rdbKopfZeile"
        Me.rdbKopfZeile.Size = New System.Drawing.Size(68, 17)
        Me.rdbKopfZeile.TabIndex = 1
        Me.rdbKopfZeile.TabStop = True
        Me.rdbKopfZeile.Text = "Kopfzeile"
        Me.rdbKopfZeile.UseVisualStyleBackColor = True
        '
        'chkKopfFussZeile
        '
        Me.chkKopfFussZeile.AutoSize = True
        Me.chkKopfFussZeile.Location = New System.Drawing.Point(21, 19)
        Me.chkKopfFussZeile.Name = "chkKopfFussZeile"
        Me.chkKopfFussZeile.Size = New System.Drawing.Size(101, 17)
        Me.chkKopfFussZeile.TabIndex = 0
        Me.chkKopfFussZeile.Text = "Kopf- / Fußzeile"
        Me.chkKopfFussZeile.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdLogoLoad)
        Me.GroupBox3.Controls.Add(Me.pnlLogo)
        Me.GroupBox3.Controls.Add(Me.rdbLogoMitte)
        Me.GroupBox3.Controls.Add(Me.rdbLogoRechts)
        Me.GroupBox3.Controls.Add(Me.rdbLogoLinks)
        Me.GroupBox3.Controls.Add(Me.chkLogo)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 210)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(304, 108)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'cmdLogoLoad
        '
        Me.cmdLogoLoad.Location = New System.Drawing.Point(261, 42)
        Me.cmdLogoLoad.Name = "cmdLogoLoad"
        Me.cmdLogoLoad.Size = New System.Drawing.Size(37, 21)
        Me.cmdLogoLoad.TabIndex = 9
        Me.cmdLogoLoad.Text = "..."
        Me.cmdLogoLoad.UseVisualStyleBackColor = True
        '
        'pnlLogo
        '
        Me.pnlLogo.BackColor = System.Drawing.Color.White
        Me.pnlLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLogo.Location = New System.Drawing.Point(134, 42)
        Me.pnlLogo.Name = "pnlLogo"
        Me.pnlLogo.Size = New System.Drawing.Size(120, 40)
        Me.pnlLogo.TabIndex = 8
        '
        'rdbLogoMitte
        '
        Me.rdbLogoMitte.AutoSize = True
        Me.rdbLogoMitte.Location = New System.Drawing.Point(52, 63)
        Me.rdbLogoMitte.Name = "rdbLogoMitte"
        Me.rdbLogoMitte.Size = New System.Drawing.Size(48, 17)
        Me.rdbLogoMitte.TabIndex = 7
        Me.rdbLogoMitte.TabStop = True
        Me.rdbLogoMitte.Text = "Mitte"
        Me.rdbLogoMitte.UseVisualStyleBackColor = True
        '
        'rdbLogoRechts
        '
        Me.rdbLogoRechts.AutoSize = True
        Me.rdbLogoRechts.Location = New System.Drawing.Point(52, 84)
        Me.rdbLogoRechts.Name = "rdbLogoRechts"
        Me.rdbLogoRechts.Size = New System.Drawing.Size(59, 17)
        Me.rdbLogoRechts.TabIndex = 6
        Me.rdbLogoRechts.TabStop = True
        Me.rdbLogoRechts.Text = "Rechts"
        Me.rdbLogoRechts.UseVisualStyleBackColor = True
        '
        'rdbLogoLinks
        '
        Me.rdbLogoLinks.AutoSize = True
        Me.rdbLogoLinks.Location = New System.Drawing.Point(52, 42)
        Me.rdbLogoLinks.Name = "rdbLogoLinks"
        Me.rdbLogoLinks.Size = New System.Drawing.Size(50, 17)
        Me.rdbLogoLinks.TabIndex = 5
        Me.rdbLogoLinks.TabStop = True
        Me.rdbLogoLinks.Text = "Links"
        Me.rdbLogoLinks.UseVisualStyleBackColor = True
        '
        'chkLogo
        '
        Me.chkLogo.AutoSize = True
        Me.chkLogo.Location = New System.Drawing.Point(21, 19)
        Me.chkLogo.Name = "chkLogo"
        Me.chkLogo.Size = New System.Drawing.Size(105, 17)
        Me.chkLogo.TabIndex = 4
        Me.chkLogo.Text = "Logo (120x40)px"
        Me.chkLogo.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbDatum)
        Me.GroupBox4.Controls.Add(Me.chkDatum)
        Me.GroupBox4.Controls.Add(Me.cmdAbsAdressKopfInhalt)
        Me.GroupBox4.Controls.Add(Me.lblAbsAdressKopfInhalt)
        Me.GroupBox4.Controls.Add(Me.chkAbsAdressKopf)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 336)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(304, 130)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'cmbDatum
        '
        Me.cmbDatum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDatum.FormattingEnabled = True
        Me.cmbDatum.Location = New System.Drawing.Point(134, 93)
        Me.cmbDatum.Name = "cmbDatum"
        Me.cmbDatum.Size = New System.Drawing.Size(164, 21)
        Me.cmbDatum.TabIndex = 9
        '
        'chkDatum
        '
        Me.chkDatum.AutoSize = True
        Me.chkDatum.Location = New System.Drawing.Point(21, 93)
        Me.chkDatum.Name = "chkDatum"
        Me.chkDatum.Size = New System.Drawing.Size(57, 17)
        Me.chkDatum.TabIndex = 8
        Me.chkDatum.Text = "Datum"
        Me.chkDatum.UseVisualStyleBackColor = True
        '
        'cmdAbsAdressKopfInhalt
        '
        Me.cmdAbsAdressKopfInhalt.Location = New System.Drawing.Point(261, 39)
        Me.cmdAbsAdressKopfInhalt.Name = "cmdAbsAdressKopfInhalt"
        Me.cmdAbsAdressKopfInhalt.Size = New System.Drawing.Size(37, 21)
        Me.cmdAbsAdressKopfInhalt.TabIndex = 7
        Me.cmdAbsAdressKopfInhalt.Text = "..."
        Me.cmdAbsAdressKopfInhalt.UseVisualStyleBackColor = True
        '
        'lblAbsAdressKopfInhalt
        '
        Me.lblAbsAdressKopfInhalt.BackColor = System.Drawing.Color.White
        Me.lblAbsAdressKopfInhalt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAbsAdressKopfInhalt.Location = New System.Drawing.Point(134, 39)
        Me.lblAbsAdressKopfInhalt.Name = "lblAbsAdressKopfInhalt"
        Me.lblAbsAdressKopfInhalt.Size = New System.Drawing.Size(120, 40)
        Me.lblAbsAdressKopfInhalt.TabIndex = 6
        '
        'chkAbsAdressKopf
        '
        Me.chkAbsAdressKopf.AutoSize = True
        Me.chkAbsAdressKopf.Location = New System.Drawing.Point(21, 19)
        Me.chkAbsAdressKopf.Name = "chkAbsAdressKopf"
        Me.chkAbsAdressKopf.Size = New System.Drawing.Size(127, 17)
        Me.chkAbsAdressKopf.TabIndex = 5
        Me.chkAbsAdressKopf.Text = "Absender Adresskopf"
        Me.chkAbsAdressKopf.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(406, 441)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(87, 25)
        Me.cmdAbbrechen.TabIndex = 4
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(499, 441)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(87, 25)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'picVorschau
        '
        Me.picVorschau.BackColor = System.Drawing.Color.DarkGray
        Me.picVorschau.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picVorschau.Location = New System.Drawing.Point(345, 108)
        Me.picVorschau.Margin = New System.Windows.Forms.Padding(0)
        Me.picVorschau.Name = "picVorschau"
        Me.picVorschau.Size = New System.Drawing.Size(241, 307)
        Me.picVorschau.TabIndex = 6
        Me.picVorschau.TabStop = False
        '
        'imlLogo
        '
        Me.imlLogo.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imlLogo.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlLogo.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmOptionenFormatVorlagen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 479)
        Me.Controls.Add(Me.picVorschau)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOptionenFormatVorlagen"
        Me.Text = "Formatvorlagen"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.picVorschau, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdHinzufuegen As System.Windows.Forms.Button
    Friend WithEvents txtNeueFormatVorl As System.Windows.Forms.TextBox
    Friend WithEvents cmbBestFormatVorl As System.Windows.Forms.ComboBox
    Friend WithEvents rdbNeueFormatVorl As System.Windows.Forms.RadioButton
    Friend WithEvents rdbBestFormatVorl As System.Windows.Forms.RadioButton
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblKopfFussZeileInhalt As System.Windows.Forms.Label
    Friend WithEvents rdbFussZeile As System.Windows.Forms.RadioButton
    Friend WithEvents rdbKopfZeile As System.Windows.Forms.RadioButton
    Friend WithEvents chkKopfFussZeile As System.Windows.Forms.CheckBox
    Friend WithEvents cmdKopfFussZeileInhalt As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLogo As System.Windows.Forms.CheckBox
    Friend WithEvents pnlLogo As System.Windows.Forms.Panel
    Friend WithEvents rdbLogoMitte As System.Windows.Forms.RadioButton
    Friend WithEvents rdbLogoRechts As System.Windows.Forms.RadioButton
    Friend WithEvents rdbLogoLinks As System.Windows.Forms.RadioButton
    Friend WithEvents cmdLogoLoad As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAbsAdressKopfInhalt As System.Windows.Forms.Button
    Friend WithEvents lblAbsAdressKopfInhalt As System.Windows.Forms.Label
    Friend WithEvents chkAbsAdressKopf As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDatum As System.Windows.Forms.ComboBox
    Friend WithEvents chkDatum As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents picVorschau As System.Windows.Forms.PictureBox
    Friend WithEvents imlLogo As System.Windows.Forms.ImageList
    Friend WithEvents opnFormVorl As System.Windows.Forms.OpenFileDialog
    Friend WithEvents prtDocVorschau As System.Drawing.Printing.PrintDocument
End Class
