Imports HtmlAgilityPack

Public Module HtmlNodeExtensions
    Public Function GetElementsByName(ByVal parent As HtmlNode, ByVal name As String) As IEnumerable(Of HtmlNode)
        ' Compares each descendant's name attribute exactly; a node without the attribute reads as
        ' empty, so an empty name matches it.
        Return parent.Descendants().Where(Function(node) node.GetAttributeValue("name", "") = name)
    End Function

    Public Function GetElementsByTagName(ByVal parent As HtmlNode, ByVal name As String) As IEnumerable(Of HtmlNode)
        ' Returns descendants at any depth whose tag name matches.
        Return parent.Descendants(name)
    End Function
End Module
