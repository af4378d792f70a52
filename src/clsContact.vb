''' <summary>
''' A contact handed in by the host (MailEditor.AddContact): its name and its data fields, such as
''' NummerTyp1 = "E-Mail" and Nummer1 = the address.
''' </summary>
Public Class clsContact
    Public Name As String
    Public Fields As New Dictionary(Of String, String)
End Class
