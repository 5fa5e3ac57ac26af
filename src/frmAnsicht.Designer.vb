<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnsicht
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnsicht))
        Me.grpLinks = New System.Windows.Forms.GroupBox
        Me.rdbAufgabenLinks = New System.Windows.Forms.RadioButton
        Me.rdbEinAusLinks = New System.Windows.Forms.RadioButton
        Me.rdbUebersichtLinks = New System.Windows.Forms.RadioButton
        Me.rdbAdressBuchLinks = New System.Windows.Forms.RadioButton
        Me.grpRechts = New System.Windows.Forms.GroupBox
        Me.rdbAufgabenRechts = New System.Windows.Forms.RadioButton
        Me.rdbEinAusRechts = New System.Windows.Forms.RadioButton
        Me.rdbUebersichtRechts = New System.Windows.Forms.RadioButton
        Me.rdbAdressBuchRechts = New System.Windows.Forms.RadioButton
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.grpLinks.SuspendLayout()
        Me.grpRechts.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLinks
        '
        Me.grpLinks.Controls.Add(Me.rdbAufgabenLinks)
        Me.grpLinks.Controls.Add(Me.rdbEinAusLinks)
        Me.grpLinks.Controls.Add(Me.rdbUebersichtLinks)
        Me.grpLinks.Controls.Add(Me.rdbAdressBuchLinks)
        Me.grpLinks.Location = New System.Drawing.Point(12, 12)
        Me.grpLinks.Name = "grpLinks"
        Me.grpLinks.Size = New System.Drawing.Size(168, 128)
        Me.grpLinks.TabIndex = 0
        Me.grpLinks.TabStop = False
        Me.grpLinks.Text = "Linke Seite"
        '
        'rdbAufgabenLinks
        '
        Me.rdbAufgabenLinks.AutoSize = True
        Me.rdbAufgabenLinks.Location = New System.Drawing.Point(15, 50)
        Me.rdbAufgabenLinks.Name = "rdbAufgabenLinks"
        Me.rdbAufgabenLinks.Size = New System.Drawing.Size(71, 17)
        Me.rdbAufgabenLinks.TabIndex = 7
        Me.rdbAufgabenLinks.TabStop = True
        Me.rdbAufgabenLinks.Text = "Aufgaben"
        Me.rdbAufgabenLinks.UseVisualStyleBackColor = True
        '
        'rdbEinAusLinks
        '
        Me.rdbEinAusLinks.AutoSize = True
        Me.rdbEinAusLinks.Location = New System.Drawing.Point(15, 96)
        Me.rdbEinAusLinks.Name = "rdbEinAusLinks"
        Me.rdbEinAusLinks.Size = New System.Drawing.Size(137, 17)
        Me.rdbEinAusLinks.TabIndex = 6
        Me.rdbEinAusLinks.TabStop = True
        Me.rdbEinAusLinks.Text = "Einnahmen / Ausgaben"
        Me.rdbEinAusLinks.UseVisualStyleBackColor = True
        '
        'rdbUebersichtLinks
        '
        Me.rdbUebersichtLinks.AutoSize = True
        Me.rdbUebersichtLinks.Location = New System.Drawing.Point(15, 73)
        Me.rdbUebersichtLinks.Name = "rdbUebersichtLinks"
        Me.rdbUebersichtLinks.Size = New System.Drawing.Size(104, 17)
        Me.rdbUebersichtLinks.TabIndex = 5
        Me.rdbUebersichtLinks.TabStop = True
        Me.rdbUebersichtLinks.Text = "Gesamtübersicht"
        Me.rdbUebersichtLinks.UseVisualStyleBackColor = True
        '
        'rdbAdressBuchLinks
        '
        Me.rdbAdressBuchLinks.AutoSize = True
        Me.rdbAdressBuchLinks.Location = New System.Drawing.Point(15, 27)
        Me.rdbAdressBuchLinks.Name = "rdbAdressBuchLinks"
        Me.rdbAdressBuchLinks.Size = New System.Drawing.Size(81, 17)
        Me.rdbAdressBuchLinks.TabIndex = 4
        Me.rdbAdressBuchLinks.TabStop = True
        Me.rdbAdressBuchLinks.Text = "Adressbuch"
        Me.rdbAdressBuchLinks.UseVisualStyleBackColor = True
        '
        'grpRechts
        '
        Me.grpRechts.Controls.Add(Me.rdbAufgabenRechts)
        Me.grpRechts.Controls.Add(Me.rdbEinAusRechts)
        Me.grpRechts.Controls.Add(Me.rdbUebersichtRechts)
        Me.grpRechts.Controls.Add(Me.rdbAdressBuchRechts)
        Me.grpRechts.Location = New System.Drawing.Point(201, 12)
        Me.grpRechts.Name = "grpRechts"
        Me.grpRechts.Size = New System.Drawing.Size(166, 128)
        Me.grpRechts.TabIndex = 1
        Me.grpRechts.TabStop = False
        Me.grpRechts.Text = "Rechte Seite"
        '
        'rdbAufgabenRechts
        '
        Me.rdbAufgabenRechts.AutoSize = True
        Me.rdbAufgabenRechts.Location = New System.Drawing.Point(18, 50)
        Me.rdbAufgabenRechts.Name = "rdbAufgabenRechts"
        Me.rdbAufgabenRechts.Size = New System.Drawing.Size(71, 17)
        Me.rdbAufgabenRechts.TabIndex = 3
        Me.rdbAufgabenRechts.TabStop = True
        Me.rdbAufgabenRechts.Text = "Aufgaben"
        Me.rdbAufgabenRechts.UseVisualStyleBackColor = True
        '
        'rdbEinAusRechts
        '
        Me.rdbEinAusRechts.AutoSize = True
        Me.rdbEinAusRechts.Location = New System.Drawing.Point(18, 96)
        Me.rdbEinAusRechts.Name = "rdbEinAusRechts"
        Me.rdbEinAusRechts.Size = New System.Drawing.Size(137, 17)
        Me.rdbEinAusRechts.TabIndex = 2
        Me.rdbEinAusRechts.TabStop = True
        Me.rdbEinAusRechts.Text = "Einnahmen / Ausgaben"
        Me.rdbEinAusRechts.UseVisualStyleBackColor = True
        '
        'rdbUebersichtRechts
        '
        Me.rdbUebersichtRechts.AutoSize = True
        Me.rdbUebersichtRechts.Location = New System.Drawing.Point(18, 73)
        Me.rdbUebersichtRechts.Name = "rdbUebersichtRechts"
        Me.rdbUebersichtRechts.Size = New System.Drawing.Size(104, 17)
        Me.rdbUebersichtRechts.TabIndex = 1
        Me.rdbUebersichtRechts.TabStop = True
        Me.rdbUebersichtRechts.Text = "Gesamtübersicht"
        Me.rdbUebersichtRechts.UseVisualStyleBackColor = True
        '
        'rdbAdressBuchRechts
        '
        Me.rdbAdressBuchRechts.AutoSize = True
        Me.rdbAdressBuchRechts.Location = New System.Drawing.Point(18, 27)
        Me.rdbAdressBuchRechts.Name = "rdbAdressBuchRechts"
        Me.rdbAdressBuchRechts.Size = New System.Drawing.Size(81, 17)
        Me.rdbAdressBuchRechts.TabIndex = 0
        Me.rdbAdressBuchRechts.TabStop = True
        Me.rdbAdressBuchRechts.Text = "Adressbuch"
        Me.rdbAdressBuchRechts.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(288, 152)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(78, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(200, 152)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(75, 22)
        Me.cmdAbbrechen.TabIndex = 3
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'frmAnsicht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 186)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.grpRechts)
        Me.Controls.Add(Me.grpLinks)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAnsicht"
        Me.Text = "Ansicht anpassen..."
        Me.grpLinks.ResumeLayout(False)
        Me.grpLinks.PerformLayout()
        Me.grpRechts.ResumeLayout(False)
        Me.grpRechts.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpLinks As System.Windows.Forms.GroupBox
    Friend WithEvents grpRechts As System.Windows.Forms.GroupBox
    Friend WithEvents rdbAufgabenRechts As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEinAusRechts As System.Windows.Forms.RadioButton
    Friend WithEvents rdbUebersichtRechts As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAdressBuchRechts As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAufgabenLinks As System.Windows.Forms.RadioButton
    Friend WithEvents rdbEinAusLinks As System.Windows.Forms.RadioButton
    Friend WithEvents rdbUebersichtLinks As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAdressBuchLinks As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
End Class
