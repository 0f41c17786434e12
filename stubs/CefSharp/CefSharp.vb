' Stand-in for CefSharp, whose Chromium core is a Windows native library that cannot load under
' Mono. It draws nothing: it fetches the url over HTTP with System.Net and raises the events that
' the real browser raises, off the UI thread.
Public Interface IWebBrowser
End Interface

Public Class LoadErrorEventArgs
    Inherits EventArgs

    Public ReadOnly Property ErrorCode As WebExceptionStatus

    Public Sub New(errorCode As WebExceptionStatus)
        _ErrorCode = errorCode
    End Sub
End Class

Public Class LoadingStateChangedEventArgs
    Inherits EventArgs

    Public ReadOnly Property IsLoading As Boolean

    Public Sub New(isLoading As Boolean)
        _IsLoading = isLoading
    End Sub
End Class

Public Class NavigationEntry
    ''' <summary>
    ''' 0 when no response came.
    ''' </summary>
    Public Property HttpStatusCode As Integer
End Class

Namespace Handler
    Public Class LoadHandler
        Protected Overridable Sub OnLoadError(chromiumWebBrowser As IWebBrowser, loadErrorArgs As LoadErrorEventArgs)
        End Sub

        Friend Sub RaiseLoadError(browser As IWebBrowser, args As LoadErrorEventArgs)
            OnLoadError(browser, args)
        End Sub
    End Class
End Namespace

Namespace WinForms
    Public Class ChromiumWebBrowser
        Inherits Control
        Implements IWebBrowser

        Private Address As String
        Private Entry As NavigationEntry
        Private Source As String

        Public Property ActivateBrowserOnCreation As Boolean
        Public Property LoadHandler As Handler.LoadHandler

        Public Event LoadingStateChanged As EventHandler(Of LoadingStateChangedEventArgs)

        ''' <summary>
        ''' The load starts once the window handle exists, so that handlers can Invoke.
        ''' </summary>
        Public Sub LoadUrl(url As String)
            Address = url
            If IsHandleCreated Then Task.Run(AddressOf Load)
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If Address IsNot Nothing Then Task.Run(AddressOf Load)
        End Sub

        Private Sub Load()
            RaiseEvent LoadingStateChanged(Me, New LoadingStateChangedEventArgs(True))
            Entry = New NavigationEntry()
            Source = ""
            Dim response As HttpWebResponse
            Try
                response = WebRequest.Create(Address).GetResponse()
            Catch ex As WebException
                response = ex.Response
                If response Is Nothing Then LoadHandler?.RaiseLoadError(Me, New LoadErrorEventArgs(ex.Status))
            End Try
            If response IsNot Nothing Then
                Using response
                    Entry.HttpStatusCode = response.StatusCode
                    Source = New StreamReader(response.GetResponseStream()).ReadToEnd()
                End Using
            End If
            RaiseEvent LoadingStateChanged(Me, New LoadingStateChangedEventArgs(False))
        End Sub

        Public Function GetVisibleNavigationEntryAsync() As Task(Of NavigationEntry)
            Return Task.FromResult(Entry)
        End Function

        Public Function GetSourceAsync() As Task(Of String)
            Return Task.FromResult(Source)
        End Function
    End Class
End Namespace
