''' <summary>
''' Shows the program's name, version and copyright, as the status strip of the main form does.
''' </summary>
Public Class Info

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
