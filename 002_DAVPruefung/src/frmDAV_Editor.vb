''' <summary>
''' Lines selected from the error list stay highlighted while that list has focus, because
''' HideSelection is off.
''' </summary>
Public Class frmDAV_Editor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

End Class
