<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAufgaben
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAufgaben))
        Me.tabAufgaben = New System.Windows.Forms.TabControl()
        Me.tabAktiv = New System.Windows.Forms.TabPage()
        Me.grdAufgabenAktiv = New System.Windows.Forms.DataGridView()
        Me.tabArchiv = New System.Windows.Forms.TabPage()
        Me.grdAufgabenArchiv = New System.Windows.Forms.DataGridView()
        Me.cmdNeu = New System.Windows.Forms.Button()
        Me.cmdAendern = New System.Windows.Forms.Button()
        Me.cmdErledigt = New System.Windows.Forms.Button()
        Me.cmdLoeschen = New System.Windows.Forms.Button()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.tabAufgaben.SuspendLayout()
        Me.tabAktiv.SuspendLayout()
        CType(Me.grdAufgabenAktiv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabArchiv.SuspendLayout()
        CType(Me.grdAufgabenArchiv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabAufgaben
        '
        Me.tabAufgaben.Controls.Add(Me.tabAktiv)
        Me.tabAufgaben.Controls.Add(Me.tabArchiv)
        Me.tabAufgaben.Location = New System.Drawing.Point(12, 12)
        Me.tabAufgaben.Name = "tabAufgaben"
        Me.tabAufgaben.SelectedIndex = 0
        Me.tabAufgaben.Size = New System.Drawing.Size(606, 328)
        Me.tabAufgaben.TabIndex = 0
        '
        'tabAktiv
        '
        Me.tabAktiv.Controls.Add(Me.grdAufgabenAktiv)
        Me.tabAktiv.Location = New System.Drawing.Point(4, 22)
        Me.tabAktiv.Name = "tabAktiv"
        Me.tabAktiv.Size = New System.Drawing.Size(598, 302)
        Me.tabAktiv.TabIndex = 0
        Me.tabAktiv.Text = "Aktuelle Aufgaben"
        Me.tabAktiv.UseVisualStyleBackColor = True
        '
        'grdAufgabenAktiv
        '
        Me.grdAufgabenAktiv.AllowUserToAddRows = False
        Me.grdAufgabenAktiv.AllowUserToDeleteRows = False
        Me.grdAufgabenAktiv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAufgabenAktiv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAufgabenAktiv.Name = "grdAufgabenAktiv"
        Me.grdAufgabenAktiv.ReadOnly = True
        Me.grdAufgabenAktiv.RowHeadersVisible = False
        Me.grdAufgabenAktiv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAufgabenAktiv.TabIndex = 0
        '
        'tabArchiv
        '
        Me.tabArchiv.Controls.Add(Me.grdAufgabenArchiv)
        Me.tabArchiv.Location = New System.Drawing.Point(4, 22)
        Me.tabArchiv.Name = "tabArchiv"
        Me.tabArchiv.Size = New System.Drawing.Size(598, 302)
        Me.tabArchiv.TabIndex = 1
        Me.tabArchiv.Text = "Archiv"
        Me.tabArchiv.UseVisualStyleBackColor = True
        '
        'grdAufgabenArchiv
        '
        Me.grdAufgabenArchiv.AllowUserToAddRows = False
        Me.grdAufgabenArchiv.AllowUserToDeleteRows = False
        Me.grdAufgabenArchiv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAufgabenArchiv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAufgabenArchiv.Name = "grdAufgabenArchiv"
        Me.grdAufgabenArchiv.ReadOnly = True
        Me.grdAufgabenArchiv.RowHeadersVisible = False
        Me.grdAufgabenArchiv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAufgabenArchiv.TabIndex = 0
        '
        'cmdNeu
        '
        Me.cmdNeu.Location = New System.Drawing.Point(12, 350)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.Size = New System.Drawing.Size(96, 26)
        Me.cmdNeu.TabIndex = 1
        Me.cmdNeu.Text = "Neue Aufgabe"
        Me.cmdNeu.UseVisualStyleBackColor = True
        '
        'cmdAendern
        '
        Me.cmdAendern.Location = New System.Drawing.Point(114, 350)
        Me.cmdAendern.Name = "cmdAendern"
        Me.cmdAendern.Size = New System.Drawing.Size(96, 26)
        Me.cmdAendern.TabIndex = 2
        Me.cmdAendern.Text = "Ändern"
        Me.cmdAendern.UseVisualStyleBackColor = True
        '
        'cmdErledigt
        '
        Me.cmdErledigt.Location = New System.Drawing.Point(216, 350)
        Me.cmdErledigt.Name = "cmdErledigt"
        Me.cmdErledigt.Size = New System.Drawing.Size(96, 26)
        Me.cmdErledigt.TabIndex = 3
        Me.cmdErledigt.Text = "Erledigt"
        Me.cmdErledigt.UseVisualStyleBackColor = True
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.Location = New System.Drawing.Point(318, 350)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.Size = New System.Drawing.Size(96, 26)
        Me.cmdLoeschen.TabIndex = 4
        Me.cmdLoeschen.Text = "Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = True
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(420, 350)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(96, 26)
        Me.cmdDrucken.TabIndex = 5
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(522, 350)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(96, 26)
        Me.cmdExport.TabIndex = 6
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(420, 386)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(96, 26)
        Me.cmdAbbrechen.TabIndex = 7
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(522, 386)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 26)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'frmAufgaben
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 424)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.cmdLoeschen)
        Me.Controls.Add(Me.cmdErledigt)
        Me.Controls.Add(Me.cmdAendern)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.tabAufgaben)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAufgaben"
        Me.Text = "Aufgaben"
        Me.tabAufgaben.ResumeLayout(False)
        Me.tabAktiv.ResumeLayout(False)
        CType(Me.grdAufgabenAktiv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabArchiv.ResumeLayout(False)
        CType(Me.grdAufgabenArchiv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabAufgaben As System.Windows.Forms.TabControl
    Friend WithEvents tabAktiv As System.Windows.Forms.TabPage
    Friend WithEvents grdAufgabenAktiv As System.Windows.Forms.DataGridView
    Friend WithEvents tabArchiv As System.Windows.Forms.TabPage
    Friend WithEvents grdAufgabenArchiv As System.Windows.Forms.DataGridView
    Friend WithEvents cmdNeu As System.Windows.Forms.Button
    Friend WithEvents cmdAendern As System.Windows.Forms.Button
    Friend WithEvents cmdErledigt As System.Windows.Forms.Button
    Friend WithEvents cmdLoeschen As System.Windows.Forms.Button
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
End Class
