''' <summary>
''' Records the license answer in a shared flag that each button sets just before closing, so other
''' code can read it afterward.
''' </summary>
Public Class Legal

    Public Shared acceptlicense As Boolean

    Private Sub btaccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btaccept.Click
        acceptlicense = True
        Me.Close()
    End Sub

    Private Sub btdecline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btdecline.Click
        acceptlicense = False
        Me.Close()
    End Sub
End Class
