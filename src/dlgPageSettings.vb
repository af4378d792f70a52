''' <summary>
''' Dialog for editing page settings of the HTML document in the owner form's WebBrowser1: a width
''' on the element with id PageSetup, the document title, and a meta refresh delay and URL. Load
''' fills the fields from the document, and OK writes them back, creating the DIV or meta element
''' when it is absent. frm is set from Owner in Load, so the dialog must be shown with such an owner
''' before OK runs.
''' </summary>
Public Class dlgPageSettings
    Private frm
    Private Sub dlgPageSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim str As String
        frm = Me.Owner
        If frm.WebBrowser1.Document.GetElementById("PageSetup") IsNot Nothing Then
            txtWidth.Text = frm.WebBrowser1.Document.GetElementById("PageSetup").DomElement.Style.getAttribute("width")

            ' Scans from the end for the last character below "A" other than "%" (the last digit)
            ' and splits there into number and unit. For example, "80px" gives width "80" and unit
            ' "px", and "50%" gives "50" and "%".
            For i As Integer = (txtWidth.Text.Length - 1) To 0 Step -1
                If txtWidth.Text.Substring(i, 1) < "A" AndAlso txtWidth.Text.Substring(i, 1) <> "%" Then
                    cmbUnit.Text = txtWidth.Text.Substring(i + 1)
                    txtWidth.Text = txtWidth.Text.Substring(0, i + 1)
                    Exit For
                End If
            Next
        End If

        txtTitle.Text = frm.WebBrowser1.Document.Title
        str = frm.WebBrowser1.Document.GetElementsByTagName("head")(0).InnerHtml

        If str.Contains("refresh") Then
            Dim s As String = ""
            ' If several meta tags mention refresh, the last one's content wins.
            For Each element As HtmlElement In frm.WebBrowser1.Document.GetElementsByTagName("meta")
                If element.OuterHtml.Contains("refresh") Then
                    s = element.DomElement.getAttribute("content")
                End If
            Next
            ' Content "5;url=page.htm" gives delay "5" and URL "page.htm". Splitting on the first
            ' "=" only keeps any "=" inside the URL, and quotes are stripped.
            If s.Contains(";") Then
                txtDelay.Text = s.Split(";"c)(0)
                If s.Contains("=") Then txtURL.Text = s.Split({"="c}, 2)(1).Replace(ControlChars.Quote, "")
                txtURL.Text = txtURL.Text.Replace("'", "")
            End If
        End If
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

        If txtWidth.Text <> "" Then
            ' An empty unit defaults to percent.
            If cmbUnit.Text = "" Then
                cmbUnit.Text = "%"
            End If

            If frm.WebBrowser1.Document.GetElementById("PageSetup") IsNot Nothing Then
                frm.WebBrowser1.Document.GetElementById("PageSetup").DomElement.Style.SetAttribute("width", txtWidth.Text & cmbUnit.Text)
            Else
                ' Empties the body and wraps its former content in a new DIV, so the width applies
                ' to the whole page and the content is not duplicated.
                Dim content = frm.WebBrowser1.Document.Body.InnerHtml
                frm.WebBrowser1.Document.Body.InnerHtml = ""
                Dim oElement
                oElement = frm.WebBrowser1.Document.CreateElement("DIV")
                oElement.Id = "PageSetup"
                oElement.DomElement.style.setAttribute("width", txtWidth.Text & cmbUnit.Text)
                oElement.InnerHtml = content
                frm.WebBrowser1.Document.Body.AppendChild(oElement)

            End If
        End If

        frm.WebBrowser1.Document.Title = txtTitle.Text

        Dim str As String = frm.WebBrowser1.Document.GetElementsByTagName("head")(0).InnerHtml

        If str.Contains("refresh") Then
            For Each element As HtmlElement In frm.WebBrowser1.Document.GetElementsByTagName("meta")
                If element.OuterHtml.Contains("refresh") Then
                    element.DomElement.SetAttribute("http-equiv", "refresh")
                    element.DomElement.SetAttribute("content", txtDelay.Text & ";url=" & txtURL.Text)

                End If
            Next
        Else
            Dim oElement As HtmlElement
            oElement = frm.WebBrowser1.Document.CreateElement("meta")
            oElement.DomElement.SetAttribute("http-equiv", "refresh")
            oElement.DomElement.SetAttribute("content", txtDelay.Text & ";url=" & txtURL.Text)
            frm.WebBrowser1.Document.GetElementsByTagName("head")(0).AppendChild(oElement)
        End If

        Me.Close()
    End Sub

End Class
