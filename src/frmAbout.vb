''' <summary>
''' A form with a single handler: clicking its button closes the form.
''' </summary>
Public Class frmAbout

    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
    End Sub

End Class
