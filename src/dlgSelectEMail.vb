''' <summary>
''' Round-trips a semicolon-separated list of mail types. The caller sets MailTypes, Load adds each
''' entry that is new under case-insensitive comparison, trimmed, to the list, and FormClosing
''' rewrites MailTypes from the selection with ";" after each item. For example, "a;A;b" lists "a"
''' and "b".
''' </summary>
Public Class dlgSelectEMail

    Public MailTypes As String = ""

    Private Sub dlgSelectEMail_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim itm As Object
        MailTypes = ""
        For Each itm In Me.ListBox1.SelectedItems
            MailTypes = MailTypes & itm & ";"
        Next
    End Sub

    Private Sub dlgSelectEMail_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim ct As String
        Dim types As String() = MailTypes.Split(";"c)
        Dim type As String
        ct = ""
        For Each type In types
            If InStr(1, ct, ";" & type & ";", vbTextCompare) = 0 Then
                Me.ListBox1.Items.Add(Trim(type))
                ct = ct & ";" & type & ";"
            End If
        Next
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub
End Class
