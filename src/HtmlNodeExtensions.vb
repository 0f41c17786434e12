Imports HtmlAgilityPack

Public Module HtmlNodeExtensions
    Public Function GetElementsByName(ByVal parent As HtmlNode, ByVal name As String) As IEnumerable(Of HtmlNode)
        ' This matches each descendant's Name property, not a name attribute.
        Return parent.Descendants().Where(Function(node) node.Name = name)
    End Function

    Public Function GetElementsByTagName(ByVal parent As HtmlNode, ByVal name As String) As IEnumerable(Of HtmlNode)
        Return parent.Descendants(name)
    End Function
End Module
