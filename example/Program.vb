''' <summary>
''' Example caller: prints the links of the page at the url given, then the dialog's result.
''' </summary>
Module Program
    Sub Main(args As String())
        Using LoadingHelper.StartLoading().Result
            Using browser As New FormWebServicesBrowser(args(0))
                ' DocumentCompleted comes off the UI thread; this handler touches no control.
                AddHandler browser.DocumentCompleted,
                    Sub(sender, e)
                        For Each link In GetElementsByTagName(e.Document.DocumentNode, "a")
                            Console.WriteLine(link.GetAttributeValue("href", ""))
                        Next
                    End Sub
                Application.Run(browser)
            End Using
        End Using
        Using dialog As New FormGeneratePage()
            Console.WriteLine(dialog.ShowDialog().ToString())
        End Using
    End Sub
End Module
