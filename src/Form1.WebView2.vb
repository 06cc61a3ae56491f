' Runs JavaScript in the WebView2 control, keeps the unescaped result in Mod_View2_jsHtml, and
' prepares the three WebView controls, showing a message box if setup fails.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Async Sub WebView2_ExeScriptAsync(ByVal js As String)

        Try

            ' Cleared first because this Async Sub returns to its caller at the Await, so readers
            ' see an empty string until the result arrives.
            Mod_View2_jsHtml = ""

            Dim result1 = Await WebView2.ExecuteScriptAsync(js)
            Dim result_ As Object
            result_ = result1

            result_ = System.Text.RegularExpressions.Regex.Unescape(result_)

            'JSON環境
            result_ = result_.Remove(0, 1)
            ' ExecuteScriptAsync returns JSON, so a string result keeps its outer quotes; "abc"
            ' becomes abc here.
            result_ = result_.Remove(result_.Length - 1, 1)

            Mod_View2_jsHtml = result_

        Catch ex As Exception

            Mod_View2_jsHtml = ""

        End Try

    End Sub

    'WebView2初期化
    Private Async Sub InitializeAsync()

        Try

            Await WebView1.EnsureCoreWebView2Async(Nothing)
            AddHandler WebView1.CoreWebView2.NewWindowRequested, AddressOf NewWindowRequested
            Await WebView_Sub1.EnsureCoreWebView2Async(Nothing)

            'ゲスト版
            Await WebView2.EnsureCoreWebView2Async(Nothing)

        Catch ex As Exception
            MsgBox("WebView2ランタイムの「Evergreen Bootstrapper」をインストールしてから起動してください")
        End Try

    End Sub

End Class
