''' <summary>
''' Exercises the editor window, Main, which browses collections, then topics, then titles in one
''' list and shows the chosen card. Filled seeds two collections with four cards, numbered 2 to 5,
''' and Editor opens the window; Browse clicks names in the list in turn, and Listed reads what the
''' list shows. A collection or topic action is armed by its toolbar button and a Yes, and is then
''' applied to the name picked next with Browse. The assertions check folders, topic and title
''' files, the register and the list shown afterward.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Recipes gets Soups and Cakes, and Travel gets Islands; cards 2 and 3 are soups, 4 a cake and
    ''' 5 Crete, and the register lists them in that order, as later assertions show.
    ''' </summary>
    Private Function Filled() As String
        Dim folder As String = Install()
        Seed("Recipes", "Soups", "Cakes")
        Seed("Travel", "Islands")
        SeedCard("Recipes", "Soups", 2, "Leek soup", "Leeks and potatoes.")
        SeedCard("Recipes", "Soups", 3, "Onion soup", "Onions.")
        SeedCard("Recipes", "Cakes", 4, "Apple cake", "Apples.")
        SeedCard("Travel", "Islands", 5, "Crete", "Knossos.")
        Return folder
    End Function

    <Fact>
    Public Sub BrowseCollectionsTopicsTitlesAndCard()
        Filled()
        ' Notes also gets a Soups topic with its own card, so one topic name is shared by two
        ' collections.
        Seed("Notes", "Soups")
        SeedCard("Notes", "Soups", 6, "Miso soup", "Miso.")
        Dim window As Main = Editor()
        ' Collections are listed sorted.
        Assert.Equal({"Notes", "Recipes", "Travel"}, Listed(window))
        Browse(window, "Recipes")
        Assert.Equal({"Cakes", "Soups"}, Listed(window))
        Browse(window, "Soups")
        ' Only the Recipes soups appear and Miso soup is left out, so titles are picked by
        ' collection and topic together.
        Assert.Equal({"Leek soup", "Onion soup"}, Listed(window))
        Browse(window, "Onion soup")
        ' Choosing a title loads that card's file into Maincard.
        Assert.Equal("Onions.", window.Maincard.Text.Trim())
        Assert.Empty(Prompts)
        window.Close()
    End Sub

    <Fact>
    Public Sub CollectionAndTopicViewGoBackUp()
        Filled()
        Dim window As Main = Editor()
        Browse(window, "Recipes", "Soups", "Leek soup")
        Answer("No")
        ' Topic view goes back to the current collection's topics and empties the card.
        Click(window.ToolBar1, window.Topicview)
        Assert.Equal({"Cakes", "Soups"}, Listed(window))
        Assert.Equal("", window.Maincard.Text)
        ' Collection view goes back one more level, to all collections.
        Click(window.ToolBar1, window.Collectionview)
        Assert.Equal({"Recipes", "Travel"}, Listed(window))
        Browse(window, "Travel")
        Assert.Equal({"Islands"}, Listed(window))
        window.Close()
    End Sub

    <Fact>
    Public Sub DeleteCollectionRemovesFolderListAndRegisterEntries()
        Dim folder As String = Filled()
        Dim window As Main = Editor()
        Answer("Yes")
        ' Clicking the button arms the delete; Browse then applies it to the collection clicked
        ' next.
        Click(window.ToolBar1, window.Deletecollection)
        Browse(window, "Recipes")
        Assert.False(Directory.Exists(folder & "/Recipes"))
        Assert.Equal({"Travel"}, File.ReadAllLines(folder & "/collectionlist.txt"))
        ' Every register entry of Recipes is removed, leaving only Crete.
        Assert.Equal({"Crete"}, Register().Cast(Of Card)().Select(Function(c) c.Title))
        Assert.Equal({"Travel"}, Listed(window))
        window.Close()
    End Sub

    <Fact>
    Public Sub RenameCollectionMovesFolderTopicFileAndRegister()
        Dim folder As String = Filled()
        Dim window As Main = Editor()
        Answer("Yes")
        Click(window.ToolBar1, window.Renamecollection)
        ' Kitchen is the new name, and Recipes, clicked next, is the collection renamed.
        Answer("OK", "Kitchen")
        Browse(window, "Recipes")
        Assert.False(Directory.Exists(folder & "/Recipes"))
        Assert.True(File.Exists(folder & "/Kitchen/Soups/2"))
        ' The topic file is renamed along with the collection and keeps its lines in order.
        Assert.Equal({"Soups", "Cakes"}, File.ReadAllLines(folder & "/Kitchen/KitchenTopic.txt"))
        Assert.False(File.Exists(folder & "/Kitchen/RecipesTopic.txt"))
        Assert.Equal({"Kitchen", "Travel"}, File.ReadAllLines(folder & "/collectionlist.txt"))
        ' All three Recipes cards now point at Kitchen, while Crete keeps Travel.
        Assert.Equal({"Kitchen", "Kitchen", "Kitchen", "Travel"}, Register().Cast(Of Card)().Select(Function(c) c.Cdcollection))
        ' collectionset.bin holds a binary-serialised ArrayList of CollectionUpdate, whose first
        ' entry records this rename.
        Using sets As New FileStream(folder & "/collectionset.bin", FileMode.Open)
            Dim renamed As CollectionUpdate = CType(CType(New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(sets), ArrayList)(0), CollectionUpdate)
            Assert.Equal({"Recipes", "Kitchen"}, {renamed.oldCollectionname, renamed.newCollectionname})
        End Using
        ' Browsing under the new name lists the same titles, so register and folders agree.
        Browse(window, "Kitchen", "Soups")
        Assert.Equal({"Leek soup", "Onion soup"}, Listed(window))
        window.Close()
    End Sub

    <Fact>
    Public Sub DeleteTopicRemovesFolderListAndRegisterEntries()
        Dim folder As String = Filled()
        Dim window As Main = Editor()
        ' The collection is chosen before arming, so the topic clicked next is taken from it.
        Browse(window, "Recipes")
        Answer("Yes")
        Click(window.ToolBar1, window.Deletetopic)
        Browse(window, "Soups")
        Assert.False(Directory.Exists(folder & "/Recipes/Soups"))
        ' Soups leaves the topic file and both its cards leave the register; Apple cake and Crete
        ' stay.
        Assert.Equal({"Cakes"}, File.ReadAllLines(folder & "/Recipes/RecipesTopic.txt"))
        Assert.Equal({"Apple cake", "Crete"}, Register().Cast(Of Card)().Select(Function(c) c.Title))
        Assert.Equal({"Cakes"}, Listed(window))
        window.Close()
    End Sub

    <Fact>
    Public Sub RenameTopicMovesFolderListAndRegister()
        Dim folder As String = Filled()
        ' A Soups topic in Notes as well checks that only the chosen collection's topic is
        ' renamed.
        Seed("Notes", "Soups")
        SeedCard("Notes", "Soups", 6, "Miso soup", "Miso.")
        Dim window As Main = Editor()
        Browse(window, "Recipes")
        Answer("Yes")
        Click(window.ToolBar1, window.RenameTopic)
        Answer("OK", "Broths")
        Browse(window, "Soups")
        Assert.True(File.Exists(folder & "/Recipes/Broths/2"))
        Assert.False(Directory.Exists(folder & "/Recipes/Soups"))
        ' Broths takes Soups' place at the head of the topic file.
        Assert.Equal({"Broths", "Cakes"}, File.ReadAllLines(folder & "/Recipes/RecipesTopic.txt"))
        ' Both Recipes soups now read Broths, while Miso soup in Notes still reads Soups.
        Assert.Equal({"Broths", "Broths", "Cakes", "Islands", "Soups"}, Register().Cast(Of Card)().Select(Function(c) c.Topic))
        Browse(window, "Broths")
        Assert.Equal({"Leek soup", "Onion soup"}, Listed(window))
        window.Close()
    End Sub

    <Fact>
    Public Sub DeleteCardRemovesFileAndRegisterEntry()
        Dim folder As String = Filled()
        Dim window As Main = Editor()
        Browse(window, "Recipes", "Soups", "Leek soup")
        Answer("Yes")
        ' Only card 2's file and register entry go; card 3 in the same folder stays.
        Click(window.ToolBar1, window.Deletecard)
        Assert.False(File.Exists(folder & "/Recipes/Soups/2"))
        Assert.True(File.Exists(folder & "/Recipes/Soups/3"))
        Assert.Equal({"Onion soup", "Apple cake", "Crete"}, Register().Cast(Of Card)().Select(Function(c) c.Title))
        Assert.Equal({"Onion soup"}, Listed(window))
        window.Close()
    End Sub

    <Fact>
    Public Sub ChangeTitleRefusesExistingAndRenewsRegisterAndList()
        Dim folder As String = Filled()
        Seed("Notes", "Soups")
        SeedCard("Notes", "Soups", 6, "Miso soup", "Miso.")
        Dim window As Main = Editor()
        Browse(window, "Recipes", "Soups", "Leek soup")
        ' Yes agrees to change the title; Crete, a title in another collection, is refused, and
        ' Potato soup is taken on the second try.
        Answer("Yes")
        Answer("OK", "Crete")
        Answer("OK", "Potato soup")
        Click(window.ToolBar1, window.Titlechange)
        Assert.EndsWith("Existing title. Change it.", Prompts.Last())
        ' The register entry is renamed where it stood, first, while titlelist.txt gets the new
        ' title at its end.
        Assert.Equal({"Potato soup", "Onion soup", "Apple cake", "Crete", "Miso soup"}, Register().Cast(Of Card)().Select(Function(c) c.Title))
        Assert.Equal("Potato soup", File.ReadAllLines(folder & "/titlelist.txt").Last())
        ' The list shows the topic's titles sorted, the new one included.
        Assert.Equal({"Onion soup", "Potato soup"}, Listed(window))
        window.Close()
    End Sub

    <Fact>
    Public Sub EditFormatAndSaveCard()
        Dim folder As String = Filled()
        Dim window As Main = Editor()
        Browse(window, "Recipes", "Soups", "Leek soup")
        Dim card As RichTextBox = window.Maincard
        card.Select(0, 5)
        ' Red, bold, underline and italic are applied in turn to the first five characters, Leeks.
        For Each button As ToolBarButton In {window.Colorfont, window.Boldfont, window.Underlinefont, window.Italicfont}
            Click(window.ToolBar1, button)
        Next
        Assert.Equal(Color.Red.ToArgb(), card.SelectionColor.ToArgb())
        Assert.True(card.SelectionFont.Italic)
        ' Blue replaces red on the same selection.
        Click(window.ToolBar1, window.bluefont)
        Assert.Equal(Color.Blue.ToArgb(), card.SelectionColor.ToArgb())
        window.Mnsize16.PerformClick()
        Assert.Equal(16.0F, card.SelectionFont.Size)
        Answer("OK")
        window.Mntype.PerformClick()
        window.ctcopy.PerformClick()
        card.Select(card.TextLength, 0)
        window.ctpaste.PerformClick()
        ' After Leeks is pasted at the end, cutting the four characters from 6, and plus a space,
        ' leaves Leeks potatoes., which undo restores.
        card.Select(6, 4)
        window.ctcut.PerformClick()
        Assert.StartsWith("Leeks potatoes.", card.Text)
        window.ctundo.PerformClick()
        Assert.StartsWith("Leeks and", card.Text)
        ' Saving writes RTF: reloaded, it gives the same text with the first five characters still
        ' blue.
        Click(window.ToolBar1, window.SaveCard)
        Dim saved As New RichTextBox()
        saved.LoadFile(folder & "/Recipes/Soups/2")
        Assert.Equal(card.Text.Trim(), saved.Text.Trim())
        saved.Select(0, 5)
        Assert.Equal(Color.Blue.ToArgb(), saved.SelectionColor.ToArgb())
        Assert.Equal({"Font: "}, Prompts.Select(Function(p) p.Substring(0, p.IndexOf(": ") + 2)))
        window.Close()
    End Sub

    <Fact>
    Public Sub ExitEditorOffersToSaveEditedCard()
        Dim folder As String = Filled()
        Dim window As form1 = Started()
        Dim stayed As Boolean
        ' The delegate edits the card, then uses Gotocard twice, first cancelling and then
        ' accepting the save question.
        Answer(Sub(f)
                   Dim editor As Main = CType(f, Main)
                   Browse(editor, "Recipes", "Soups", "Leek soup")
                   editor.Maincard.Text = "Leeks only."
                   Answer("Cancel")
                   Click(editor.ToolBar1, editor.Gotocard)
                   ' Cancel keeps the editor open.
                   stayed = editor.Visible
                   Answer("Yes")
                   Click(editor.ToolBar1, editor.Gotocard)
               End Sub)
        Click(window.ToolBar1, window.Gotoeditor)
        ' The card window is enabled again, and the card file holds the edited text.
        Assert.True(window.Enabled)
        Assert.True(stayed)
        Dim saved As New RichTextBox()
        saved.LoadFile(folder & "/Recipes/Soups/2")
        Assert.Equal("Leeks only.", saved.Text.Trim())
        Assert.EndsWith("Do you want to save your edited card?", Prompts.Last())
        ' An unchanged card leaves with no save question, so the last dialog recorded is the
        ' editor's own.
        Answer(Sub(f) Click(CType(f, Main).ToolBar1, CType(f, Main).Gotocard))
        Click(window.ToolBar1, window.Gotoeditor)
        Assert.StartsWith("Main: ", Prompts.Last())
        window.Close()
    End Sub

    <Fact>
    Public Sub RenameCollectionRefusesBadNameAndAsksAgainForExistingOne()
        Dim folder As String = Filled()
        Seed("Empty")
        Dim window As Main = Editor()
        Answer("Yes")
        Click(window.ToolBar1, window.Renamecollection)
        ' A 300-letter name is refused with the letters-and-spaces message, and the Recipes click
        ' that follows renames nothing.
        Answer("OK", New String("a"c, 300))
        Answer("OK")
        Browse(window, "Recipes")
        Assert.EndsWith("Only letters and spaces are allowed in the collection name. No puntuaction marks", Prompts.Last())
        Assert.True(Directory.Exists(folder & "/Recipes/Soups"))
        ' The rename stays armed after the refusal: Empty, an existing collection, makes it ask
        ' again, and Kitchen is then taken, all on one Recipes click.
        Answer("OK", "Empty")
        Answer("OK", "Kitchen")
        Browse(window, "Recipes")
        Assert.EndsWith("Existing collection. Change it.", Prompts.Last())
        Assert.True(File.Exists(folder & "/Kitchen/Soups/2"))
        ' The collection list ends up sorted, with Kitchen in place of Recipes.
        Assert.Equal({"Empty", "Kitchen", "Travel"}, File.ReadAllLines(folder & "/collectionlist.txt"))
    End Sub

    <Fact>
    Public Sub RenameCollectionWithoutTopicsMovesItsFolder()
        ' Empty has no topics, yet the rename still moves its folder and its list entry.
        Dim folder As String = Install()
        Seed("Empty")
        Dim window As Main = Editor()
        Answer("Yes")
        Click(window.ToolBar1, window.Renamecollection)
        Answer("OK", "Bare")
        Browse(window, "Empty")
        Assert.True(Directory.Exists(folder & "/Bare"))
        Assert.False(Directory.Exists(folder & "/Empty"))
        Assert.Equal({"Bare"}, File.ReadAllLines(folder & "/collectionlist.txt"))
    End Sub

    <Fact>
    Public Sub RenameTopicAsksAgainForExistingName()
        Dim folder As String = Filled()
        File.Delete(folder & "/Recipes/Cakes/4")
        Dim window As Main = Editor()
        Browse(window, "Recipes")
        Answer("Yes")
        Click(window.ToolBar1, window.RenameTopic)
        ' Cakes is an existing topic, so the name is asked for again and Broths is taken.
        Answer("OK", "Cakes")
        Answer("OK", "Broths")
        Browse(window, "Soups")
        Assert.True(File.Exists(folder & "/Recipes/Broths/2"))
        Assert.Equal({"Broths", "Cakes"}, File.ReadAllLines(folder & "/Recipes/RecipesTopic.txt"))
    End Sub

    <Fact>
    Public Sub MissingCardFileSaysSoAndGoesBackToCollections()
        Dim folder As String = Filled()
        ' Card 3's file goes while its register entry stays, so choosing Onion soup finds no
        ' content.
        File.Delete(folder & "/Recipes/Soups/3")
        Dim window As Main = Editor()
        Answer("OK")
        Browse(window, "Recipes", "Soups", "Onion soup")
        Assert.EndsWith("I cannot find the card content", Prompts.Last())
        ' After the message, the card stays empty.
        Assert.Equal("", window.Maincard.Text)
    End Sub

    <Fact>
    Public Sub LeavingAnEditedCardForTheCollectionsOffersToSaveIt()
        Dim folder As String = Filled()
        Dim window As Main = Editor()
        Browse(window, "Recipes", "Soups", "Leek soup")
        ' Leaving an edited card for the collection view asks to save it; Yes writes the file
        ' first.
        window.Maincard.Text = "Leeks only."
        Answer("Yes")
        Click(window.ToolBar1, window.Collectionview)
        Dim saved As New RichTextBox()
        saved.LoadFile(folder & "/Recipes/Soups/2")
        Assert.Equal("Leeks only.", saved.Text.Trim())
        Assert.Equal({"Recipes", "Travel"}, Listed(window))
    End Sub
End Class
