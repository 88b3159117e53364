''' <summary>
''' The Add a card help dialog, telling how to edit a card instead.
''' </summary>
Public Class howeditcard
    Inherits howaddcard

    ''' <summary>
    ''' Reuses the Add a card dialog's layout and Exit button, so only the window title and the
    ''' how-to text are replaced once the base constructor has run.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Text = "Edit a card"
        ' Doubled quotes put literal quotes around toolbar names, and vbCrLf breaks the numbered
        ' steps onto their own lines.
        tbhowto.Text = "How to edit a card" & vbCrLf & vbCrLf & _
            "1. Click ""Open your Card File"" on the toolbar of the card window." & vbCrLf & _
            "2. Click a collection, then a topic, then the card's title." & vbCrLf & _
            "3. Edit the card; the toolbar gives red, blue, bold, underline and italic, and the card's" & _
            " menu cut, copy, paste, undo and fonts." & vbCrLf & _
            "4. Click ""Save the edited card"" on the toolbar." & vbCrLf & _
            "5. ""Change the title of this card"" and ""Delete this card"" act on the card shown."
    End Sub
End Class
