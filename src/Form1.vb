' Drives two WebView2 browsers to fill in bid prices. A navigation gate on WebView1 cancels page
' loads unless a reload or save flag allows them, and new-window requests other than the countdown
' page are sent into WebView1. The price helpers write one price into the Bid field of the first
' five forms by script. Waits for page loads and script results poll mstrStatusCode and
' Mod_View1_jsHtml with DoEvents, treating an empty string as not ready. NavifationExe_flag and
' View1_Weit_flag keep these waits from nesting.
Option Compare Text

Imports System.Security
Imports System.Security.Permissions
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Web.HttpUtility
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '入札確認URL
    ''' <summary>
    ''' Win32 power-message values. Answering a PBT_APMQUERYSUSPEND query with BROADCAST_QUERY_DENY
    ''' asks Windows to hold off sleep.
    ''' </summary>
    Public Const WM_POWERBROADCAST As Integer = 536
    Public Const PBT_APMQUERYSUSPEND As Integer = 0
    Public Const BROADCAST_QUERY_DENY As Integer = 1112363332
    Private PopClient As TKMP.Net.PopClient

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btn_MyAuction As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents chkブースト As CheckBox
    Friend WithEvents btn更新確認 As Button
    Friend WithEvents btn_アドバイス As Button
    Friend WithEvents chkMAX入札 As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents WebView1 As Microsoft.Web.WebView2.WinForms.WebView2
    Friend WithEvents WebBrowser3 As WebBrowser
    Friend WithEvents WebBrowser4 As WebBrowser
    Friend WithEvents WebBrowser5 As WebBrowser
    Friend WithEvents WebView_Sub1 As Microsoft.Web.WebView2.WinForms.WebView2
    Friend WithEvents WebView2 As Microsoft.Web.WebView2.WinForms.WebView2
    Friend WithEvents Test_txt As TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button

    Private Sub NewWindowRequested(ByVal sender As System.Object, ByVal e As CoreWebView2NewWindowRequestedEventArgs)

        Dim valu As New Uri(e.Uri)
        ' Pages other than the countdown page open inside WebView1 instead of a new window, and
        ' the countdown page keeps the default new-window handling. This Navigate still passes
        ' through WebView1_NavigationStarting, which can cancel it.
        If valu.ToString.IndexOf("https://page.auctions.yahoo.co.jp/jp/show/countdown?aID") = -1 Then
            e.Handled = True
            mstrStatusCode = ""
            WebView1.CoreWebView2.Navigate(e.Uri)
        End If
    End Sub

    Private Sub WebView1_NavigationStarting(sender As Object, e As CoreWebView2NavigationStartingEventArgs) Handles WebView1.NavigationStarting
        Dim urla As New Uri(e.Uri)

        ' RELORD_Flag lets exactly the next navigation through and is reset at once. Otherwise a
        ' navigation is cancelled unless VIEW1_NAVI_SAVE is True. Allowed navigations clear
        ' mstrStatusCode so that waits treat the page as not yet loaded.
        If RELORD_Flag Then
            mstrStatusCode = ""
            RELORD_Flag = False
        Else
            If VIEW1_NAVI_SAVE = False Then
                e.Cancel = True
            Else
                mstrStatusCode = ""
            End If
        End If
    End Sub


    Public Sub WebView1_multi_ExeScript_price(ByVal _price As String)
        Dim prevFlag As Boolean = NavifationExe_flag
        Try
            ' Holding NavifationExe_flag makes WebView1_NaviGationExe skip while the bid fields
            ' are filled. The Catch restores its earlier value on any failure.
            NavifationExe_flag = True
            ' The same value goes to the Bid element of forms 0 through 4, one script per form,
            ' with _price placed inside single quotes in the script text.
            WebView1_ExeScriptAsync("document.forms[0].elements['Bid'].value = '" & _price & "';")
            WebView1_ExeScriptAsync("document.forms[1].elements['Bid'].value = '" & _price & "';")
            WebView1_ExeScriptAsync("document.forms[2].elements['Bid'].value = '" & _price & "';")
            WebView1_ExeScriptAsync("document.forms[3].elements['Bid'].value = '" & _price & "';")
            WebView1_ExeScriptAsync("document.forms[4].elements['Bid'].value = '" & _price & "';")

            NavifationExe_flag = prevFlag
        Catch ex As Exception
            NavifationExe_flag = prevFlag
        End Try
    End Sub

    ''' <summary>
    ''' Same as WebView1_multi_ExeScript_price, but for WebView2, with the same flag hold and
    ''' restore.
    ''' </summary>
    Public Sub WebView2_multi_ExeScript_price(ByVal _price As String)
        Dim prevFlag As Boolean = NavifationExe_flag
        Try
            NavifationExe_flag = True
            WebView2_ExeScriptAsync("document.forms[0].elements['Bid'].value = '" & _price & "';")
            WebView2_ExeScriptAsync("document.forms[1].elements['Bid'].value = '" & _price & "';")
            WebView2_ExeScriptAsync("document.forms[2].elements['Bid'].value = '" & _price & "';")
            WebView2_ExeScriptAsync("document.forms[3].elements['Bid'].value = '" & _price & "';")
            WebView2_ExeScriptAsync("document.forms[4].elements['Bid'].value = '" & _price & "';")

            NavifationExe_flag = prevFlag
        Catch ex As Exception
            NavifationExe_flag = prevFlag
        End Try
    End Sub

    '応用------------------------------------------------------------------------------
    Public Sub WebView1_NaviGationExe(ByVal URL As String)

        Dim ii As Integer
        Try
            ' If a navigation wait or a bid fill already holds the flag, the call returns without
            ' navigating.
            If Not NavifationExe_flag Then
                NavifationExe_flag = True
                ii = 0
                WebView1.CoreWebView2.Navigate(URL)
                ' This is cleared after Navigate is issued, and the loop below waits until
                ' something else sets it to a non-empty value.
                mstrStatusCode = ""

                Do While mstrStatusCode = ""
                    ' ii counts from 0 to 500, so there are up to 501 passes of Sleep(1) plus
                    ' DoEvents, at least about half a second. After that the wait gives up with
                    ' the flag released, and the caller gets no sign that it timed out.
                    If ii > 500 Then
                        NavifationExe_flag = False
                        Exit Sub
                    End If
                    Threading.Thread.Sleep(1)
                    ii = ii + 1
                    ' DoEvents lets events queued on this thread run while it waits. Without it, a
                    ' status code set by such an event could not arrive, and every call would time
                    ' out.
                    System.Windows.Forms.Application.DoEvents()
                Loop
                NavifationExe_flag = False
            End If
        Catch ex As Exception
            NavifationExe_flag = False
        End Try
    End Sub

    '応用------------------------------------------------------------------------------
    Public Sub WebView1_ExeScript_NaviWeit()

        Dim ii As Integer
        Try

            ' This is the same bounded wait as WebView1_NaviGationExe, but on Mod_View1_jsHtml. It
            ' returns at once if that value is already non-empty, so the value must be cleared
            ' before the script whose result is awaited.
            If Not View1_Weit_flag Then
                View1_Weit_flag = True
                ii = 0
                Do While Mod_View1_jsHtml = ""
                    If ii > 500 Then
                        View1_Weit_flag = False
                        Exit Sub
                    End If
                    Threading.Thread.Sleep(1)
                    ii = ii + 1
                    System.Windows.Forms.Application.DoEvents()
                Loop
                View1_Weit_flag = False
            End If
        Catch ex As Exception
            View1_Weit_flag = False
        End Try
    End Sub

End Class
