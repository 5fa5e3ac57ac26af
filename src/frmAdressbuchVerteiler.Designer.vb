<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdressbuchVerteiler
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressbuchVerteiler))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdLoeschen = New System.Windows.Forms.Button
        Me.cmdHinzufuegen = New System.Windows.Forms.Button
        Me.txtNeuerVert = New System.Windows.Forms.TextBox
        Me.cmbBestVert = New System.Windows.Forms.ComboBox
        Me.rdbNeuerVert = New System.Windows.Forms.RadioButton
        Me.rdbBestVert = New System.Windows.Forms.RadioButton
        Me.grdLinks = New System.Windows.Forms.DataGridView
        Me.grdRechts = New System.Windows.Forms.DataGridView
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdHinzu = New System.Windows.Forms.Button
        Me.cmdEntfernen = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdLinks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRechts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdLoeschen)
        Me.GroupBox1.Controls.Add(Me.cmdHinzufuegen)
        Me.GroupBox1.Controls.Add(Me.txtNeuerVert)
        Me.GroupBox1.Controls.Add(Me.cmbBestVert)
        Me.GroupBox1.Controls.Add(Me.rdbNeuerVert)
        Me.GroupBox1.Controls.Add(Me.rdbBestVert)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(432, 91)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.Location = New System.Drawing.Point(318, 19)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.Size = New System.Drawing.Size(85, 25)
        Me.cmdLoeschen.TabIndex = 5
        Me.cmdLoeschen.Text = "Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = True
        '
        'cmdHinzufuegen
        '
        Me.cmdHinzufuegen.Location = New System.Drawing.Point(318, 53)
        Me.cmdHinzufuegen.Name = "cmdHinzufuegen"
        Me.cmdHinzufuegen.Size = New System.Drawing.Size(85, 25)
        Me.cmdHinzufuegen.TabIndex = 4
        Me.cmdHinzufuegen.Text = "Hinzufügen"
        Me.cmdHinzufuegen.UseVisualStyleBackColor = True
        '
        'txtNeuerVert
        '
        Me.txtNeuerVert.Location = New System.Drawing.Point(146, 56)
        Me.txtNeuerVert.Name = "txtNeuerVert"
        Me.txtNeuerVert.Size = New System.Drawing.Size(119, 20)
        Me.txtNeuerVert.TabIndex = 3
        '
        'cmbBestVert
        '
        Me.cmbBestVert.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBestVert.FormattingEnabled = True
        Me.cmbBestVert.Location = New System.Drawing.Point(146, 18)
        Me.cmbBestVert.Name = "cmbBestVert"
        Me.cmbBestVert.Size = New System.Drawing.Size(120, 21)
        Me.cmbBestVert.TabIndex = 2
        '
        'rdbNeuerVert
        '
        Me.rdbNeuerVert.AutoSize = True
        Me.rdbNeuerVert.Location = New System.Drawing.Point(6, 57)
        Me.rdbNeuerVert.Name = "rdbNeuerVert"
        Me.rdbNeuerVert.Size = New System.Drawing.Size(95, 17)
        Me.rdbNeuerVert.TabIndex = 1
        Me.rdbNeuerVert.TabStop = True
        Me.rdbNeuerVert.Text = "Neuer Verteiler"
        Me.rdbNeuerVert.UseVisualStyleBackColor = True
        '
        'rdbBestVert
        '
        Me.rdbBestVert.AutoSize = True
        Me.rdbBestVert.Location = New System.Drawing.Point(6, 19)
        Me.rdbBestVert.Name = "rdbBestVert"
        Me.rdbBestVert.Size = New System.Drawing.Size(123, 17)
        Me.rdbBestVert.TabIndex = 0
        Me.rdbBestVert.TabStop = True
        Me.rdbBestVert.Text = "Bestehende Verteiler"
        Me.rdbBestVert.UseVisualStyleBackColor = True
        '
        'grdLinks
        '
        Me.grdLinks.AllowUserToAddRows = False
        Me.grdLinks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdLinks.Location = New System.Drawing.Point(12, 118)
        Me.grdLinks.Name = "grdLinks"
        Me.grdLinks.RowHeadersVisible = False
        Me.grdLinks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdLinks.Size = New System.Drawing.Size(192, 244)
        Me.grdLinks.TabIndex = 1
        '
        'grdRechts
        '
        Me.grdRechts.AllowUserToAddRows = False
        Me.grdRechts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRechts.Location = New System.Drawing.Point(252, 118)
        Me.grdRechts.Name = "grdRechts"
        Me.grdRechts.ReadOnly = True
        Me.grdRechts.RowHeadersVisible = False
        Me.grdRechts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRechts.Size = New System.Drawing.Size(192, 244)
        Me.grdRechts.TabIndex = 2
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(356, 380)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(252, 380)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(88, 25)
        Me.cmdAbbrechen.TabIndex = 4
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdHinzu
        '
        Me.cmdHinzu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHinzu.Location = New System.Drawing.Point(210, 189)
        Me.cmdHinzu.Name = "cmdHinzu"
        Me.cmdHinzu.Size = New System.Drawing.Size(36, 21)
        Me.cmdHinzu.TabIndex = 7
        Me.cmdHinzu.Text = ">"
        Me.cmdHinzu.UseVisualStyleBackColor = True
        '
        'cmdEntfernen
        '
        Me.cmdEntfernen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntfernen.Location = New System.Drawing.Point(210, 271)
        Me.cmdEntfernen.Name = "cmdEntfernen"
        Me.cmdEntfernen.Size = New System.Drawing.Size(36, 21)
        Me.cmdEntfernen.TabIndex = 8
        Me.cmdEntfernen.Text = "<"
        Me.cmdEntfernen.UseVisualStyleBackColor = True
        '
        'frmAdressbuchVerteiler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(456, 417)
        Me.Controls.Add(Me.cmdEntfernen)
        Me.Controls.Add(Me.cmdHinzu)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grdRechts)
        Me.Controls.Add(Me.grdLinks)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAdressbuchVerteiler"
        Me.Text = "Verteiler verwalten"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdLinks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRechts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNeuerVert As System.Windows.Forms.RadioButton
    Friend WithEvents rdbBestVert As System.Windows.Forms.RadioButton
    Friend WithEvents cmdHinzufuegen As System.Windows.Forms.Button
    Friend WithEvents txtNeuerVert As System.Windows.Forms.TextBox
    Friend WithEvents cmbBestVert As System.Windows.Forms.ComboBox
    Friend WithEvents grdLinks As System.Windows.Forms.DataGridView
    Friend WithEvents grdRechts As System.Windows.Forms.DataGridView
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdHinzu As System.Windows.Forms.Button
    Friend WithEvents cmdEntfernen As System.Windows.Forms.Button
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
End Class
