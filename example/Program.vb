Imports System.Windows.Forms

''' <summary>
''' Plays the host program: hands the editor its config file and two contacts, then shows it.
''' </summary>
Module Program
    Sub Main()
        Dim frm As New renlaZo.MailEditor
        frm.ConfigFile = "demo.config"

        ' Each contact's numbers come in pairs: NummerTypN names the kind of NummerN, so here pair
        ' 1 is an e-mail address and pair 2 a phone or fax number.
        Dim contact = frm.AddContact("Erika Mustermann")
        contact.Fields("Name") = "Erika Mustermann"
        contact.Fields("NummerTyp1") = "E-Mail"
        contact.Fields("Nummer1") = "erika.mustermann@example.org"
        contact.Fields("NummerTyp2") = "Telefon"
        contact.Fields("Nummer2") = "0221 4711"

        contact = frm.AddContact("Max Mustermann")
        contact.Fields("Name") = "Max Mustermann"
        contact.Fields("NummerTyp1") = "E-Mail"
        contact.Fields("Nummer1") = "max.mustermann@example.org"
        contact.Fields("NummerTyp2") = "Fax"
        contact.Fields("Nummer2") = "0221 4712"

        frm.From = "info@example.org"
        frm.Subject = "Einladung"
        ' ShowDialog returns only when the editor is closed, so the contacts, sender and subject
        ' must all be set above.
        frm.ShowDialog()
    End Sub
End Module
