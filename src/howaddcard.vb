''' <summary>
''' Help dialog whose Exit button closes it; two other how-to dialogs inherit it.
''' </summary>
Public Class howaddcard

    Private Sub btexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btexit.Click
        Me.Close()
    End Sub
End Class
