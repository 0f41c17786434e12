' Shows a web page in a CefSharp browser and, when loading ends with HTTP status 200, parses the
' page source with HtmlAgilityPack and raises DocumentCompleted with the result. Load errors and
' other non-zero statuses appear in an error label that takes the browser's place. A loading label
' is toggled on each loading-state change.
Imports CefSharp

Partial Public Class FormWebServicesBrowser

    Private Class CustomLoadHandler
        Inherits CefSharp.Handler.LoadHandler

        Private ReadOnly Form As FormWebServicesBrowser

        Public Sub New(ByVal owner As FormWebServicesBrowser)
            Me.Form = owner
        End Sub

        Protected Overrides Sub OnLoadError(ByVal chromiumWebBrowser As CefSharp.IWebBrowser, ByVal loadErrorArgs As CefSharp.LoadErrorEventArgs)
            If Form.InvokeRequired Then
                ' OnLoadError can run off the UI thread, so the label update is marshalled through
                ' Invoke.
                Form.Invoke(Sub() Form.ShowError(strings.RES_ERROR + " " + loadErrorArgs.ErrorCode.ToString()))
            Else
                Form.ShowError(strings.RES_ERROR + " " + loadErrorArgs.ErrorCode.ToString())
            End If
        End Sub

    End Class

    Public Class DocumentCompletedEventArgs
        Inherits EventArgs

        Public ReadOnly Property Document As HtmlAgilityPack.HtmlDocument

        Public Sub New(ByVal document As HtmlAgilityPack.HtmlDocument)
            _Document = document
        End Sub

    End Class

    Public Delegate Sub DocumentCompletedEventHandler(ByVal sender As Object, ByVal e As DocumentCompletedEventArgs)

    Public Event DocumentCompleted As DocumentCompletedEventHandler

    Public Sub New(Optional url As String = "")
        InitializeComponent()

        ' With no URL nothing is loaded and the load handler is never attached; only the error is
        ' shown.
        If url <> "" Then
            WebBrowser1.LoadHandler = New CustomLoadHandler(Me)
            WebBrowser1.LoadUrl(url)
        Else
            ShowError("No URL!")
        End If
    End Sub

    Private Sub ShowError(message As String)
        ' Messages accumulate rather than replace, and Trim removes the leading space when the
        ' label was empty.
        lblError.Text = (lblError.Text + " " + message).Trim()
        lblError.Visible = True
        WebBrowser1.Visible = False
    End Sub

    Private Sub AdjustVisible(loading As Boolean)
        lblLoading.Visible = loading
        ' When loading ends, the browser reappears only if no error was recorded since the load
        ' began.
        WebBrowser1.Visible = Not loading AndAlso (lblError.Text = "")
        ' Starting a load clears any earlier error, so each new page begins with an empty error
        ' label.
        If loading Then
            lblError.Visible = False
            lblError.Text = ""
        End If
    End Sub

    Private Async Sub WebBrowser1_LoadingStateChanged(sender As Object, e As LoadingStateChangedEventArgs) Handles WebBrowser1.LoadingStateChanged
        If InvokeRequired Then
            Invoke(Sub() AdjustVisible(e.IsLoading))
        Else
            AdjustVisible(e.IsLoading)
        End If

        If Not e.IsLoading Then
            Dim entry As NavigationEntry = Await WebBrowser1.GetVisibleNavigationEntryAsync()
            ' Only status 200 produces a parsed document; a status of 0 raises nothing and shows
            ' no error, while any other code is shown as an error.
            If entry.HttpStatusCode = 200 Then
                Dim src As String = Await WebBrowser1.GetSourceAsync()
                Dim doc As New HtmlAgilityPack.HtmlDocument()
                doc.LoadHtml(src)
                RaiseEvent DocumentCompleted(Me, New DocumentCompletedEventArgs(doc))
            Else
                If entry.HttpStatusCode <> 0 Then
                    If InvokeRequired Then
                        Invoke(Sub() ShowError(strings.RES_ERROR + " " + entry.HttpStatusCode.ToString()))
                    Else
                        ShowError(strings.RES_ERROR + " " + entry.HttpStatusCode.ToString())
                    End If
                End If
            End If
        End If
    End Sub

End Class
