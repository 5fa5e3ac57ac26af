<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdressbuchDrucken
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressbuchDrucken))
        Me.rdbSelEintrDrucken = New System.Windows.Forms.RadioButton()
        Me.rdbGesAdrbDrucken = New System.Windows.Forms.RadioButton()
        Me.lblAnzSeiten = New System.Windows.Forms.Label()
        Me.lblAnzSeitenWert = New System.Windows.Forms.Label()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.dlgPrintAdrBuch = New System.Windows.Forms.PrintDialog()
        Me.prtDocDruckenAdrBuch = New System.Drawing.Printing.PrintDocument()
        Me.SuspendLayout()
        '
        'rdbSelEintrDrucken
        '
        Me.rdbSelEintrDrucken.AutoSize = True
        Me.rdbSelEintrDrucken.Location = New System.Drawing.Point(12, 12)
        Me.rdbSelEintrDrucken.Name = "rdbSelEintrDrucken"
        Me.rdbSelEintrDrucken.Size = New System.Drawing.Size(159, 17)
        Me.rdbSelEintrDrucken.TabIndex = 0
        Me.rdbSelEintrDrucken.TabStop = True
        Me.rdbSelEintrDrucken.Text = "Selektierten Eintrag drucken"
        Me.rdbSelEintrDrucken.UseVisualStyleBackColor = True
        '
        'rdbGesAdrbDrucken
        '
        Me.rdbGesAdrbDrucken.AutoSize = True
        Me.rdbGesAdrbDrucken.Location = New System.Drawing.Point(12, 44)
        Me.rdbGesAdrbDrucken.Name = "rdbGesAdrbDrucken"
        Me.rdbGesAdrbDrucken.Size = New System.Drawing.Size(173, 17)
        Me.rdbGesAdrbDrucken.TabIndex = 1
        Me.rdbGesAdrbDrucken.TabStop = True
        Me.rdbGesAdrbDrucken.Text = "Gesamtes Adressbuch drucken"
        Me.rdbGesAdrbDrucken.UseVisualStyleBackColor = True
        '
        'lblAnzSeiten
        '
        Me.lblAnzSeiten.AutoSize = True
        Me.lblAnzSeiten.Location = New System.Drawing.Point(12, 83)
        Me.lblAnzSeiten.Name = "lblAnzSeiten"
        Me.lblAnzSeiten.Size = New System.Drawing.Size(75, 13)
        Me.lblAnzSeiten.TabIndex = 2
        Me.lblAnzSeiten.Text = "Anzahl Seiten:"
        '
        'lblAnzSeitenWert
        '
        Me.lblAnzSeitenWert.AutoSize = True
        Me.lblAnzSeitenWert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnzSeitenWert.Location = New System.Drawing.Point(102, 83)
        Me.lblAnzSeitenWert.Name = "lblAnzSeitenWert"
        Me.lblAnzSeitenWert.Size = New System.Drawing.Size(14, 13)
        Me.lblAnzSeitenWert.TabIndex = 3
        Me.lblAnzSeitenWert.Text = "0"
        '
        'cmdDrucken
        '
        Me.cmdDrucken.Location = New System.Drawing.Point(204, 124)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.Size = New System.Drawing.Size(86, 25)
        Me.cmdDrucken.TabIndex = 4
        Me.cmdDrucken.Text = "Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(112, 124)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(86, 25)
        Me.cmdAbbrechen.TabIndex = 5
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'dlgPrintAdrBuch
        '
        Me.dlgPrintAdrBuch.UseEXDialog = True
        '
        'frmAdressbuchDrucken
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(302, 161)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.lblAnzSeitenWert)
        Me.Controls.Add(Me.lblAnzSeiten)
        Me.Controls.Add(Me.rdbGesAdrbDrucken)
        Me.Controls.Add(Me.rdbSelEintrDrucken)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAdressbuchDrucken"
        Me.Text = "Drucken..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdbSelEintrDrucken As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGesAdrbDrucken As System.Windows.Forms.RadioButton
    Friend WithEvents lblAnzSeiten As System.Windows.Forms.Label
    Friend WithEvents lblAnzSeitenWert As System.Windows.Forms.Label
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents dlgPrintAdrBuch As System.Windows.Forms.PrintDialog
    Friend WithEvents prtDocDruckenAdrBuch As System.Drawing.Printing.PrintDocument
End Class
