Partial Class frmDAV_Editor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents rtbDAV As System.Windows.Forms.RichTextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDAV_Editor))
        Me.rtbDAV = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'rtbDAV
        '
        Me.rtbDAV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbDAV.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbDAV.HideSelection = False
        Me.rtbDAV.Location = New System.Drawing.Point(0, 0)
        Me.rtbDAV.Name = "rtbDAV"
        Me.rtbDAV.Size = New System.Drawing.Size(592, 373)
        Me.rtbDAV.TabIndex = 0
        Me.rtbDAV.Text = ""
        Me.rtbDAV.WordWrap = False
        '
        'frmDAV_Editor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 373)
        Me.ControlBox = False
        Me.Controls.Add(Me.rtbDAV)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDAV_Editor"
        Me.Text = "DAV_Editor"
        Me.ResumeLayout(False)

    End Sub

End Class
