<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAufgabenEintrag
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAufgabenEintrag))
        Me.lblKurzBeschr = New System.Windows.Forms.Label
        Me.lblBeschr = New System.Windows.Forms.Label
        Me.dtpAufgabeTermin = New System.Windows.Forms.DateTimePicker
        Me.lblTermin = New System.Windows.Forms.Label
        Me.txtBeschr = New System.Windows.Forms.RichTextBox
        Me.txtKurzBeschr = New System.Windows.Forms.TextBox
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblErinnerung = New System.Windows.Forms.Label
        Me.cmbErinnerung = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblKurzBeschr
        '
        Me.lblKurzBeschr.AutoSize = True
        Me.lblKurzBeschr.Location = New System.Drawing.Point(12, 18)
        Me.lblKurzBeschr.Name = "lblKurzBeschr"
        Me.lblKurzBeschr.Size = New System.Drawing.Size(43, 13)
        Me.lblKurzBeschr.TabIndex = 0
        Me.lblKurzBeschr.Text = "Thema:"
        '
        'lblBeschr
        '
        Me.lblBeschr.AutoSize = True
        Me.lblBeschr.Location = New System.Drawing.Point(12, 57)
        Me.lblBeschr.Name = "lblBeschr"
        Me.lblBeschr.Size = New System.Drawing.Size(75, 13)
        Me.lblBeschr.TabIndex = 1
        Me.lblBeschr.Text = "Beschreibung:"
        '
        'dtpAufgabeTermin
        '
        Me.dtpAufgabeTermin.Location = New System.Drawing.Point(129, 142)
        Me.dtpAufgabeTermin.Name = "dtpAufgabeTermin"
        Me.dtpAufgabeTermin.Size = New System.Drawing.Size(183, 20)
        Me.dtpAufgabeTermin.TabIndex = 2
        '
        'lblTermin
        '
        Me.lblTermin.AutoSize = True
        Me.lblTermin.Location = New System.Drawing.Point(12, 146)
        Me.lblTermin.Name = "lblTermin"
        Me.lblTermin.Size = New System.Drawing.Size(85, 13)
        Me.lblTermin.TabIndex = 3
        Me.lblTermin.Text = "Zu erledigen bis:"
        '
        'txtBeschr
        '
        Me.txtBeschr.Location = New System.Drawing.Point(129, 57)
        Me.txtBeschr.Name = "txtBeschr"
        Me.txtBeschr.Size = New System.Drawing.Size(254, 68)
        Me.txtBeschr.TabIndex = 1
        Me.txtBeschr.Text = ""
        '
        'txtKurzBeschr
        '
        Me.txtKurzBeschr.Location = New System.Drawing.Point(129, 15)
        Me.txtKurzBeschr.Name = "txtKurzBeschr"
        Me.txtKurzBeschr.Size = New System.Drawing.Size(254, 20)
        Me.txtKurzBeschr.TabIndex = 0
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(185, 229)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(96, 26)
        Me.cmdAbbrechen.TabIndex = 5
        Me.cmdAbbrechen.Text = "Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(287, 229)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 26)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'lblErinnerung
        '
        Me.lblErinnerung.AutoSize = True
        Me.lblErinnerung.Location = New System.Drawing.Point(12, 187)
        Me.lblErinnerung.Name = "lblErinnerung"
        Me.lblErinnerung.Size = New System.Drawing.Size(61, 13)
        Me.lblErinnerung.TabIndex = 8
        Me.lblErinnerung.Text = "Erinnerung:"
        '
        'cmbErinnerung
        '
        Me.cmbErinnerung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbErinnerung.FormattingEnabled = True
        Me.cmbErinnerung.Location = New System.Drawing.Point(129, 184)
        Me.cmbErinnerung.Name = "cmbErinnerung"
        Me.cmbErinnerung.Size = New System.Drawing.Size(183, 21)
        Me.cmbErinnerung.TabIndex = 3
        '
        'frmAufgabenEintrag
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 268)
        Me.Controls.Add(Me.cmbErinnerung)
        Me.Controls.Add(Me.lblErinnerung)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtKurzBeschr)
        Me.Controls.Add(Me.txtBeschr)
        Me.Controls.Add(Me.lblTermin)
        Me.Controls.Add(Me.dtpAufgabeTermin)
        Me.Controls.Add(Me.lblBeschr)
        Me.Controls.Add(Me.lblKurzBeschr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAufgabenEintrag"
        Me.Text = "Neue Aufgabe..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblKurzBeschr As System.Windows.Forms.Label
    Friend WithEvents lblBeschr As System.Windows.Forms.Label
    Friend WithEvents dtpAufgabeTermin As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTermin As System.Windows.Forms.Label
    Friend WithEvents txtBeschr As System.Windows.Forms.RichTextBox
    Friend WithEvents txtKurzBeschr As System.Windows.Forms.TextBox
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents lblErinnerung As System.Windows.Forms.Label
    Friend WithEvents cmbErinnerung As System.Windows.Forms.ComboBox
End Class
