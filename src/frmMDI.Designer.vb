<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDI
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMDI))
        Me.StatusBarMDI = New System.Windows.Forms.StatusBar()
        Me.SBVersion = New System.Windows.Forms.StatusBarPanel()
        Me.SBDB = New System.Windows.Forms.StatusBarPanel()
        Me.SBFehler = New System.Windows.Forms.StatusBarPanel()
        Me.SBStatistikAnzahl = New System.Windows.Forms.StatusBarPanel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FehlerdateiÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoggingAktivToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoggingverzeichnisÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatistikToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FensterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KaskadiertAnordnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VertikalAnordnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HorizontalAnordnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomatischAnordnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SBVersion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SBDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SBFehler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SBStatistikAnzahl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBarMDI
        '
        Me.StatusBarMDI.Location = New System.Drawing.Point(0, 432)
        Me.StatusBarMDI.Name = "StatusBarMDI"
        Me.StatusBarMDI.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.SBVersion, Me.SBDB, Me.SBFehler, Me.SBStatistikAnzahl})
        Me.StatusBarMDI.ShowPanels = True
        Me.StatusBarMDI.Size = New System.Drawing.Size(876, 24)
        Me.StatusBarMDI.TabIndex = 2
        Me.StatusBarMDI.Text = "Version X/24.05.2002"
        '
        'SBVersion
        '
        Me.SBVersion.Name = "SBVersion"
        Me.SBVersion.Text = "Version 1.8/21.08.2015"
        Me.SBVersion.Width = 130
        '
        'SBDB
        '
        Me.SBDB.Name = "SBDB"
        Me.SBDB.Width = 200
        '
        'SBFehler
        '
        Me.SBFehler.Name = "SBFehler"
        Me.SBFehler.Text = "Fehler = 0"
        Me.SBFehler.ToolTipText = "zeigt die Anzahl der aufgetretenen Fehler an"
        Me.SBFehler.Width = 65
        '
        'SBStatistikAnzahl
        '
        Me.SBStatistikAnzahl.Name = "SBStatistikAnzahl"
        Me.SBStatistikAnzahl.Width = 200
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÖffnenToolStripMenuItem, Me.OptionenToolStripMenuItem, Me.FensterToolStripMenuItem, Me.HilfeToolStripMenuItem, Me.EndeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(876, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "mnuStrip"
        '
        'ÖffnenToolStripMenuItem
        '
        Me.ÖffnenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartToolStripMenuItem, Me.FehlerdateiÖffnenToolStripMenuItem})
        Me.ÖffnenToolStripMenuItem.Name = "ÖffnenToolStripMenuItem"
        Me.ÖffnenToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.ÖffnenToolStripMenuItem.Text = "Ö&ffnen"
        '
        'StartToolStripMenuItem
        '
        Me.StartToolStripMenuItem.Name = "StartToolStripMenuItem"
        Me.StartToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.StartToolStripMenuItem.Text = "weitere &Alpha 2:"
        Me.StartToolStripMenuItem.ToolTipText = "öffnet eine weitere Alpha 2"
        '
        'FehlerdateiÖffnenToolStripMenuItem
        '
        Me.FehlerdateiÖffnenToolStripMenuItem.Name = "FehlerdateiÖffnenToolStripMenuItem"
        Me.FehlerdateiÖffnenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.FehlerdateiÖffnenToolStripMenuItem.Text = "&Fehlerdatei öffnen"
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoggingAktivToolStripMenuItem, Me.LoggingverzeichnisÖffnenToolStripMenuItem, Me.ToolStripSeparator1, Me.StatistikToolStripMenuItem1})
        Me.OptionenToolStripMenuItem.Name = "OptionenToolStripMenuItem"
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.OptionenToolStripMenuItem.Text = "&Optionen"
        '
        'LoggingAktivToolStripMenuItem
        '
        Me.LoggingAktivToolStripMenuItem.Name = "LoggingAktivToolStripMenuItem"
        Me.LoggingAktivToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.LoggingAktivToolStripMenuItem.Text = "&Logging aktiv"
        Me.LoggingAktivToolStripMenuItem.ToolTipText = "Jede downgeloadete XML Datei wird automatisch gespeichert"
        '
        'LoggingverzeichnisÖffnenToolStripMenuItem
        '
        Me.LoggingverzeichnisÖffnenToolStripMenuItem.Name = "LoggingverzeichnisÖffnenToolStripMenuItem"
        Me.LoggingverzeichnisÖffnenToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.LoggingverzeichnisÖffnenToolStripMenuItem.Text = "Logging&verzeichnis öffnen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(219, 6)
        '
        'StatistikToolStripMenuItem1
        '
        Me.StatistikToolStripMenuItem1.Name = "StatistikToolStripMenuItem1"
        Me.StatistikToolStripMenuItem1.Size = New System.Drawing.Size(222, 22)
        Me.StatistikToolStripMenuItem1.Text = "Logging XML -> CSV (Excel)"
        Me.StatistikToolStripMenuItem1.ToolTipText = "Wandelt die geloggten XML Dateien in eine csv Datei. Diese kann in Excel eingelese" & _
            "n werden"
        '
        'FensterToolStripMenuItem
        '
        Me.FensterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KaskadiertAnordnenToolStripMenuItem, Me.VertikalAnordnenToolStripMenuItem, Me.HorizontalAnordnenToolStripMenuItem, Me.AutomatischAnordnenToolStripMenuItem})
        Me.FensterToolStripMenuItem.Name = "FensterToolStripMenuItem"
        Me.FensterToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.FensterToolStripMenuItem.Text = "Fenster"
        '
        'KaskadiertAnordnenToolStripMenuItem
        '
        Me.KaskadiertAnordnenToolStripMenuItem.Name = "KaskadiertAnordnenToolStripMenuItem"
        Me.KaskadiertAnordnenToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.KaskadiertAnordnenToolStripMenuItem.Text = "kaskadiert anordnen"
        '
        'VertikalAnordnenToolStripMenuItem
        '
        Me.VertikalAnordnenToolStripMenuItem.Name = "VertikalAnordnenToolStripMenuItem"
        Me.VertikalAnordnenToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.VertikalAnordnenToolStripMenuItem.Text = "vertikal anordnen"
        '
        'HorizontalAnordnenToolStripMenuItem
        '
        Me.HorizontalAnordnenToolStripMenuItem.Name = "HorizontalAnordnenToolStripMenuItem"
        Me.HorizontalAnordnenToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.HorizontalAnordnenToolStripMenuItem.Text = "horizontal anordnen"
        '
        'AutomatischAnordnenToolStripMenuItem
        '
        Me.AutomatischAnordnenToolStripMenuItem.Name = "AutomatischAnordnenToolStripMenuItem"
        Me.AutomatischAnordnenToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.AutomatischAnordnenToolStripMenuItem.Text = "automatisch anordnen"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HilfeToolStripMenuItem.Text = "Hilfe"
        '
        'EndeToolStripMenuItem
        '
        Me.EndeToolStripMenuItem.Name = "EndeToolStripMenuItem"
        Me.EndeToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.EndeToolStripMenuItem.Text = "Ende"
        '
        'frmMDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(876, 456)
        Me.Controls.Add(Me.StatusBarMDI)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMDI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alpha 2:"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.SBVersion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SBDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SBFehler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SBStatistikAnzahl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusBarMDI As System.Windows.Forms.StatusBar
    Friend WithEvents SBVersion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents SBDB As System.Windows.Forms.StatusBarPanel
    Friend WithEvents SBFehler As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FehlerdateiÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FensterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomatischAnordnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VertikalAnordnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HorizontalAnordnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KaskadiertAnordnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoggingAktivToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoggingverzeichnisÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SBStatistikAnzahl As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatistikToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
