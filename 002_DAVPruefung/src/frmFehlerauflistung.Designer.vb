Partial Class frmFehlerauflistung
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Friend WithEvents lsbFormat As System.Windows.Forms.ListBox
    Friend WithEvents lsbInhalt As System.Windows.Forms.ListBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFehlerauflistung))
        Me.lsbFormat = New System.Windows.Forms.ListBox
        Me.lsbInhalt = New System.Windows.Forms.ListBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.SuspendLayout()
        '
        'lsbFormat
        '
        Me.lsbFormat.Dock = System.Windows.Forms.DockStyle.Left
        Me.lsbFormat.HorizontalScrollbar = True
        Me.lsbFormat.Location = New System.Drawing.Point(0, 0)
        Me.lsbFormat.Name = "lsbFormat"
        Me.lsbFormat.Size = New System.Drawing.Size(248, 373)
        Me.lsbFormat.TabIndex = 0
        '
        'lsbInhalt
        '
        Me.lsbInhalt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsbInhalt.HorizontalScrollbar = True
        Me.lsbInhalt.Location = New System.Drawing.Point(248, 0)
        Me.lsbInhalt.Name = "lsbInhalt"
        Me.lsbInhalt.Size = New System.Drawing.Size(280, 373)
        Me.lsbInhalt.TabIndex = 1
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(248, 0)
        Me.Splitter1.MinSize = 50
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 373)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'frmFehlerauflistung
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 373)
        Me.ControlBox = False
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.lsbInhalt)
        Me.Controls.Add(Me.lsbFormat)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFehlerauflistung"
        Me.Text = "Fehler- und Warnmeldungen [Formatfehler | Inhaltsfehler]"
        Me.ResumeLayout(False)

    End Sub

End Class
