<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAufgabenExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAufgabenExport))
        Me.rdbAufgabenAktiv = New System.Windows.Forms.RadioButton()
        Me.rdbAufgabenArchiv = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.savAufgaben = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'rdbAufgabenAktiv
        '
        Me.rdbAufgabenAktiv.AutoSize = True
        Me.rdbAufgabenAktiv.Location = New System.Drawing.Point(12, 12)
        Me.rdbAufgabenAktiv.Name = "rdbAufgabenAktiv"
        Me.rdbAufgabenAktiv.Size = New System.Drawing.Size(159, 17)
        Me.rdbAufgabenAktiv.TabIndex = 0
        Me.rdbAufgabenAktiv.TabStop = True
        Me.rdbAufgabenAktiv.Text = "Aktive Aufgaben exportieren"
        Me.rdbAufgabenAktiv.UseVisualStyleBackColor = True
        '
        'rdbAufgabenArchiv
        '
        Me.rdbAufgabenArchiv.AutoSize = True
        Me.rdbAufgabenArchiv.Location = New System.Drawing.Point(12, 45)
        Me.rdbAufgabenArchiv.Name = "rdbAufgabenArchiv"
        Me.rdbAufgabenArchiv.Size = New System.Drawing.Size(155, 17)
        Me.rdbAufgabenArchiv.TabIndex = 1
        Me.rdbAufgabenArchiv.TabStop = True
        Me.rdbAufgabenArchiv.Text = "Aufgabenarchiv exportieren"
        Me.rdbAufgabenArchiv.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(114, 93)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 26)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(12, 93)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(96, 26)
        Me.cmdAbbrechen.TabIndex = 3
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'frmAufgabenExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(221, 126)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.rdbAufgabenArchiv)
        Me.Controls.Add(Me.rdbAufgabenAktiv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAufgabenExport"
        Me.Text = "Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdbAufgabenAktiv As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAufgabenArchiv As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents savAufgaben As System.Windows.Forms.SaveFileDialog
End Class
