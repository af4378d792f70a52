''' <summary>
''' The MailEditor for one HTML text, such as a text block (dlgTextblock's Bearbeiten): it shows
''' EditorHTML and EditorText, sends nothing, and its OK returns DialogResult.OK, with EditorHTML
''' and EditorText filled by MailEditor's closing handler.
''' </summary>
Public Class HTMLEditor
    Inherits MailEditor

    ''' <summary>
    ''' The host's data field names, such as "Bild.DateiName" or "Thumbnail", which dlgImage and
    ''' dlgImageInsert offer for images.
    ''' </summary>
    Public Fields As New Collection
    Private WithEvents cmdOK As New Button

    Private Sub HTMLEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        WebBrowser1.Document.Body.InnerHtml = EditorHTML
        TextBox1.Text = EditorHTML
        TextBox3.Text = EditorText
        ' The OK button takes the place of Senden.
        cmdOK.Text = "OK"
        cmdOK.Bounds = cmdSend.Bounds
        cmdOK.Anchor = cmdSend.Anchor
        cmdSend.Parent.Controls.Add(cmdOK)
        cmdSend.Visible = False
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
