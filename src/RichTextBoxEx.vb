Imports System.Drawing.Printing

''' <summary>
''' A RichTextBox that lays its own text out on printed pages, with no EM_FORMATRANGE message.
''' </summary>
Public Class RichTextBoxEx
    Inherits RichTextBox

    Private pagelayout As StringFormat

    ''' <summary>
    ''' Lays the text from charFrom to charTo out in whole lines inside the page's margins, drawing
    ''' it unless measureOnly, and returns the index of the first character that did not fit.
    ''' </summary>
    Public Function FormatRange(ByVal measureOnly As Boolean, ByVal e As PrintPageEventArgs, ByVal charFrom As Integer, ByVal charTo As Integer) As Integer
        If pagelayout Is Nothing Then
            pagelayout = New StringFormat(StringFormatFlags.LineLimit)
        End If
        Dim pagetext As String = Text.Substring(charFrom, charTo - charFrom)
        Dim charsfitted, linesfilled As Integer
        e.Graphics.MeasureString(pagetext, Font, e.MarginBounds.Size, pagelayout, charsfitted, linesfilled)
        ' The line break after the last whole line ends this page rather than starting the next.
        If charsfitted < pagetext.Length AndAlso pagetext(charsfitted) = vbLf Then charsfitted += 1
        If Not measureOnly Then
            e.Graphics.DrawString(pagetext.Substring(0, charsfitted), Font, Brushes.Black, e.MarginBounds, pagelayout)
        End If
        Return charFrom + charsfitted
    End Function

    ''' <summary>
    ''' Ends a printing run, releasing the page layout.
    ''' </summary>
    Public Sub FormatRangeDone()
        If Not pagelayout Is Nothing Then
            pagelayout.Dispose()
            pagelayout = Nothing
        End If
    End Sub
End Class
