''' <summary>
''' Checks the HTML helpers against small documents parsed by HtmlAgilityPack. It also checks that
''' StartLoading grants one holder at a time: a second request stays pending until the first holder
''' is disposed.
''' </summary>
Public Class HelperTests
    Private Shared Function Parse(html As String) As HtmlAgilityPack.HtmlNode
        Dim document As New HtmlAgilityPack.HtmlDocument()
        document.LoadHtml(html)
        Return document.DocumentNode
    End Function

    <Fact>
    Public Sub GetElementsByTagNameFindsTagsWhateverTheCaseAsked()
        Assert.Single(GetElementsByTagName(Parse("<div><a href='x'>x</a></div>"), "A"))
    End Sub

    <Fact>
    Public Sub GetElementsByNameMatchesNameAttributesNotTagNames()
        Dim root = Parse("<div><input name='q'></div>")
        Assert.Single(GetElementsByName(root, "q"))
        Assert.Empty(GetElementsByName(root, "input"))
    End Sub

    <Fact>
    Public Async Function StartLoadingLetsOneHolderAtATime() As Task
        Dim first = Await StartLoading()
        Assert.True(IsLoading)
        Dim second = StartLoading()
        Assert.False(second.IsCompleted)
        first.Dispose()
        ' The second holder gets five seconds to arrive after the first is released, and IsLoading
        ' is expected false once both are gone.
        Assert.True(second.Wait(5000))
        second.Result.Dispose()
        Assert.False(IsLoading)
    End Function
End Class
