''' <summary>
''' Drives the card window, form1, through its toolbar, menus and lists, and checks what lands in
''' the installation folder: card files, the title, collection and topic lists, the card counter and
''' the register. Install gives the data folder the assertions read, Seed writes a collection with
''' its topics, and Started opens the window. Replies to dialogs are given with Answer before the
''' click that raises them, in the order the dialogs come, either as a button with optional typed
''' text or as a delegate that drives the opened form. The assertions then read Prompts, whose
''' entries each begin with the dialog's title and a colon.
''' </summary>
Public Class CardWindowTests

    <Fact>
    Public Sub AddCardSavesRtfTitleNumberAndRegister()
        Dim folder As String = Install()
        Seed("Recipes", "Soups")
        Dim window As form1 = Started()
        Fill(window, "Recipes", "Soups", "Leek soup", "Grandmother", "Leeks, potatoes.")
        Click(window.ToolBar1, window.tbradd)
        ' A fully filled card raises no dialog at all.
        Assert.Empty(Prompts)
        ' The card file is named by its number inside its collection and topic folders and holds
        ' RTF; the first card gets 2, and the counter in cdnumber.txt moves on to 3.
        Assert.StartsWith("{\rtf", File.ReadAllText(folder & "/Recipes/Soups/2"))
        Assert.Equal({"Leek soup"}, File.ReadAllLines(folder & "/titlelist.txt"))
        Assert.Equal("3", File.ReadAllText(folder & "/cdnumber.txt").Trim())
        ' Field reads the window's private register list; the new entry keeps title, topic,
        ' collection, source and the number of its file.
        Dim card As Card = CType(Field(window, "cardlist")(0), Card)
        Assert.Equal({"Leek soup", "Soups", "Recipes", "Grandmother", "2"}, {card.Title, card.Topic, card.Cdcollection, card.Source, card.cdnumber.ToString()})
        ' A successful add empties the content box, ready for the next card.
        Assert.Equal("", window.bxcontent.Text)
        window.Close()
    End Sub

    <Fact>
    Public Sub NewCollectionMakesItsFolderAndListsIt()
        Dim folder As String = Install()
        Seed("Recipes", "Soups")
        Dim window As form1 = Started()
        ' Choosing the add entry asks for a name, which this answer types in.
        Answer("OK", "Travel")
        ' With its leading z, the add entry sorts after the real names, as the topic lists in
        ' other tests show.
        window.bxcollection.SelectedItem = "z <Add new collection>"
        Assert.True(Directory.Exists(folder & "/Travel"))
        Assert.Equal({"Recipes", "Travel"}, File.ReadAllLines(folder & "/collectionlist.txt"))
        Assert.Equal("Travel", window.bxcollection.Text)
        ' A new collection has no topics yet, so only the add entry is offered.
        Assert.Equal({"z <Add new topic>"}, window.cmtopic.Items.Cast(Of String)())
        ' Recipes already exists, so the name is refused; the second OK dismisses the refusal and
        ' the collection list stays as it was.
        Answer("OK", "Recipes")
        Answer("OK")
        window.bxcollection.SelectedItem = "z <Add new collection>"
        Assert.EndsWith("You already have a topic of a collection with this name. Choose a new collection name or create a new collection.", Prompts.Last())
        Assert.Equal({"Recipes", "Travel"}, File.ReadAllLines(folder & "/collectionlist.txt"))
        window.Close()
    End Sub

    <Fact>
    Public Sub NewTopicMakesItsFolderAndLists()
        Dim folder As String = Install()
        Seed("Recipes", "Soups")
        ' Travel is seeded with no topics, giving a second collection to add one to.
        Seed("Travel")
        Dim window As form1 = Started()
        window.bxcollection.SelectedItem = "Travel"
        Answer("OK", "Islands")
        window.cmtopic.SelectedItem = "z <Add new topic>"
        Assert.True(Directory.Exists(folder & "/Travel/Islands"))
        ' The topic goes into the collection's own file, the collection name plus Topic.txt, and
        ' is appended to generallist.txt, which spans every collection.
        Assert.Equal({"Islands"}, File.ReadAllLines(folder & "/Travel/TravelTopic.txt"))
        Assert.Equal({"Soups", "Islands"}, File.ReadAllLines(folder & "/generallist.txt"))
        Assert.Equal("Islands", window.cmtopic.Text)
        ' Soups already exists under Recipes, so the new topic becomes Soups_Travel, topic and
        ' collection joined by an underscore, and its folder and selection use that name.
        Answer("OK", "Soups")
        window.cmtopic.SelectedItem = "z <Add new topic>"
        Assert.True(Directory.Exists(folder & "/Travel/Soups_Travel"))
        Assert.Equal("Soups_Travel", window.cmtopic.Text)
        window.Close()
    End Sub

    <Fact>
    Public Sub ChoosingACollectionLoadsItsTopics()
        Install()
        ' The topic file holds Soups twice.
        Seed("Recipes", "Soups", "Cakes", "Soups")
        Seed("Travel", "Islands")
        Dim window As form1 = Started()
        window.bxcollection.SelectedItem = "Recipes"
        ' The topics come out sorted, with the duplicate Soups shown once and the add entry last.
        Assert.Equal({"Cakes", "Soups", "z <Add new topic>"}, window.cmtopic.Items.Cast(Of String)())
        window.bxcollection.SelectedItem = "Travel"
        ' Switching collections replaces the topic list rather than adding to it.
        Assert.Equal({"Islands", "z <Add new topic>"}, window.cmtopic.Items.Cast(Of String)())
        Assert.Empty(Prompts)
        window.Close()
    End Sub

    <Fact>
    Public Sub AddCardRefusesMissingPartsAndAsksForANewTitle()
        Dim folder As String = Install()
        Seed("Recipes", "Soups")
        Dim window As form1 = Started()
        ' Each entry pairs the expected refusal message with the action that blanks one field
        ' after a full fill.
        Dim refusals As New Dictionary(Of String, Action) From {
            {"Add some content to the card", Sub() window.bxcontent.Text = ""},
            {"You need to include a Title to this card", Sub() window.tbtitle.Text = ""},
            {"You need to include a the source of the information in the card", Sub() window.tbsource.Text = ""},
            {"You need to select or add a Topic of the information in the card", Sub() window.cmtopic.SelectedIndex = -1}}
        For Each refusal In refusals
            Fill(window, "Recipes", "Soups", "Leek soup", "Grandmother", "Leeks.")
            refusal.Value.Invoke()
            ' One OK per attempt dismisses that attempt's refusal.
            Answer("OK")
            Click(window.ToolBar1, window.tbradd)
            Assert.EndsWith(refusal.Key, Prompts.Last())
        Next
        ' No refused attempt uses up a card number: the counter still reads 2.
        Assert.Equal("2", File.ReadAllText(folder & "/cdnumber.txt").Trim())
        Fill(window, "Recipes", "Soups", "Leek soup", "Grandmother", "Leeks.")
        Click(window.ToolBar1, window.tbradd)
        ' Same title again: Yes answers whether to change it, and Leek soup 2 is typed as the new
        ' title.
        Fill(window, "Recipes", "Soups", "Leek soup", "Aunt", "Leeks again.")
        Answer("Yes")
        Answer("OK", "Leek soup 2")
        Click(window.ToolBar1, window.tbradd)
        ' The question is second to last because the input box for the new title follows it.
        Assert.EndsWith("This title already exists. Do you want to change it?", Prompts(Prompts.Count - 2))
        Assert.Equal({"Leek soup", "Leek soup 2"}, File.ReadAllLines(folder & "/titlelist.txt"))
        ' The renamed card takes the next number, 3.
        Assert.True(File.Exists(folder & "/Recipes/Soups/3"))
        window.Close()
    End Sub

    <Fact>
    Public Sub ClearTheCardAfterYes()
        Install()
        Dim window As form1 = Started()
        window.tbtitle.Text = "Leek soup"
        window.tbsource.Text = "Aunt"
        window.bxcontent.Text = "Leeks."
        ' No keeps the card; only after Yes are content, source and title all emptied.
        Answer("No")
        Click(window.ToolBar1, window.tbrclear)
        Assert.Equal("Leeks.", window.bxcontent.Text)
        Answer("Yes")
        Click(window.ToolBar1, window.tbrclear)
        Assert.Equal({"", "", ""}, {window.bxcontent.Text, window.tbsource.Text, window.tbtitle.Text})
        window.Close()
    End Sub

    <Fact>
    Public Sub DeleteTopicTakesItOffTheList()
        Install()
        Seed("Recipes", "Soups", "Cakes")
        Dim window As form1 = Started()
        window.bxcollection.SelectedItem = "Recipes"
        window.cmtopic.SelectedItem = "Soups"
        ' Yes confirms; Soups leaves the list, and the add entry stays.
        Answer("Yes")
        Click(window.ToolBar1, window.tbrdeletetopic)
        Assert.Equal({"Cakes", "z <Add new topic>"}, window.cmtopic.Items.Cast(Of String)())
        window.Close()
    End Sub

    <Fact>
    Public Sub FormattingColoursBoldFontsAndEditMenu()
        Install()
        Dim window As form1 = Started()
        Dim card As RichTextBox = window.bxcontent
        card.Text = "one two"
        card.Select(0, 3)
        ' colorfont turns the selection red and bluefont turns it blue, each acting on the
        ' selection only.
        Click(window.ToolBar1, window.colorfont)
        Assert.Equal(Color.Red.ToArgb(), card.SelectionColor.ToArgb())
        Click(window.ToolBar1, window.bluefont)
        Assert.Equal(Color.Blue.ToArgb(), card.SelectionColor.ToArgb())
        Click(window.ToolBar1, window.Boldfont)
        Assert.True(card.SelectionFont.Bold)
        window.mnsize16.PerformClick()
        Assert.Equal(16.0F, card.SelectionFont.Size)
        window.mnsize12.PerformClick()
        Assert.Equal(12.0F, card.SelectionFont.Size)
        window.mnsize14.PerformClick()
        Assert.Equal(14.0F, card.SelectionFont.Size)
        ' OK accepts the font dialog as it stands, so the 14 point size survives.
        Answer("OK")
        window.Mntype.PerformClick()
        Assert.Equal(14.0F, card.SelectionFont.Size)
        ' Copy takes one; pasting at the end gives one twoone, cutting one and its space leaves
        ' twoone, and undo brings back the text from before the cut.
        window.ctcopy.PerformClick()
        card.Select(7, 0)
        window.ctpaste.PerformClick()
        Assert.Equal("one twoone", card.Text)
        card.Select(0, 4)
        window.ctcut.PerformClick()
        Assert.Equal("twoone", card.Text)
        window.ctundo.PerformClick()
        Assert.Equal("one twoone", card.Text)
        ' Cutting every recorded prompt down to its title shows the font dialog was the only
        ' dialog raised.
        Assert.Equal({"Font: "}, Prompts.Select(Function(p) p.Substring(0, p.IndexOf(": ") + 2)))
        window.Close()
    End Sub

    <Fact>
    Public Sub OpenCardFileSavesPendingCardAndOpensEditor()
        Dim folder As String = Install()
        Seed("Recipes", "Soups")
        Dim window As form1 = Started()
        Fill(window, "Recipes", "Soups", "Leek soup", "Grandmother", "Leeks.")
        Dim listed As String() = Nothing
        ' The delegate receives the opened editor, reads its collection list and goes back to the
        ' card window through Gotocard.
        Answer(Sub(f)
                   Dim editor As Main = CType(f, Main)
                   listed = editor.m_list.Items.Cast(Of String)().ToArray()
                   Click(editor.ToolBar1, editor.Gotocard)
               End Sub)
        Click(window.ToolBar1, window.Gotoeditor)
        ' Opening the editor first saves the filled card: it is in the register, its file exists
        ' as number 2, and editorusage.txt reads 1 after one opening.
        Assert.Equal({"Recipes"}, listed)
        Assert.Equal("Leek soup", CType(Register()(0), Card).Title)
        Assert.True(File.Exists(folder & "/Recipes/Soups/2"))
        Assert.Equal("1", File.ReadAllText(folder & "/editorusage.txt").Trim())
        window.Close()
    End Sub

    <Fact>
    Public Sub QuitSavesPendingCardWritesRegisterAndEnds()
        Dim folder As String = Install()
        Seed("Recipes", "Soups")
        Dim window As form1 = Started()
        Fill(window, "Recipes", "Soups", "Leek soup", "Grandmother", "Leeks.")
        ' Quitting saves the filled card and writes the register before the window is disposed.
        Click(window.ToolBar1, window.quit)
        Assert.True(window.IsDisposed)
        Assert.Equal("Leek soup", CType(Register()(0), Card).Title)
        Assert.True(File.Exists(folder & "/Recipes/Soups/2"))
    End Sub

    <Fact>
    Public Sub HelpMenuShowsGuideAndHowTos()
        Install()
        Dim window As form1 = Started()
        Dim guide As String = Nothing
        ' The user guide is read from the form's rich text box, and the form is closed with its
        ' Exit button.
        Answer(Sub(f)
                   guide = Find(Of RichTextBox)(f).Text
                   Find(Of Button)(f, "Exit").PerformClick()
               End Sub)
        window.Readmefirst.PerformClick()
        Assert.StartsWith("Infobank user guide", guide)
        ' Each how-to item opens a dialog titled with the item's own text, closed through Exit.
        For Each item As MenuItem In {window.help_add, window.help_edit, window.helpprint}
            Answer(Sub(f) Find(Of Button)(f, "Exit").PerformClick())
            item.PerformClick()
            Assert.StartsWith(item.Text & ": ", Prompts.Last())
        Next
        window.Close()
    End Sub

    <Fact>
    Public Sub VideoDemoPlaysStopsAndExits()
        Dim folder As String = Install()
        Dim window As form1 = Started()
        Dim shown As New List(Of String)
        ' The player's text records each step: the clip being played, the stop, then the next
        ' clip.
        Answer(Sub(f)
                   Dim videos As Videos = CType(f, Videos)
                   videos.Playadd.PerformClick()
                   shown.Add(videos.AxWindowsMediaPlayer1.Text)
                   videos.btstop.PerformClick()
                   shown.Add(videos.AxWindowsMediaPlayer1.Text)
                   videos.Playedit.PerformClick()
                   shown.Add(videos.AxWindowsMediaPlayer1.Text)
                   videos.btexit.PerformClick()
               End Sub)
        window.menHowtoVideos.PerformClick()
        ' The clips are the two .wmv files in the installation folder, played by their full paths.
        Assert.Equal({"Playing " & folder & "/cardaddsession.wmv", "Stopped " & folder & "/cardaddsession.wmv", "Playing " & folder & "/cardeditsession.wmv"}, shown)
        ' Only the video window itself was recorded; playing and stopping raise no dialog.
        Assert.Equal(1, Prompts.Count)
        window.Close()
    End Sub

    <Fact>
    Public Sub WrongRegistrationKeyWritesNothingAndAboutShows()
        Dim folder As String = Install()
        Dim window As form1 = Started()
        ' The typed key is refused, and the OK dismisses the message about buying one.
        Answer("OK", "123-45-67-8")
        Answer("OK")
        window.MenuItem5.PerformClick()
        Assert.EndsWith("Purchase a registration key at beldaria.example", Prompts.Last())
        ' A refused key leaves regist.txt empty.
        Assert.Equal("", File.ReadAllText(folder & "/regist.txt"))
        Answer("OK")
        window.menabout.PerformClick()
        ' About opens a dialog titled About Infobank.
        Assert.StartsWith("About Infobank: ", Prompts.Last())
        window.Close()
    End Sub

    <Fact>
    Public Sub LinkInCardOpensWithSystemHandler()
        Dim folder As String = Install()
        ' The script writes its first argument to a file named opened, so the test can see the URL
        ' the card passed on.
        File.WriteAllText(folder & "/browser", "#!/bin/sh" & vbLf & "echo ""$1"" > """ & folder & "/opened""" & vbLf)
        Process.Start("chmod", "+x " & folder & "/browser").WaitForExit()
        ' BROWSER is set to the script so that the link is opened through it.
        Environment.SetEnvironmentVariable("BROWSER", folder & "/browser")
        Dim window As form1 = Started()
        ' Raise calls the protected OnLinkClicked, as a click on a link in the card would.
        Raise(window.bxcontent, "OnLinkClicked", New LinkClickedEventArgs("http://example.invalid/card"))
        Dim waited As Integer
        ' The handler runs as a separate process, so the file is polled every 100 ms for about ten
        ' seconds, 101 checks at most.
        Do Until File.Exists(folder & "/opened") OrElse waited > 100
            Threading.Thread.Sleep(100)
            waited += 1
        Loop
        Assert.Equal("http://example.invalid/card", File.ReadAllText(folder & "/opened").Trim())
        window.Close()
    End Sub
End Class
