' A plain stand-in for the WebView2 control (the real package loads a Windows-only DLL and
' crashes under Mono). The control paints the address and the title of the loaded page; the
' work is done by its CoreWebView2.

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Web.WebView2.Core

Namespace Microsoft.Web.WebView2.WinForms

    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _core As CoreWebView2
        Private _initialized As Boolean

        Public Event NavigationStarting As EventHandler(Of CoreWebView2NavigationStartingEventArgs)
        Public Event NavigationCompleted As EventHandler(Of CoreWebView2NavigationCompletedEventArgs)

        Public Sub New()
            _core = New CoreWebView2(Me)
            AddHandler _core.NavigationStarting, Sub(sender, e) RaiseEvent NavigationStarting(Me, e)
            AddHandler _core.NavigationCompleted, Sub(sender, e) RaiseEvent NavigationCompleted(Me, e)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property AllowExternalDrop As Boolean = True
        Public Property CreationProperties As CoreWebView2CreationProperties
        Public Property DefaultBackgroundColor As Color = Color.White
        Public Property ZoomFactor As Double = 1.0

        ''' <summary>Nothing until EnsureCoreWebView2Async has run (or Source was set), as in WebView2.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property CoreWebView2 As CoreWebView2
            Get
                Return If(_initialized, _core, Nothing)
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Source As Uri
            Get
                Dim address As Uri = Nothing
                Uri.TryCreate(_core.Source, UriKind.Absolute, address)
                Return address
            End Get
            Set(value As Uri)
                _initialized = True
                _core.Navigate(value.AbsoluteUri)
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property CanGoBack As Boolean
            Get
                Return _core.CanGoBack
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property CanGoForward As Boolean
            Get
                Return _core.CanGoForward
            End Get
        End Property

        ''' <summary>There is no browser process to start: the task is already complete.</summary>
        Public Function EnsureCoreWebView2Async(Optional environment As CoreWebView2Environment = Nothing) As Task
            _initialized = True
            Return Task.CompletedTask
        End Function

        Public Function ExecuteScriptAsync(script As String) As Task(Of String)
            Return _core.ExecuteScriptAsync(script)
        End Function

        Public Sub Reload()
            _core.Reload()
        End Sub

        Public Sub GoBack()
            _core.GoBack()
        End Sub

        Public Sub GoForward()
            _core.GoForward()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Gives the control a window so that BeginInvoke works even while it is hidden.</summary>
        Friend Sub EnsureHandle()
            If Not IsHandleCreated AndAlso Not IsDisposed Then CreateHandle()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(DefaultBackgroundColor)
            Dim text = _core.Source & Environment.NewLine & _core.DocumentTitle
            TextRenderer.DrawText(e.Graphics, text, Font, ClientRectangle, Color.Black,
                                  TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix)
            MyBase.OnPaint(e)
        End Sub

    End Class

    ''' <summary>The designer's CreationProperties; nothing in it is used.</summary>
    Public Class CoreWebView2CreationProperties
        Public Property UserDataFolder As String
        Public Property Language As String
    End Class

End Namespace
