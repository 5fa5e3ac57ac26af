<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdressbuchSerienEMail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressbuchSerienEMail))
        Me.cmdSchliessen = New System.Windows.Forms.Button
        Me.grpSerienEMail = New System.Windows.Forms.GroupBox
        Me.lblSerienEMail = New System.Windows.Forms.Label
        Me.cmdSerienEMail = New System.Windows.Forms.Button
        Me.cmdSerienBrief = New System.Windows.Forms.Button
        Me.lblSerienBrief = New System.Windows.Forms.Label
        Me.cmdVertVerwalten = New System.Windows.Forms.Button
        Me.cmbVerteiler = New System.Windows.Forms.ComboBox
        Me.lblVertAusw = New System.Windows.Forms.Label
        Me.grpSerienEMail.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.Location = New System.Drawing.Point(296, 155)
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.Size = New System.Drawing.Size(85, 25)
        Me.cmdSchliessen.TabIndex = 3
        Me.cmdSchliessen.Text = "Schließen"
        Me.cmdSchliessen.UseVisualStyleBackColor = True
        '
        'grpSerienEMail
        '
        Me.grpSerienEMail.Controls.Add(Me.lblSerienEMail)
        Me.grpSerienEMail.Controls.Add(Me.cmdSerienEMail)
        Me.grpSerienEMail.Controls.Add(Me.cmdSerienBrief)
        Me.grpSerienEMail.Controls.Add(Me.lblSerienBrief)
        Me.grpSerienEMail.Controls.Add(Me.cmdVertVerwalten)
        Me.grpSerienEMail.Controls.Add(Me.cmbVerteiler)
        Me.grpSerienEMail.Controls.Add(Me.lblVertAusw)
        Me.grpSerienEMail.Location = New System.Drawing.Point(12, 12)
        Me.grpSerienEMail.Name = "grpSerienEMail"
        Me.grpSerienEMail.Size = New System.Drawing.Size(369, 137)
        Me.grpSerienEMail.TabIndex = 8
        Me.grpSerienEMail.TabStop = False
        '
        'lblSerienEMail
        '
        Me.lblSerienEMail.AutoSize = True
        Me.lblSerienEMail.Location = New System.Drawing.Point(8, 103)
        Me.lblSerienEMail.Name = "lblSerienEMail"
        Me.lblSerienEMail.Size = New System.Drawing.Size(98, 13)
        Me.lblSerienEMail.TabIndex = 14
        Me.lblSerienEMail.Text = "Neue Serien E-Mail"
        '
        'cmdSerienEMail
        '
        Me.cmdSerienEMail.Location = New System.Drawing.Point(129, 99)
        Me.cmdSerienEMail.Name = "cmdSerienEMail"
        Me.cmdSerienEMail.Size = New System.Drawing.Size(33, 21)
        Me.cmdSerienEMail.TabIndex = 13
        Me.cmdSerienEMail.Text = "..."
        Me.cmdSerienEMail.UseVisualStyleBackColor = True
        '
        'cmdSerienBrief
        '
        Me.cmdSerienBrief.Location = New System.Drawing.Point(129, 71)
        Me.cmdSerienBrief.Name = "cmdSerienBrief"
        Me.cmdSerienBrief.Size = New System.Drawing.Size(33, 21)
        Me.cmdSerienBrief.TabIndex = 12
        Me.cmdSerienBrief.Text = "..."
        Me.cmdSerienBrief.UseVisualStyleBackColor = True
        '
        'lblSerienBrief
        '
        Me.lblSerienBrief.AutoSize = True
        Me.lblSerienBrief.Location = New System.Drawing.Point(8, 75)
        Me.lblSerienBrief.Name = "lblSerienBrief"
        Me.lblSerienBrief.Size = New System.Drawing.Size(89, 13)
        Me.lblSerienBrief.TabIndex = 11
        Me.lblSerienBrief.Text = "Neuer Serienbrief"
        '
        'cmdVertVerwalten
        '
        Me.cmdVertVerwalten.Location = New System.Drawing.Point(271, 21)
        Me.cmdVertVerwalten.Name = "cmdVertVerwalten"
        Me.cmdVertVerwalten.Size = New System.Drawing.Size(85, 25)
        Me.cmdVertVerwalten.TabIndex = 10
        Me.cmdVertVerwalten.Text = "Verwalten"
        Me.cmdVertVerwalten.UseVisualStyleBackColor = True
        '
        'cmbVerteiler
        '
        Me.cmbVerteiler.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVerteiler.FormattingEnabled = True
        Me.cmbVerteiler.Location = New System.Drawing.Point(129, 21)
        Me.cmbVerteiler.Name = "cmbVerteiler"
        Me.cmbVerteiler.Size = New System.Drawing.Size(125, 21)
        Me.cmbVerteiler.TabIndex = 9
        '
        'lblVertAusw
        '
        Me.lblVertAusw.AutoSize = True
        Me.lblVertAusw.Location = New System.Drawing.Point(8, 24)
        Me.lblVertAusw.Name = "lblVertAusw"
        Me.lblVertAusw.Size = New System.Drawing.Size(108, 13)
        Me.lblVertAusw.TabIndex = 8
        Me.lblVertAusw.Text = "Verteiler auswählen..."
        '
        'frmAdressbuchSerienEMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 188)
        Me.Controls.Add(Me.grpSerienEMail)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAdressbuchSerienEMail"
        Me.Text = "Serien Brief / E-Mail"
        Me.grpSerienEMail.ResumeLayout(False)
        Me.grpSerienEMail.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents grpSerienEMail As System.Windows.Forms.GroupBox
    Friend WithEvents lblSerienEMail As System.Windows.Forms.Label
    Friend WithEvents cmdSerienEMail As System.Windows.Forms.Button
    Friend WithEvents cmdSerienBrief As System.Windows.Forms.Button
    Friend WithEvents lblSerienBrief As System.Windows.Forms.Label
    Friend WithEvents cmdVertVerwalten As System.Windows.Forms.Button
    Friend WithEvents cmbVerteiler As System.Windows.Forms.ComboBox
    Friend WithEvents lblVertAusw As System.Windows.Forms.Label
End Class
