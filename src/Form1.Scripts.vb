' Runs JavaScript in two WebView2 controls and turns each JSON-encoded result into a plain string
' by unescaping it and dropping its first and last characters. Get_html calls the navigation
' helper for WebView_Sub1 and then reads that control's markup. The two script runners are Async
' Sub, so they return nothing and store their result in Mod_View1_jsHtml or Mod_View_Sub1, which
' change only after the script finishes. submit_seq reads WebView1's markup and sets SubmitIDX to
' the form that holds the bid-preview link.
Imports System.ComponentModel '2021-11-29
Imports System.Text.RegularExpressions
Imports Microsoft.Web.WebView2.Core

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Async Function Get_html(ByVal url As String) As Task(Of [String])

        ' The markup is read as soon as this call returns.
        WebView_Sub1_NaviGationExe(url)

        Dim jsResult As [String] = Await WebView_Sub1.ExecuteScriptAsync("document.documentElement.outerHTML")

        Dim html As Object = jsResult
        ' 結果はjsonをデシリアライズしたオブジェクトを返しているため、ダブルクォートを取り除く
        html = Regex.Unescape(html)
        html = html.Remove(0, 1)
        html = html.Remove(html.Length - 1, 1)
        Return html
    End Function

    Public Async Sub submit_seq()

        Try
            ' Both the normal path and the outer failure path clear this flag again.
            NavifationExe_flag = True

            Dim html As String = ""
            Dim idx_cnt As Integer
            Dim idx_form(5) As Integer
            Dim idx_cp1 As String = "<form"
            Dim idx_cp2 As String = "https://auctions.yahoo.co.jp/jp/show/bid_preview"

            Try
                Dim jsResult As [String]
                jsResult = Await WebView1.ExecuteScriptAsync("document.documentElement.innerHTML")

                Dim jsHtml As Object
                jsHtml = jsResult
                ' 結果はjsonをデシリアライズしたオブジェクトを返しているため、ダブルクォートを取り除く
                jsHtml = Regex.Unescape(jsHtml)
                jsHtml = jsHtml.Remove(0, 1)
                jsHtml = jsHtml.Remove(jsHtml.Length - 1, 1)
                ' If the script fails, html stays empty, nothing is found and SubmitIDX keeps its
                ' earlier value.
                html = jsHtml

            Catch ex As Exception

            End Try

            Try
                idx_form(0) = html.IndexOf(idx_cp1)
                ' Each search starts one character past the previous hit, and a -1 carries
                ' forward, so at most the first five form starts are collected.
                idx_form(1) = If(idx_form(0) < 0, -1, html.IndexOf(idx_cp1, idx_form(0) + 1))
                idx_form(2) = If(idx_form(1) < 0, -1, html.IndexOf(idx_cp1, idx_form(1) + 1))
                idx_form(3) = If(idx_form(2) < 0, -1, html.IndexOf(idx_cp1, idx_form(2) + 1))
                idx_form(4) = If(idx_form(3) < 0, -1, html.IndexOf(idx_cp1, idx_form(3) + 1))

                idx_form(5) = html.IndexOf(idx_cp2)

                ' Finds the first form that starts at or after the link, so the form just before
                ' it holds the link. For example, with forms at 100, 500 and 900 and the link at
                ' 600, the loop stops at index 2 and SubmitIDX becomes 1. A link before every form
                ' gives -1.
                For idx_cnt = 0 To idx_form.Length - 2
                    If (idx_form(5) >= 0 AndAlso idx_form(5) <= idx_form(idx_cnt)) Then
                        SubmitIDX = idx_cnt - 1
                        Exit For
                    End If

                Next
            Catch ex As Exception

            End Try

            NavifationExe_flag = False
        Catch ex As Exception
            NavifationExe_flag = False
        End Try
    End Sub

    Public Async Sub WebView1_ExeScriptAsync(js As String)

        Try
            ' Clearing the field first means a failed script leaves an empty string rather than an
            ' earlier result.
            Mod_View1_jsHtml = ""

            Dim jsResult As [String]
            jsResult = Await WebView1.ExecuteScriptAsync(js)

            Dim jsHtml As Object
            jsHtml = jsResult
            ' 結果はjsonをデシリアライズしたオブジェクトを返しているため、ダブルクォートを取り除く
            jsHtml = Regex.Unescape(jsHtml)
            jsHtml = jsHtml.Remove(0, 1)
            jsHtml = jsHtml.Remove(jsHtml.Length - 1, 1)
            Mod_View1_jsHtml = jsHtml

        Catch ex As Exception
            Mod_View1_jsHtml = ""
        End Try

    End Sub

    Private Async Sub WebView_Sub1_ExeScriptAsync(js As String)

        Try
            ' Clearing the field first means a failure leaves it empty rather than stale.
            Mod_View_Sub1 = ""

            Dim jsResult As [String]
            jsResult = Await WebView_Sub1.ExecuteScriptAsync(js)

            Dim jsHtml As Object
            jsHtml = jsResult
            ' 結果はjsonをデシリアライズしたオブジェクトを返しているため、ダブルクォートを取り除く
            jsHtml = Regex.Unescape(jsHtml)
            jsHtml = jsHtml.Remove(0, 1)
            jsHtml = jsHtml.Remove(jsHtml.Length - 1, 1)
            Mod_View_Sub1 = jsHtml

        Catch ex As Exception
            Mod_View_Sub1 = ""
        End Try

    End Sub


End Class
