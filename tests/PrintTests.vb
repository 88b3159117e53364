Imports System.Drawing.Printing

Public Class PrintTests

    ''' <summary>
    ''' 150 lines joined by line feeds make a card longer than one printed page, which is then
    ''' opened in the editor.
    ''' </summary>
    Private Function LongCard() As Main
        Install()
        Seed("Recipes", "Soups")
        Dim lines As New List(Of String)
        For line As Integer = 1 To 150
            lines.Add("Line " & line & " of the leek soup, a card longer than one page.")
        Next
        SeedCard("Recipes", "Soups", 2, "Leek soup", String.Join(vbLf, lines))
        Dim window As Main = Editor()
        Browse(window, "Recipes", "Soups", "Leek soup")
        Return window
    End Function

    ''' <summary>
    ''' Any pixel darker than half brightness inside the area counts as ink, and the scan stops at
    ''' the first one.
    ''' </summary>
    Private Function Inked(ByVal page As Image, ByVal area As Rectangle) As Boolean
        Dim bitmap As New Bitmap(page)
        For x As Integer = area.Left To area.Right - 1
            For y As Integer = area.Top To area.Bottom - 1
                If bitmap.GetPixel(x, y).GetBrightness() < 0.5 Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' HOME/PDF is the folder where printed PDFs are looked for; it is created if missing so that
    ''' its files can be counted.
    ''' </summary>
    Private ReadOnly printed As String = Directory.CreateDirectory(Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")).FullName

    ''' <summary>The text of the newest PDF once there are more than before, waiting until it holds ending.</summary>
    Private Function PrintedText(ByVal before As Integer, ByVal ending As String) As String
        ' Polls every 100 ms for about 30 seconds; once a new file appears, the newest is read
        ' through pdftotext on each pass until its text holds the ending.
        Dim text As String = ""
        Dim waited As Integer
        Do Until text.Contains(ending) OrElse waited > 300
            Threading.Thread.Sleep(100)
            waited += 1
            If Directory.GetFiles(printed).Length > before Then
                Dim pdftotext As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & Directory.GetFiles(printed).OrderBy(Function(f) File.GetLastWriteTime(f)).Last() & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                text = pdftotext.StandardOutput.ReadToEnd()
            End If
        Loop
        Return text
    End Function

    <Fact>
    Public Sub PreviewAfterAPrintHasHeaderOnFirstPageOnlyAndAPrintAfterThePreviewLands()
        Dim window As Main = LongCard()
        Answer("OK")
        ' The print dialog is accepted through its AcceptButton.
        Answer(Sub(f) CType(f.AcceptButton, Button).PerformClick())
        window.Mnprint.PerformClick()
        Dim headers As Boolean() = Nothing, texts As Boolean() = Nothing
        Answer(Sub(f)
                   Dim preview As PrintPreviewControl = CType(f, PrintPreviewDialog).PrintPreviewControl
                   ' page_infos stays empty until a preview is generated, so GeneratePreview is
                   ' raised to build the pages to inspect.
                   If Field(preview, "page_infos") Is Nothing Then Raise(preview, "GeneratePreview")
                   Dim pages As PreviewPageInfo() = CType(Field(preview, "page_infos"), PreviewPageInfo())
                   ' The band from 50 to 98 lies above the text, which starts at 100: after the
                   ' earlier print, the header is inked on page one only and text on all three
                   ' pages.
                   headers = pages.Select(Function(p) Inked(p.Image, New Rectangle(95, 50, 500, 49))).ToArray()
                   texts = pages.Select(Function(p) Inked(p.Image, New Rectangle(100, 100, 627, 100))).ToArray()
                   f.Close()
               End Sub)
        window.Mnprintpreview.PerformClick()
        Assert.Equal({True, False, False}, headers)
        Assert.Equal({True, True, True}, texts)
        Dim before As Integer = Directory.GetFiles(printed).Length
        window.Maincard.AppendText(vbLf & "After the preview.")
        Dim begun As Integer
        ' Counting BeginPrint shows that a cancelled print dialog starts no print job.
        AddHandler window.PrintDocument1.BeginPrint, Sub() begun += 1
        Answer("OK")
        Answer("Cancel")
        window.Mnprint.PerformClick()
        Assert.Equal(0, begun)
        Answer(Sub(f) CType(f.AcceptButton, Button).PerformClick())
        window.Mnprint.PerformClick()
        ' The print after the preview holds the text appended later.
        Assert.Contains("After the preview.", PrintedText(before, "After the preview."))
    End Sub

    <Fact>
    Public Sub PrintSavesEditedCardFirstAndLandsAsPdf()
        Dim window As Main = LongCard()
        Dim before As Integer = Directory.GetFiles(printed).Length
        window.Maincard.AppendText(vbLf & "The end.")
        ' Cancel then OK refuses to print the edited card, as the last message says.
        Answer("Cancel")
        Answer("OK")
        window.Mnprint.PerformClick()
        Assert.EndsWith("OK. I will not print then", Prompts.Last())
        Answer("OK")
        window.MnPagesetup.PerformClick()
        Answer("OK")
        Answer(Sub(f) CType(f.AcceptButton, Button).PerformClick())
        ' Printing saves the card first, so the file ends with the appended line.
        window.Mnprint.PerformClick()
        Dim saved As New RichTextBox()
        saved.LoadFile(Installation.infobankfolder & "/Recipes/Soups/2")
        Assert.EndsWith("The end.", saved.Text.Trim())
        Dim text As String = PrintedText(before, "The end.")
        ' The header leads: title, then collection and topic, then source and date.
        Assert.Matches("Title: +Leek soup\s+Collection: +Recipes +Topic: +Soups\s+Source: +Aunt +Date: +\d", text)
        ' Each line appears once, so none is lost or repeated at the page break.
        For line As Integer = 1 To 150
            Assert.Single(System.Text.RegularExpressions.Regex.Matches(text, "Line " & line & " of"))
        Next
        ' Pages are split at form feeds, and the card's lines span two of them.
        Assert.Equal(2, text.Split(ChrW(12)).Count(Function(page) page.Contains("Line ")))
        Assert.Equal(5, Prompts.Count)
        window.Maincard.AppendText(vbLf & "Unsaved.")
        Answer("Cancel")
        Answer("OK")
        window.Mnprint.PerformClick()
        Click(window.ToolBar1, window.SaveCard)
        Answer(Sub(f) f.Close())
        ' After saving, printing goes straight to the print dialog, which is closed here without
        ' printing.
        window.Mnprint.PerformClick()
        Assert.StartsWith("Print: ", Prompts.Last())
    End Sub
End Class
