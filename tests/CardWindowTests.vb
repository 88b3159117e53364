Imports System.Runtime.Serialization.Formatters.Binary

Public Class CardWindowTests

    <Fact>
    Public Sub AddCardSavesRtfTitleNumberAndRegister()
        Dim folder As String = Install()
        Seed("Recipes", "Soups")
        Dim window As form1 = Started()
        Fill(window, "Recipes", "Soups", "Leek soup", "Grandmother", "Leeks, potatoes.")
        Click(window.ToolBar1, window.tbradd)
        Assert.Empty(Prompts)
        Assert.StartsWith("{\rtf", File.ReadAllText(folder & "/Recipes/Soups/2"))
        Assert.Equal({"Leek soup"}, File.ReadAllLines(folder & "/titlelist.txt"))
        Assert.Equal("3", File.ReadAllText(folder & "/cdnumber.txt").Trim())
        Dim card As Card = CType(Field(window, "cardlist")(0), Card)
        Assert.Equal({"Leek soup", "Soups", "Recipes", "Grandmother", "2"}, {card.Title, card.Topic, card.Cdcollection, card.Source, card.cdnumber.ToString()})
        Assert.Equal("", window.bxcontent.Text)
        window.Close()
    End Sub
End Class
