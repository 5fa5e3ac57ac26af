<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAufgabenDrucken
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAufgabenDrucken))
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdDrucken = New System.Windows.Forms.Button
        Me.rdbSelEintrag = New System.Windows.Forms.RadioButton
        Me.rdbAufgAktiv = New System.Windows.Forms.RadioButton
        Me.rdbAufgArchiv = New System.Windows.Forms.RadioButton
        Me.dlgPrintAufgaben = New System.Windows.Forms.PrintDialog
        Me.prtDocDruckenAufgaben = New System.Drawing.Printing.PrintDocument
        Me.SuspendLayout()
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(98, 91)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(86, 25)
        Me.cmdAbbrechen.TabIndex = 7
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(190, 91)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(86, 25)
        Me.cmdDrucken.TabIndex = 6
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = True
        '
        'rdbSelEintrag
        '
        Me.rdbSelEintrag.AutoSize = True
        Me.rdbSelEintrag.Location = New System.Drawing.Point(12, 12)
        Me.rdbSelEintrag.Name = "rdbSelEintrag"
        Me.rdbSelEintrag.Size = New System.Drawing.Size(159, 17)
        Me.rdbSelEintrag.TabIndex = 8
        Me.rdbSelEintrag.TabStop = True
        Me.rdbSelEintrag.Text = "Selektierten Eintrag drucken"
        Me.rdbSelEintrag.UseVisualStyleBackColor = True
        '
        'rdbAufgAktiv
        '
        Me.rdbAufgAktiv.AutoSize = True
        Me.rdbAufgAktiv.Location = New System.Drawing.Point(12, 35)
        Me.rdbAufgAktiv.Name = "rdbAufgAktiv"
        Me.rdbAufgAktiv.Size = New System.Drawing.Size(179, 17)
        Me.rdbAufgAktiv.TabIndex = 9
        Me.rdbAufgAktiv.TabStop = True
        Me.rdbAufgAktiv.Text = "Alle aktuellen Aufgaben drucken"
        Me.rdbAufgAktiv.UseVisualStyleBackColor = True
        '
        'rdbAufgArchiv
        '
        Me.rdbAufgArchiv.AutoSize = True
        Me.rdbAufgArchiv.Location = New System.Drawing.Point(12, 58)
        Me.rdbAufgArchiv.Name = "rdbAufgArchiv"
        Me.rdbAufgArchiv.Size = New System.Drawing.Size(142, 17)
        Me.rdbAufgArchiv.TabIndex = 10
        Me.rdbAufgArchiv.TabStop = True
        Me.rdbAufgArchiv.Text = "Aufgabenarchiv drucken"
        Me.rdbAufgArchiv.UseVisualStyleBackColor = True
        '
        'dlgPrintAufgaben
        '
        Me.dlgPrintAufgaben.UseEXDialog = True
        '
        'frmAufgabenDrucken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(285, 124)
        Me.Controls.Add(Me.rdbAufgArchiv)
        Me.Controls.Add(Me.rdbAufgAktiv)
        Me.Controls.Add(Me.rdbSelEintrag)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdDrucken)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAufgabenDrucken"
        Me.Text = "Drucken..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents rdbSelEintrag As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAufgAktiv As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAufgArchiv As System.Windows.Forms.RadioButton
    Friend WithEvents dlgPrintAufgaben As System.Windows.Forms.PrintDialog
    Friend WithEvents prtDocDruckenAufgaben As System.Drawing.Printing.PrintDocument
End Class
