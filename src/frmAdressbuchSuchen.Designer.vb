<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdressbuchSuchen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdressbuchSuchen))
        Me.txtSuchBegr = New System.Windows.Forms.TextBox
        Me.cmbSuchenSpalte = New System.Windows.Forms.ComboBox
        Me.lblSuchenIn = New System.Windows.Forms.Label
        Me.cmdSuchen = New System.Windows.Forms.Button
        Me.cmdSchliessen = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtSuchBegr
        '
        Me.txtSuchBegr.Location = New System.Drawing.Point(12, 12)
        Me.txtSuchBegr.Name = "txtSuchBegr"
        Me.txtSuchBegr.Size = New System.Drawing.Size(157, 20)
        Me.txtSuchBegr.TabIndex = 0
        '
        'cmbSuchenSpalte
        '
        Me.cmbSuchenSpalte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSuchenSpalte.FormattingEnabled = True
        Me.cmbSuchenSpalte.Location = New System.Drawing.Point(244, 11)
        Me.cmbSuchenSpalte.Name = "cmbSuchenSpalte"
        Me.cmbSuchenSpalte.Size = New System.Drawing.Size(142, 21)
        Me.cmbSuchenSpalte.TabIndex = 1
        '
        'lblSuchenIn
        '
        Me.lblSuchenIn.AutoSize = True
        Me.lblSuchenIn.Location = New System.Drawing.Point(180, 15)
        Me.lblSuchenIn.Name = "lblSuchenIn"
        Me.lblSuchenIn.Size = New System.Drawing.Size(58, 13)
        Me.lblSuchenIn.TabIndex = 3
        Me.lblSuchenIn.Text = "Suchen in:"
        '
        'cmdSuchen
        '
        Me.cmdSuchen.Location = New System.Drawing.Point(293, 65)
        Me.cmdSuchen.Name = "cmdSuchen"
        Me.cmdSuchen.Size = New System.Drawing.Size(93, 25)
        Me.cmdSuchen.TabIndex = 2
        Me.cmdSuchen.Text = "Suchen"
        Me.cmdSuchen.UseVisualStyleBackColor = True
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.Location = New System.Drawing.Point(182, 65)
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.Size = New System.Drawing.Size(93, 25)
        Me.cmdSchliessen.TabIndex = 3
        Me.cmdSchliessen.Text = "Schließen"
        Me.cmdSchliessen.UseVisualStyleBackColor = True
        '
        'frmAdressbuchSuchen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(397, 97)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.Controls.Add(Me.cmdSuchen)
        Me.Controls.Add(Me.lblSuchenIn)
        Me.Controls.Add(Me.cmbSuchenSpalte)
        Me.Controls.Add(Me.txtSuchBegr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAdressbuchSuchen"
        Me.Text = "Suchen..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSuchBegr As System.Windows.Forms.TextBox
    Friend WithEvents cmbSuchenSpalte As System.Windows.Forms.ComboBox
    Friend WithEvents lblSuchenIn As System.Windows.Forms.Label
    Friend WithEvents cmdSuchen As System.Windows.Forms.Button
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
End Class
