' A plain stand-in for the WebView2 control (the real package loads a Windows-only DLL and
' crashes under Mono). CoreWebView2 holds the loaded page and the history, and runs navigations:
' NavigationStarting is raised on the UI thread, the page is fetched on a pool thread, and
' NavigationCompleted follows on the UI thread through the control's BeginInvoke.

Imports System.Text
Imports System.Threading
Imports HtmlAgilityPack

Namespace Microsoft.Web.WebView2.Core

    Public NotInheritable Class CoreWebView2

        Private ReadOnly _owner As Global.Microsoft.Web.WebView2.WinForms.WebView2
        Private ReadOnly _history As New List(Of String)
        Private _historyIndex As Integer = -1
        Private _lastId As ULong = 0
        Private _currentId As ULong = 0
        Private _source As String = "about:blank"

        ' The loaded page, read and changed by the scripts (PageScript).
        Friend Document As HtmlDocument = PageLoader.Parse("")
        Friend PageEncoding As Encoding = New UTF8Encoding(False)

        Public Event NavigationStarting As EventHandler(Of CoreWebView2NavigationStartingEventArgs)
        Public Event NavigationCompleted As EventHandler(Of CoreWebView2NavigationCompletedEventArgs)
        Public Event NewWindowRequested As EventHandler(Of CoreWebView2NewWindowRequestedEventArgs)

        Friend Sub New(owner As Global.Microsoft.Web.WebView2.WinForms.WebView2)
            _owner = owner
        End Sub

        ''' <summary>The address of the loaded page (after redirects; the page's own address, never the proxy's).</summary>
        Public ReadOnly Property Source As String
            Get
                Return _source
            End Get
        End Property

        Public ReadOnly Property DocumentTitle As String
            Get
                Dim title = Document.DocumentNode.SelectSingleNode("//title")
                Return If(title Is Nothing, "", HtmlEntity.DeEntitize(title.InnerText).Trim())
            End Get
        End Property

        Public ReadOnly Property CanGoBack As Boolean
            Get
                Return _historyIndex > 0
            End Get
        End Property

        Public ReadOnly Property CanGoForward As Boolean
            Get
                Return _historyIndex < _history.Count - 1
            End Get
        End Property

        Public Sub Navigate(uri As String)
            Dim address As System.Uri = Nothing
            If Not System.Uri.TryCreate(uri, UriKind.Absolute, address) Then
                Throw New ArgumentException("Value does not fall within the expected range.", NameOf(uri))
            End If
            Start(New PageRequest(address.AbsoluteUri), -1)
        End Sub

        Public Sub Reload()
            If _historyIndex >= 0 Then Start(New PageRequest(_history(_historyIndex)), _historyIndex)
        End Sub

        Public Sub GoBack()
            If CanGoBack Then Start(New PageRequest(_history(_historyIndex - 1)), _historyIndex - 1)
        End Sub

        Public Sub GoForward()
            If CanGoForward Then Start(New PageRequest(_history(_historyIndex + 1)), _historyIndex + 1)
        End Sub

        ''' <summary>
        ''' Runs one of the script shapes PageScript knows on the loaded page and returns its JSON
        ''' result ("null" when there is none). The task is always already complete.
        ''' </summary>
        Public Function ExecuteScriptAsync(javaScript As String) As Task(Of String)
            If _owner.InvokeRequired Then
                Return Task.FromResult(CStr(_owner.Invoke(New Func(Of String)(Function() PageScript.Run(Me, javaScript)))))
            End If
            Return Task.FromResult(PageScript.Run(Me, javaScript))
        End Function

        ''' <summary>
        ''' Starts a navigation. historyIndex -1 adds a history entry; otherwise the page goes into
        ''' that entry (reload, back, forward).
        ''' </summary>
        Friend Sub Start(request As PageRequest, historyIndex As Integer)
            If _owner.InvokeRequired Then
                _owner.Invoke(New Action(Sub() Start(request, historyIndex)))
                Return
            End If
            _owner.EnsureHandle()
            _lastId += 1UL
            Dim id = _lastId
            Dim starting As New CoreWebView2NavigationStartingEventArgs(request.Address, id)
            RaiseEvent NavigationStarting(Me, starting)
            If starting.Cancel Then
                Post(Sub() RaiseEvent NavigationCompleted(Me, New CoreWebView2NavigationCompletedEventArgs(False, 0, CoreWebView2WebErrorStatus.OperationCanceled, id)))
                Return
            End If
            _currentId = id
            ThreadPool.QueueUserWorkItem(
                Sub(state)
                    Dim page = PageLoader.Load(request)
                    Post(Sub() Complete(id, page, historyIndex))
                End Sub)
        End Sub

        Friend Sub RequestNewWindow(uri As String)
            ' When no handler takes the request, nothing opens (there is no second window here).
            RaiseEvent NewWindowRequested(Me, New CoreWebView2NewWindowRequestedEventArgs(uri))
        End Sub

        Private Sub Complete(id As ULong, page As PageResult, historyIndex As Integer)
            ' A page whose navigation was overtaken by a newer one is dropped.
            If id <> _currentId Then Return
            Document = PageLoader.Parse(page.Html)
            PageEncoding = page.Encoding
            _source = page.Address
            If historyIndex < 0 Then
                _history.RemoveRange(_historyIndex + 1, _history.Count - _historyIndex - 1)
                _history.Add(page.Address)
                _historyIndex = _history.Count - 1
            Else
                _history(historyIndex) = page.Address
                _historyIndex = historyIndex
            End If
            _owner.Invalidate()
            RaiseEvent NavigationCompleted(Me, New CoreWebView2NavigationCompletedEventArgs(page.IsSuccess, page.StatusCode, page.ErrorStatus, id))
        End Sub

        Private Sub Post(action As Action)
            Try
                _owner.BeginInvoke(action)
            Catch ex As InvalidOperationException
                ' The control's window is gone (the form was closed): nobody waits for the event.
            End Try
        End Sub

    End Class

End Namespace
