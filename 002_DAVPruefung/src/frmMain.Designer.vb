Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Dispose overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents sbrStatus As System.Windows.Forms.StatusBar
    Friend WithEvents sbpDAVdatei As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpCopyright As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLeer As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuDAV As System.Windows.Forms.MainMenu
    Friend WithEvents mnuDatei As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDateiOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDateiLeer1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDateiDAVSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDateiFormProtSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDateiInhaltSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDateiLeer2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDateiBeenden As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFenster As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFensterHorizontal As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFensterVertikal As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFensterUeberlappend As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpInfo As System.Windows.Forms.MenuItem
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSaveDAV As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgSaveFormat As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgSaveInhalt As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tbMain As System.Windows.Forms.ToolBar
    Friend WithEvents tbMainOpen As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbMainFormSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbMainInhalt As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbMainDAV As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbMainColor As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbMainQuit As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlMain As System.Windows.Forms.ImageList
    Friend WithEvents dlgColorMain As System.Windows.Forms.ColorDialog
    Friend WithEvents mnuBearbeiten As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBearbeitenFarbe As System.Windows.Forms.MenuItem
    Friend WithEvents tbMainSuchen As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.sbrStatus = New System.Windows.Forms.StatusBar
        Me.sbpLeer = New System.Windows.Forms.StatusBarPanel
        Me.sbpDAVdatei = New System.Windows.Forms.StatusBarPanel
        Me.sbpCopyright = New System.Windows.Forms.StatusBarPanel
        Me.mnuDAV = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuDatei = New System.Windows.Forms.MenuItem
        Me.mnuDateiOpen = New System.Windows.Forms.MenuItem
        Me.mnuDateiLeer1 = New System.Windows.Forms.MenuItem
        Me.mnuDateiDAVSave = New System.Windows.Forms.MenuItem
        Me.mnuDateiFormProtSave = New System.Windows.Forms.MenuItem
        Me.mnuDateiInhaltSave = New System.Windows.Forms.MenuItem
        Me.mnuDateiLeer2 = New System.Windows.Forms.MenuItem
        Me.mnuDateiBeenden = New System.Windows.Forms.MenuItem
        Me.mnuBearbeiten = New System.Windows.Forms.MenuItem
        Me.mnuBearbeitenFarbe = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuFenster = New System.Windows.Forms.MenuItem
        Me.mnuFensterHorizontal = New System.Windows.Forms.MenuItem
        Me.mnuFensterVertikal = New System.Windows.Forms.MenuItem
        Me.mnuFensterUeberlappend = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpInfo = New System.Windows.Forms.MenuItem
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSaveDAV = New System.Windows.Forms.SaveFileDialog
        Me.dlgSaveFormat = New System.Windows.Forms.SaveFileDialog
        Me.dlgSaveInhalt = New System.Windows.Forms.SaveFileDialog
        Me.tbMain = New System.Windows.Forms.ToolBar
        Me.tbMainOpen = New System.Windows.Forms.ToolBarButton
        Me.tbMainFormSave = New System.Windows.Forms.ToolBarButton
        Me.tbMainInhalt = New System.Windows.Forms.ToolBarButton
        Me.tbMainDAV = New System.Windows.Forms.ToolBarButton
        Me.tbMainColor = New System.Windows.Forms.ToolBarButton
        Me.tbMainSuchen = New System.Windows.Forms.ToolBarButton
        Me.tbMainQuit = New System.Windows.Forms.ToolBarButton
        Me.imlMain = New System.Windows.Forms.ImageList(Me.components)
        Me.dlgColorMain = New System.Windows.Forms.ColorDialog
        CType(Me.sbpLeer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpDAVdatei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpCopyright, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sbrStatus
        '
        Me.sbrStatus.Location = New System.Drawing.Point(0, 512)
        Me.sbrStatus.Name = "sbrStatus"
        Me.sbrStatus.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpLeer, Me.sbpDAVdatei, Me.sbpCopyright})
        Me.sbrStatus.ShowPanels = True
        Me.sbrStatus.Size = New System.Drawing.Size(792, 41)
        Me.sbrStatus.TabIndex = 1
        Me.sbrStatus.Text = "DAV-Datei:"
        '
        'sbpLeer
        '
        Me.sbpLeer.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.sbpLeer.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpLeer.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        Me.sbpLeer.MinWidth = 20
        Me.sbpLeer.Name = "sbpLeer"
        Me.sbpLeer.Text = "DAV-Datei:"
        Me.sbpLeer.Width = 429
        '
        'sbpDAVdatei
        '
        Me.sbpDAVdatei.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpDAVdatei.MinWidth = 50
        Me.sbpDAVdatei.Name = "sbpDAVdatei"
        Me.sbpDAVdatei.Text = "keine"
        Me.sbpDAVdatei.Width = 69
        '
        'sbpCopyright
        '
        Me.sbpCopyright.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.sbpCopyright.MinWidth = 100
        Me.sbpCopyright.Name = "sbpCopyright"
        Me.sbpCopyright.Text = "© M. Bravero 2015"
        Me.sbpCopyright.Width = 261
        '
        'mnuDAV
        '
        Me.mnuDAV.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDatei, Me.mnuBearbeiten, Me.mnuFenster, Me.mnuHelp})
        '
        'mnuDatei
        '
        Me.mnuDatei.Index = 0
        Me.mnuDatei.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDateiOpen, Me.mnuDateiLeer1, Me.mnuDateiDAVSave, Me.mnuDateiFormProtSave, Me.mnuDateiInhaltSave, Me.mnuDateiLeer2, Me.mnuDateiBeenden})
        Me.mnuDatei.Text = "&Datei"
        '
        'mnuDateiOpen
        '
        Me.mnuDateiOpen.Index = 0
        Me.mnuDateiOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuDateiOpen.Text = "D&AV Öffnen und prüfen"
        '
        'mnuDateiLeer1
        '
        Me.mnuDateiLeer1.Index = 1
        Me.mnuDateiLeer1.Text = "-"
        '
        'mnuDateiDAVSave
        '
        Me.mnuDateiDAVSave.Index = 2
        Me.mnuDateiDAVSave.Text = "DAV &Speichern"
        '
        'mnuDateiFormProtSave
        '
        Me.mnuDateiFormProtSave.Index = 3
        Me.mnuDateiFormProtSave.Text = "&Formatprüfung Protokoll speichern"
        '
        'mnuDateiInhaltSave
        '
        Me.mnuDateiInhaltSave.Index = 4
        Me.mnuDateiInhaltSave.Text = "&Inhaltsprüfung Protokoll Speichern"
        '
        'mnuDateiLeer2
        '
        Me.mnuDateiLeer2.Index = 5
        Me.mnuDateiLeer2.Text = "-"
        '
        'mnuDateiBeenden
        '
        Me.mnuDateiBeenden.Index = 6
        Me.mnuDateiBeenden.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Me.mnuDateiBeenden.Text = "&Beenden"
        '
        'mnuBearbeiten
        '
        Me.mnuBearbeiten.Index = 1
        Me.mnuBearbeiten.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuBearbeitenFarbe, Me.MenuItem1})
        Me.mnuBearbeiten.Text = "&Bearbeiten"
        '
        'mnuBearbeitenFarbe
        '
        Me.mnuBearbeitenFarbe.Index = 0
        Me.mnuBearbeitenFarbe.Text = "DAV-Textfarbe ändern"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MenuItem1.Text = "&Text in DAV suchen"
        '
        'mnuFenster
        '
        Me.mnuFenster.Index = 2
        Me.mnuFenster.MdiList = True
        Me.mnuFenster.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFensterHorizontal, Me.mnuFensterVertikal, Me.mnuFensterUeberlappend})
        Me.mnuFenster.Text = "&Fenster"
        '
        'mnuFensterHorizontal
        '
        Me.mnuFensterHorizontal.Index = 0
        Me.mnuFensterHorizontal.Text = "&Nebeneinander"
        '
        'mnuFensterVertikal
        '
        Me.mnuFensterVertikal.Index = 1
        Me.mnuFensterVertikal.Text = "&Untereinander"
        '
        'mnuFensterUeberlappend
        '
        Me.mnuFensterUeberlappend.Index = 2
        Me.mnuFensterUeberlappend.Text = "&Überlappend"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 3
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpInfo})
        Me.mnuHelp.Text = "&?"
        '
        'mnuHelpInfo
        '
        Me.mnuHelpInfo.Index = 0
        Me.mnuHelpInfo.Text = "&Info..."
        '
        'dlgOpen
        '
        Me.dlgOpen.Filter = "DAV-Datei (*.dav)|*.dav|Alle (*.*)|*.*"
        Me.dlgOpen.Title = "DAV-Datei wählen"
        '
        'dlgSaveDAV
        '
        Me.dlgSaveDAV.DefaultExt = "dav"
        Me.dlgSaveDAV.Filter = "DAV-Datei (*.dav)|*.dav"
        Me.dlgSaveDAV.Title = "DAV Speichern unter"
        '
        'dlgSaveFormat
        '
        Me.dlgSaveFormat.DefaultExt = "log"
        Me.dlgSaveFormat.Filter = "Log-Datei (*.log)|*.log"
        Me.dlgSaveFormat.Title = "Formatfehler in Log-Datei Speichern unter"
        '
        'dlgSaveInhalt
        '
        Me.dlgSaveInhalt.DefaultExt = "log"
        Me.dlgSaveInhalt.Filter = "Log-Datei (*.log)|*.log"
        Me.dlgSaveInhalt.Title = "Inhaltsfehler in Log-Datei Speichern unter"
        '
        'tbMain
        '
        Me.tbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbMainOpen, Me.tbMainFormSave, Me.tbMainInhalt, Me.tbMainDAV, Me.tbMainColor, Me.tbMainSuchen, Me.tbMainQuit})
        Me.tbMain.DropDownArrows = True
        Me.tbMain.ImageList = Me.imlMain
        Me.tbMain.Location = New System.Drawing.Point(0, 0)
        Me.tbMain.Name = "tbMain"
        Me.tbMain.ShowToolTips = True
        Me.tbMain.Size = New System.Drawing.Size(792, 102)
        Me.tbMain.TabIndex = 3
        '
        'tbMainOpen
        '
        Me.tbMainOpen.ImageIndex = 1
        Me.tbMainOpen.Name = "tbMainOpen"
        Me.tbMainOpen.Text = "DAV öffnen"
        '
        'tbMainFormSave
        '
        Me.tbMainFormSave.ImageIndex = 2
        Me.tbMainFormSave.Name = "tbMainFormSave"
        Me.tbMainFormSave.Text = "Formatfehlerliste Speichern"
        '
        'tbMainInhalt
        '
        Me.tbMainInhalt.ImageIndex = 2
        Me.tbMainInhalt.Name = "tbMainInhalt"
        Me.tbMainInhalt.Text = "Inhaltfehlerliste Speichern"
        '
        'tbMainDAV
        '
        Me.tbMainDAV.ImageIndex = 2
        Me.tbMainDAV.Name = "tbMainDAV"
        Me.tbMainDAV.Text = "DAV Speichern"
        '
        'tbMainColor
        '
        Me.tbMainColor.ImageIndex = 0
        Me.tbMainColor.Name = "tbMainColor"
        Me.tbMainColor.Text = "Textfarbe ändern"
        '
        'tbMainSuchen
        '
        Me.tbMainSuchen.ImageIndex = 0
        Me.tbMainSuchen.Name = "tbMainSuchen"
        Me.tbMainSuchen.Text = "Text suchen"
        '
        'tbMainQuit
        '
        Me.tbMainQuit.ImageIndex = 3
        Me.tbMainQuit.Name = "tbMainQuit"
        Me.tbMainQuit.Text = "Beenden"
        '
        'imlMain
        '
        Me.imlMain.ImageStream = CType(resources.GetObject("imlMain.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlMain.TransparentColor = System.Drawing.Color.Transparent
        Me.imlMain.Images.SetKeyName(0, "")
        Me.imlMain.Images.SetKeyName(1, "")
        Me.imlMain.Images.SetKeyName(2, "")
        Me.imlMain.Images.SetKeyName(3, "")
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 24)
        Me.ClientSize = New System.Drawing.Size(792, 553)
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.sbrStatus)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.mnuDAV
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DAV-Prüfung"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.sbpLeer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpDAVdatei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpCopyright, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
