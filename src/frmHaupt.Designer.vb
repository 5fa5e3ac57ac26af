<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHaupt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHaupt))
        Me.mnuHaupt = New System.Windows.Forms.MenuStrip()
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdressbuch = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAufgaben = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtras = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOptionen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAnsicht = New System.Windows.Forms.ToolStripMenuItem()
        Me.splHaupt = New System.Windows.Forms.SplitContainer()
        Me.grdAdressBuch = New System.Windows.Forms.DataGridView()
        Me.grdAufgaben = New System.Windows.Forms.DataGridView()
        Me.mnuHaupt.SuspendLayout()
        CType(Me.splHaupt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splHaupt.Panel1.SuspendLayout()
        Me.splHaupt.Panel2.SuspendLayout()
        Me.splHaupt.SuspendLayout()
        CType(Me.grdAdressBuch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAufgaben, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuHaupt
        '
        Me.mnuHaupt.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuExtras})
        Me.mnuHaupt.Location = New System.Drawing.Point(0, 0)
        Me.mnuHaupt.Name = "mnuHaupt"
        Me.mnuHaupt.Size = New System.Drawing.Size(784, 24)
        Me.mnuHaupt.TabIndex = 0
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdressbuch, Me.mnuAufgaben, Me.mnuBeenden})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Text = "Datei"
        '
        'mnuAdressbuch
        '
        Me.mnuAdressbuch.Name = "mnuAdressbuch"
        Me.mnuAdressbuch.Text = "Adressbuch"
        '
        'mnuAufgaben
        '
        Me.mnuAufgaben.Name = "mnuAufgaben"
        Me.mnuAufgaben.Text = "Aufgaben"
        '
        'mnuBeenden
        '
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Text = "Beenden"
        '
        'mnuExtras
        '
        Me.mnuExtras.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptionen, Me.mnuAnsicht})
        Me.mnuExtras.Name = "mnuExtras"
        Me.mnuExtras.Text = "Extras"
        '
        'mnuOptionen
        '
        Me.mnuOptionen.Name = "mnuOptionen"
        Me.mnuOptionen.Text = "Optionen"
        '
        'mnuAnsicht
        '
        Me.mnuAnsicht.Name = "mnuAnsicht"
        Me.mnuAnsicht.Text = "Ansicht anpassen"
        '
        'splHaupt
        '
        Me.splHaupt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splHaupt.Location = New System.Drawing.Point(0, 24)
        Me.splHaupt.Name = "splHaupt"
        '
        'splHaupt.Panel1
        '
        Me.splHaupt.Panel1.Controls.Add(Me.grdAdressBuch)
        '
        'splHaupt.Panel2
        '
        Me.splHaupt.Panel2.Controls.Add(Me.grdAufgaben)
        Me.splHaupt.Size = New System.Drawing.Size(784, 438)
        Me.splHaupt.SplitterDistance = 390
        Me.splHaupt.TabIndex = 1
        '
        'grdAdressBuch
        '
        Me.grdAdressBuch.AllowUserToAddRows = False
        Me.grdAdressBuch.AllowUserToDeleteRows = False
        Me.grdAdressBuch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAdressBuch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAdressBuch.Name = "grdAdressBuch"
        Me.grdAdressBuch.ReadOnly = True
        Me.grdAdressBuch.RowHeadersVisible = False
        Me.grdAdressBuch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAdressBuch.TabIndex = 0
        '
        'grdAufgaben
        '
        Me.grdAufgaben.AllowUserToAddRows = False
        Me.grdAufgaben.AllowUserToDeleteRows = False
        Me.grdAufgaben.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdAufgaben.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAufgaben.Name = "grdAufgaben"
        Me.grdAufgaben.ReadOnly = True
        Me.grdAufgaben.RowHeadersVisible = False
        Me.grdAufgaben.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAufgaben.TabIndex = 0
        '
        'frmHaupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 462)
        Me.Controls.Add(Me.splHaupt)
        Me.Controls.Add(Me.mnuHaupt)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuHaupt
        Me.Name = "frmHaupt"
        Me.mnuHaupt.ResumeLayout(False)
        Me.mnuHaupt.PerformLayout()
        Me.splHaupt.Panel1.ResumeLayout(False)
        Me.splHaupt.Panel2.ResumeLayout(False)
        CType(Me.splHaupt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splHaupt.ResumeLayout(False)
        CType(Me.grdAdressBuch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAufgaben, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuHaupt As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdressbuch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAufgaben As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnsicht As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents splHaupt As System.Windows.Forms.SplitContainer
    Friend WithEvents grdAdressBuch As System.Windows.Forms.DataGridView
    Friend WithEvents grdAufgaben As System.Windows.Forms.DataGridView
End Class
