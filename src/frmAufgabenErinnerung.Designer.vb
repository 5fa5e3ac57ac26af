<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAufgabenErinnerung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAufgabenErinnerung))
        Me.cmdSchliessen = New System.Windows.Forms.Button()
        Me.lblAufgaben = New System.Windows.Forms.Label()
        Me.txtAufgaben = New System.Windows.Forms.RichTextBox()
        Me.pnlBild = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'cmdSchliessen
        '
        Me.cmdSchliessen.Location = New System.Drawing.Point(265, 279)
        Me.cmdSchliessen.Name = "cmdSchliessen"
        Me.cmdSchliessen.Size = New System.Drawing.Size(85, 26)
        Me.cmdSchliessen.TabIndex = 0
        Me.cmdSchliessen.Text = "Schließen"
        Me.cmdSchliessen.UseVisualStyleBackColor = True
        '
        'lblAufgaben
        '
        Me.lblAufgaben.AutoSize = True
        Me.lblAufgaben.Location = New System.Drawing.Point(91, 12)
        Me.lblAufgaben.Name = "lblAufgaben"
        Me.lblAufgaben.Size = New System.Drawing.Size(136, 13)
        Me.lblAufgaben.TabIndex = 1
        Me.lblAufgaben.Text = "Zu erledigende Aufgaben..."
        '
        'txtAufgaben
        '
        Me.txtAufgaben.Location = New System.Drawing.Point(12, 85)
        Me.txtAufgaben.Name = "txtAufgaben"
        Me.txtAufgaben.ReadOnly = True
        Me.txtAufgaben.Size = New System.Drawing.Size(338, 184)
        Me.txtAufgaben.TabIndex = 2
        Me.txtAufgaben.Text = ""
        '
        'pnlBild
        '
        Me.pnlBild.BackgroundImage = Global.BusinessOrganizer_1._0.My.Resources.Resources.look
        Me.pnlBild.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBild.Location = New System.Drawing.Point(12, 12)
        Me.pnlBild.Name = "pnlBild"
        Me.pnlBild.Size = New System.Drawing.Size(64, 64)
        Me.pnlBild.TabIndex = 3
        '
        'frmAufgabenErinnerung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 314)
        Me.Controls.Add(Me.pnlBild)
        Me.Controls.Add(Me.txtAufgaben)
        Me.Controls.Add(Me.lblAufgaben)
        Me.Controls.Add(Me.cmdSchliessen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAufgabenErinnerung"
        Me.Text = "Erinnerung..."
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSchliessen As System.Windows.Forms.Button
    Friend WithEvents lblAufgaben As System.Windows.Forms.Label
    Friend WithEvents txtAufgaben As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlBild As System.Windows.Forms.Panel
End Class
