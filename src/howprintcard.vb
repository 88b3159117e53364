''' <summary>
''' The Add a card help dialog, telling how to print a card instead.
''' </summary>
Public Class howprintcard
    Inherits howaddcard

    Public Sub New()
        MyBase.New()
        Me.Text = "Print a card"
        tbhowto.Text = "How to print a card" & vbCrLf & vbCrLf & _
            "1. Click ""Open your Card File"" on the toolbar of the card window." & vbCrLf & _
            "2. Click a collection, then a topic, then the card's title." & vbCrLf & _
            "3. Right-click the card and open the Print menu." & vbCrLf & _
            "4. Page setup chooses the paper, Print preview shows the pages, and Print prints the card" & _
            " with its title, collection, topic, source and date."
    End Sub
End Class
