''' <summary>
''' Starts the card window against a fresh installation and checks what the user sees on launch: the
''' collection list, the licence prompt on a first start, and the refusal to file a card once the
''' 30-day trial has run out. Each test queues its prompt answers before it starts the window,
''' because the prompts open while the window is starting.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartListsCollectionsAndLoadsRegister()
        Dim folder As String = Install()
        File.WriteAllLines(folder & "/collectionlist.txt", {"Recipes", "Travel"})
        Dim window As form1 = Started()
        Assert.Equal({"Recipes", "Travel", "z <Add new collection>"}, window.bxcollection.Items.Cast(Of String)())
        Assert.Empty(Prompts)
        window.Close()
    End Sub

    <Fact>
    Public Sub FirstStartDeclineEndsTheProgram()
        ' A card number of 1 makes the licence prompt appear, while the default of 2 in the first
        ' test produces no prompt at all.
        Install(cardnumber:=1)
        Answer("Decline")
        Dim window As form1 = Started()
        ' Lets the pending close of the declined window run before the test checks that it was
        ' disposed.
        Application.DoEvents()
        Assert.True(window.IsDisposed)
        Assert.Equal({"Licence agreement: "}, Prompts)
    End Sub

    <Fact>
    Public Sub FirstStartAcceptShowsHelpAndCollectionHint()
        Install(cardnumber:=1)
        Answer("Accept")
        Answer("Exit")
        Dim window As form1 = Started()
        Assert.True(Legal.acceptlicense)
        Assert.Equal({"Licence agreement: ", "Add a card: "}, Prompts)
        Assert.True(window.lbcolsignal.Visible)
        window.Close()
    End Sub

    <Fact>
    Public Sub ExpiredTrialSaysSoAndAddsNoCard()
        Dim folder As String = Install(installdate:=Now.AddDays(-31))
        Seed("Recipes", "Soups")
        Answer("OK")
        Dim window As form1 = Started()
        Assert.Equal({"Your 30 days licence expired. It is time to register at www.beldaria.example."}, Prompts.Select(Function(p) p.Substring(p.IndexOf(": ") + 2)))
        Fill(window, "Recipes", "Soups", "Leek soup", "Grandmother", "Leeks, potatoes.")
        Click(window.ToolBar1, window.tbradd)
        Assert.False(File.Exists(folder & "/Recipes/Soups/2"))
        Assert.Equal("2", File.ReadAllText(folder & "/cdnumber.txt").Trim())
        window.Close()
    End Sub
End Class
