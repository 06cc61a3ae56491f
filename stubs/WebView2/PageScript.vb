' A plain stand-in for the WebView2 control (the real package loads a Windows-only DLL and
' crashes under Mono). There is no script engine: PageScript answers the few script shapes the
' program sends, on the parsed page, and returns JSON as WebView2 does ("null" for no value).

Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports HtmlAgilityPack

Namespace Microsoft.Web.WebView2.Core

    Friend NotInheritable Class PageScript

        Private ReadOnly _view As CoreWebView2

        Private Sub New(view As CoreWebView2)
            _view = view
        End Sub

        Private ReadOnly Property Document As HtmlDocument
            Get
                Return _view.Document
            End Get
        End Property

        Public Shared Function Run(view As CoreWebView2, script As String) As String
            Try
                Return New PageScript(view).Evaluate(script.Trim().TrimEnd(";"c).Trim())
            Catch ex As Exception
                ' A script that throws in the page gives null too.
                Return "null"
            End Try
        End Function

        Private Function Evaluate(script As String) As String
            Dim m = Regex.Match(script, "^document\.documentElement\.(outer|inner)HTML$")
            If m.Success Then
                Dim root = If(Document.DocumentNode.Element("html"), Document.DocumentNode)
                Return Json(If(m.Groups(1).Value = "outer", root.OuterHtml, root.InnerHtml))
            End If
            If script = "document.body.innerText" Then
                Return Json(TextOf(If(Document.DocumentNode.SelectSingleNode("//body"), Document.DocumentNode)))
            End If
            m = Regex.Match(script, "^(.+?)\.(value|checked)\s*=(?!=)\s*(.+)$", RegexOptions.Singleline)
            If m.Success Then Return SetProperty(FindElement(m.Groups(1).Value), m.Groups(2).Value, Literal(m.Groups(3).Value))
            m = Regex.Match(script, "^(.+)\.(value|checked)$")
            If m.Success Then Return GetProperty(FindElement(m.Groups(1).Value), m.Groups(2).Value)
            m = Regex.Match(script, "^(.+)\.(click|submit)\(\)$")
            If m.Success Then
                Dim node = FindElement(m.Groups(1).Value)
                If node Is Nothing Then Return "null"
                If m.Groups(2).Value = "click" Then
                    Click(node)
                ElseIf node.Name = "form" Then
                    Submit(node, Nothing)
                End If
            End If
            Return "null"
        End Function

        ' --- finding elements -------------------------------------------------------------

        ''' <summary>
        ''' document.forms[i], document.forms[i].elements['X'], document.getElementById('id'),
        ''' ….getElementsByTagName('tag')[k], document.getElementsByName('x')[k].
        ''' </summary>
        Private Function FindElement(expression As String) As HtmlNode
            Dim m = Regex.Match(expression, "^document\.forms\[(\d+)\](?:\.elements\[(['""])(.*?)\2\])?$")
            If m.Success Then
                Dim form = Document.DocumentNode.Descendants("form").ElementAtOrDefault(CInt(m.Groups(1).Value))
                If form Is Nothing OrElse Not m.Groups(3).Success Then Return form
                Dim key = m.Groups(3).Value
                Dim found = FormElements(form).Where(Function(n) Attr(n, "name") = key OrElse Attr(n, "id") = key).ToList()
                ' Several radio buttons of one name: the checked one speaks for the group.
                Return If(found.FirstOrDefault(Function(n) n.Attributes("checked") IsNot Nothing), found.FirstOrDefault())
            End If
            m = Regex.Match(expression, "^document\.getElementById\((['""])(.*?)\1\)(?:\.getElementsByTagName\((['""])(.*?)\3\)\[(\d+)\])?$")
            If m.Success Then
                Dim node = Document.GetElementbyId(m.Groups(2).Value)
                If node Is Nothing OrElse Not m.Groups(4).Success Then Return node
                Return node.Descendants(m.Groups(4).Value.ToLowerInvariant()).ElementAtOrDefault(CInt(m.Groups(5).Value))
            End If
            m = Regex.Match(expression, "^document\.getElementsByName\((['""])(.*?)\1\)\[(\d+)\]$")
            If m.Success Then
                Return Document.DocumentNode.Descendants().Where(Function(n) n.NodeType = HtmlNodeType.Element AndAlso Attr(n, "name") = m.Groups(2).Value) _
                    .ElementAtOrDefault(CInt(m.Groups(3).Value))
            End If
            Return Nothing
        End Function

        Private Function OwnerForm(node As HtmlNode) As HtmlNode
            Dim formId = Attr(node, "form")
            If formId <> "" Then Return Document.GetElementbyId(formId)
            Return node.Ancestors("form").FirstOrDefault()
        End Function

        Private Function FormElements(form As HtmlNode) As IEnumerable(Of HtmlNode)
            Return Document.DocumentNode.Descendants().Where(
                Function(n) (n.Name = "input" OrElse n.Name = "select" OrElse n.Name = "textarea" OrElse n.Name = "button") AndAlso OwnerForm(n) Is form)
        End Function

        ' --- values --------------------------------------------------------------------------

        Private Function GetProperty(node As HtmlNode, name As String) As String
            If node Is Nothing Then Return "null"
            If name = "checked" Then
                If node.Name <> "input" Then Return "null"
                Return If(node.Attributes("checked") IsNot Nothing, "true", "false")
            End If
            Dim value = ValueOf(node)
            Return If(value Is Nothing, "null", Json(value))
        End Function

        Private Function SetProperty(node As HtmlNode, name As String, value As Object) As String
            If node Is Nothing Then Return "null"
            If name = "checked" Then
                Dim isChecked = CBool(value)
                SetChecked(node, isChecked)
                Return If(isChecked, "true", "false")
            End If
            Dim text = If(TypeOf value Is Boolean, value.ToString().ToLowerInvariant(), CStr(value))
            Select Case node.Name
                Case "input", "button", "option"
                    node.SetAttributeValue("value", Encode(text))
                Case "textarea"
                    node.InnerHtml = Encode(text)
                Case "select"
                    For Each opt In node.Descendants("option")
                        opt.Attributes.Remove("selected")
                        If OptionValue(opt) = text Then opt.SetAttributeValue("selected", "selected")
                    Next
            End Select
            Return Json(text)
        End Function

        Private Function ValueOf(node As HtmlNode) As String
            Select Case node.Name
                Case "input"
                    Dim type = InputType(node)
                    Return Attr(node, "value", If(type = "checkbox" OrElse type = "radio", "on", ""))
                Case "button"
                    Return Attr(node, "value")
                Case "option"
                    Return OptionValue(node)
                Case "textarea"
                    Return HtmlEntity.DeEntitize(node.InnerHtml)
                Case "select"
                    Dim selected = SelectedOptions(node).FirstOrDefault()
                    Return If(selected Is Nothing, "", OptionValue(selected))
                Case Else
                    Return Nothing
            End Select
        End Function

        Private Sub SetChecked(node As HtmlNode, isChecked As Boolean)
            If isChecked AndAlso InputType(node) = "radio" Then
                Dim form = OwnerForm(node)
                For Each other In Document.DocumentNode.Descendants("input").Where(Function(n) InputType(n) = "radio" AndAlso Attr(n, "name") = Attr(node, "name") AndAlso OwnerForm(n) Is form)
                    other.Attributes.Remove("checked")
                Next
            End If
            If isChecked Then
                node.SetAttributeValue("checked", "checked")
            Else
                node.Attributes.Remove("checked")
            End If
        End Sub

        Private Shared Function SelectedOptions(selectNode As HtmlNode) As IEnumerable(Of HtmlNode)
            Dim options = selectNode.Descendants("option").ToList()
            Dim selected = options.Where(Function(o) o.Attributes("selected") IsNot Nothing).ToList()
            If selected.Count = 0 AndAlso selectNode.Attributes("multiple") Is Nothing Then Return options.Take(1)
            Return selected
        End Function

        Private Shared Function OptionValue(optionNode As HtmlNode) As String
            Return Attr(optionNode, "value", HtmlEntity.DeEntitize(optionNode.InnerText).Trim())
        End Function

        ' --- clicks and form submission ----------------------------------------------------

        ''' <summary>
        ''' A checkbox or radio button changes state; a button of a form (&lt;button&gt; other than
        ''' type=reset, input type=submit/image/button) submits it; a link is followed.
        ''' </summary>
        Private Sub Click(node As HtmlNode)
            Dim type = InputType(node)
            If node.Name = "input" AndAlso (type = "checkbox" OrElse type = "radio") Then
                SetChecked(node, type = "radio" OrElse node.Attributes("checked") Is Nothing)
                Return
            End If
            Dim isButton = (node.Name = "button" AndAlso type = "submit") OrElse
                           (node.Name = "input" AndAlso (type = "submit" OrElse type = "image"))
            Dim form = OwnerForm(node)
            If isButton AndAlso form IsNot Nothing Then
                Submit(form, node)
                Return
            End If
            Dim link = node.AncestorsAndSelf("a").FirstOrDefault(Function(a) a.Attributes("href") IsNot Nothing)
            If link Is Nothing Then Return
            Dim href = Attr(link, "href").Trim()
            If href = "" OrElse href.StartsWith("#") OrElse href.StartsWith("javascript:", StringComparison.OrdinalIgnoreCase) Then Return
            Dim target = New Uri(New Uri(_view.Source), href).AbsoluteUri
            If Attr(link, "target") = "_blank" Then
                _view.RequestNewWindow(target)
            Else
                _view.Start(New PageRequest(target) With {.Referrer = _view.Source}, -1)
            End If
        End Sub

        ''' <summary>Sends the form's fields (and the clicked button's name=value) to its action.</summary>
        Private Sub Submit(form As HtmlNode, submitter As HtmlNode)
            Dim fields As New List(Of KeyValuePair(Of String, String))
            For Each field In FormElements(form)
                Dim name = Attr(field, "name")
                If name = "" OrElse field.Attributes("disabled") IsNot Nothing Then Continue For
                Dim type = InputType(field)
                If field Is submitter Then
                    If type = "image" Then
                        fields.Add(New KeyValuePair(Of String, String)(name & ".x", "0"))
                        fields.Add(New KeyValuePair(Of String, String)(name & ".y", "0"))
                    Else
                        fields.Add(New KeyValuePair(Of String, String)(name, ValueOf(field)))
                    End If
                ElseIf field.Name = "button" OrElse {"submit", "image", "button", "reset", "file"}.Contains(type) Then
                    Continue For
                ElseIf (type = "checkbox" OrElse type = "radio") AndAlso field.Attributes("checked") Is Nothing Then
                    Continue For
                ElseIf field.Name = "select" Then
                    For Each opt In SelectedOptions(field)
                        fields.Add(New KeyValuePair(Of String, String)(name, OptionValue(opt)))
                    Next
                Else
                    fields.Add(New KeyValuePair(Of String, String)(name, ValueOf(field)))
                End If
            Next
            Dim encoding = _view.PageEncoding
            Dim body = String.Join("&", fields.Select(Function(f) HttpUtility.UrlEncode(f.Key, encoding) & "=" & HttpUtility.UrlEncode(f.Value, encoding)))
            Dim action = New Uri(New Uri(_view.Source), Attr(form, "action").Trim())
            If Attr(form, "method").ToLowerInvariant() = "post" Then
                _view.Start(New PageRequest(action.AbsoluteUri, "POST", body) With {.Referrer = _view.Source}, -1)
            Else
                Dim address As New UriBuilder(action) With {.Query = body, .Fragment = ""}
                _view.Start(New PageRequest(address.Uri.AbsoluteUri) With {.Referrer = _view.Source}, -1)
            End If
        End Sub

        ' --- small helpers -----------------------------------------------------------------

        Private Shared Function Attr(node As HtmlNode, name As String, Optional fallback As String = "") As String
            Dim attribute = node.Attributes(name)
            Return If(attribute Is Nothing, fallback, HtmlEntity.DeEntitize(attribute.Value))
        End Function

        Private Shared Function InputType(node As HtmlNode) As String
            Dim fallback = If(node.Name = "button", "submit", If(node.Name = "input", "text", ""))
            Return Attr(node, "type", fallback).ToLowerInvariant()
        End Function

        Private Shared Function Encode(text As String) As String
            Return text.Replace("&", "&amp;").Replace("""", "&quot;").Replace("'", "&#39;").Replace("<", "&lt;")
        End Function

        ''' <summary>A JavaScript literal: a quoted string, true, false or a number (kept as written).</summary>
        Private Shared Function Literal(text As String) As Object
            text = text.Trim()
            Dim m = Regex.Match(text, "^(['""])(.*)\1$", RegexOptions.Singleline)
            If m.Success Then Return Regex.Replace(m.Groups(2).Value, "\\(.)", Function(c) If(c.Groups(1).Value = "n", vbLf, If(c.Groups(1).Value = "r", vbCr, If(c.Groups(1).Value = "t", vbTab, c.Groups(1).Value))))
            If text = "true" Then Return True
            If text = "false" Then Return False
            Return text
        End Function

        ''' <summary>The text of the page as innerText gives it: no script or style, a line break after blocks.</summary>
        Private Shared Function TextOf(node As HtmlNode) As String
            Dim text As New StringBuilder()
            For Each child In node.ChildNodes
                If child.NodeType = HtmlNodeType.Text Then
                    text.Append(HtmlEntity.DeEntitize(child.InnerText))
                ElseIf child.NodeType = HtmlNodeType.Element AndAlso child.Name <> "script" AndAlso child.Name <> "style" Then
                    text.Append(TextOf(child))
                    If Regex.IsMatch(child.Name, "^(br|p|div|tr|li|h[1-6]|table|form|ul|ol|dl|dt|dd)$") Then text.Append(vbLf)
                End If
            Next
            Return text.ToString()
        End Function

        ''' <summary>A string as WebView2 returns it: in double quotes, escaped the way Chromium's JSON writer does (&lt; as \u003C).</summary>
        Friend Shared Function Json(text As String) As String
            Dim result As New StringBuilder(text.Length + 16)
            result.Append(""""c)
            For Each c In text
                Select Case c
                    Case """"c : result.Append("\""")
                    Case "\"c : result.Append("\\")
                    Case ChrW(10) : result.Append("\n")
                    Case ChrW(13) : result.Append("\r")
                    Case ChrW(9) : result.Append("\t")
                    Case ChrW(8) : result.Append("\b")
                    Case ChrW(12) : result.Append("\f")
                    Case "<"c, ChrW(&H2028), ChrW(&H2029) : result.Append("\u" & AscW(c).ToString("X4"))
                    Case Else
                        If AscW(c) < &H20 Then
                            result.Append("\u" & AscW(c).ToString("X4"))
                        Else
                            result.Append(c)
                        End If
                End Select
            Next
            Return result.Append(""""c).ToString()
        End Function

    End Class

End Namespace
