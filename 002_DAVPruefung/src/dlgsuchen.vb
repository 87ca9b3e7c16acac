Public Class dlgsuchen
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Reports OK to the caller; cmdCancel returns Cancel through its own DialogResult
        ' property.
        Me.DialogResult = DialogResult.OK
    End Sub


End Class
