Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports renlaZo

''' <summary>modMail's calls.</summary>
Public Class ModMailTests

    ''' <summary>
    ''' NoDatabase clears the connection and the config file name, so each test starts with no
    ''' database; the first InsertMailIntoDatabase call relies on this.
    ''' </summary>
    Public Sub New()
        NoDatabase()
    End Sub

    ''' <summary>
    ''' A small SMTP server on 127.0.0.1 for one session: it greets with greeting, answers EHLO with the
    ''' offer of STARTTLS, DATA with 354, STARTTLS with 454 and everything else with 250, and keeps what the client sent.
    ''' </summary>
    Private Class SmtpListener
        ''' <summary>
        ''' Port 0 lets the system pick a free port, and Port reads it back from LocalEndpoint after
        ''' Start, so parallel servers never collide.
        ''' </summary>
        Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly worker As Thread
        Public Received As String = ""

        Public Sub New(Optional greeting As String = "220 localhost")
            listener.Start()
            ' As a background thread, a server whose client never connects cannot keep the test
            ' process alive.
            worker = New Thread(Sub() Serve(greeting)) With {.IsBackground = True}
            worker.Start()
        End Sub

        Public ReadOnly Property Port As Integer
            Get
                Return DirectCast(listener.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        Private Sub Serve(greeting As String)
            ' Only one client is accepted; after that session the listener is stopped, so each
            ' SmtpListener serves exactly one send or test.
            Using client = listener.AcceptTcpClient, stream = client.GetStream, reader As New StreamReader(stream), writer As New StreamWriter(stream)
                writer.AutoFlush = True
                ' Bounds how long ReadLine waits for a client that stops talking.
                client.ReceiveTimeout = 10000
                writer.Write(greeting & vbCrLf)
                Dim inData = False
                Do
                    Dim line = reader.ReadLine
                    If line Is Nothing Then Exit Do
                    ' Every line is logged with vbLf, including the message body, so tests can
                    ' search Received for commands such as RCPT TO or STARTTLS.
                    Received &= line & vbLf
                    ' Between DATA and the lone "." the lines are message content, not commands,
                    ' so none of them may trigger a reply until "." ends the message with 250.
                    If inData Then
                        If line = "." Then inData = False : writer.Write("250 OK" & vbCrLf)
                    ElseIf line.StartsWith("DATA") Then
                        inData = True
                        writer.Write("354 go on" & vbCrLf)
                    ElseIf line.StartsWith("EHLO") Then
                        ' A multi-line reply: "250-" continues and "250 STARTTLS" ends it, so the
                        ' client sees STARTTLS offered.
                        writer.Write("250-localhost" & vbCrLf & "250 STARTTLS" & vbCrLf)
                    ElseIf line.StartsWith("STARTTLS") Then
                        ' STARTTLS is always refused, so a client that insists on TLS has to fail;
                        ' the credentials test depends on this.
                        writer.Write("454 no TLS" & vbCrLf)
                    ElseIf line.StartsWith("QUIT") Then
                        writer.Write("221 bye" & vbCrLf)
                        Exit Do
                    Else
                        writer.Write("250 localhost" & vbCrLf)
                    End If
                Loop
            End Using
            listener.Stop()
        End Sub

        Public Function Finish() As String
            ' Join waits up to 10 seconds for the session to end, so Received is complete before
            ' it is returned.
            worker.Join(10000)
            Return Received
        End Function
    End Class

    <Fact>
    Public Sub IsValidEmailFormat_NeedsAtNotFirstAndADotAfterIt()
        ' An address passes only if it has an @ that is not the first character and a dot after it
        ' with something following; each false case breaks one of these.
        Assert.True(IsValidEmailFormat("erika@example.org"))
        Assert.False(IsValidEmailFormat("erika.example.org"))
        Assert.False(IsValidEmailFormat("@example.org"))
        Assert.False(IsValidEmailFormat("erika.m@example"))
        Assert.False(IsValidEmailFormat("erika@example."))
    End Sub

    Private Function FilledEditor(attachment As String) As MailEditor
        ' A 4×2 PNG embedded as a data URI gives CreateMailMessageFromForm one inline image to
        ' turn into a linked resource.
        Dim png = Convert.ToBase64String(File.ReadAllBytes(Picture(4, 2)))
        Dim frm = OpenEditor("<P>Hallo <IMG src=""data:image/png;base64," & png & """></P>")
        frm.txtVon.Text = "info@example.org"
        ' Two recipients separated by "; " check that the To field is split into separate
        ' addresses.
        frm.txtTo.Text = "erika@example.org; max@example.org"
        frm.txtCC.Text = "cc@example.org"
        frm.txtBCC.Text = "bcc@example.org"
        frm.txtSubject.Text = "Gruß"
        frm.TextBox3.Text = "Hallo"
        frm.lstFiles.Items.Add(attachment)
        Return frm
    End Function

    <Fact>
    Public Sub CreateMailMessageFromForm_BuildsRecipientsViewsAndAttachments()
        Dim frm = FilledEditor(Picture(1, 1))
        Dim m = CreateMailMessageFromForm(frm)
        ' The plain text from TextBox3 becomes Body, while the HTML goes into a single text/html
        ' alternate view in which the data image is replaced by cid:image1 and a linked resource
        ' with that content ID.
        Assert.Equal({"erika@example.org", "max@example.org"}, m.To.Select(Function(a) a.Address))
        Assert.Equal("cc@example.org", m.CC.Single.Address)
        Assert.Equal("bcc@example.org", m.Bcc.Single.Address)
        Assert.Equal("Hallo", m.Body)
        Dim view = m.AlternateViews.Single
        Assert.Equal("text/html", view.ContentType.MediaType)
        Assert.Equal("image1", view.LinkedResources.Single.ContentId)
        Assert.Contains("src=""cid:image1""", New StreamReader(view.ContentStream).ReadToEnd)
        Assert.Single(m.Attachments)
        ' With a contact, the <<Name>> placeholder is filled from its Name field.
        frm.TextBox3.Text = "Hallo <<Name>>"
        Assert.Equal("Hallo Erika", CreateMailMessageFromForm(frm, Contact()).Body)
        ' Text that mentions data:image without any image tag must still finish; Wait returns
        ' False after 5 seconds, so a hang fails the test instead of blocking it.
        Assert.True(Tasks.Task.Run(Function() ConvertImagesToLinkedResources("<P>Bilder als data:image</P>")).Wait(5000))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SendMail_DeliversPlainWithoutCredentialsAndAsksForTlsWithThem()
        Dim frm = FilledEditor(Picture(1, 1))
        Dim server As New SmtpListener
        ' Without the SSL flag and credentials the message is delivered in plain text: RCPT TO and
        ' DATA reach the server, STARTTLS never does.
        SendMail(CreateMailMessageFromForm(frm), "127.0.0.1", server.Port)
        Dim plain = server.Finish
        Assert.Contains("RCPT TO:<erika@example.org>", plain)
        Assert.Contains("DATA", plain)
        Assert.DoesNotContain("STARTTLS", plain)

        server = New SmtpListener
        ' With SSL and credentials the client asks for STARTTLS, the server answers 454, and the
        ' send throws; ThrowsAny accepts any exception type.
        Assert.ThrowsAny(Of Exception)(Sub() SendMail(CreateMailMessageFromForm(frm), "127.0.0.1", server.Port, True, "user", "secret"))
        Assert.Contains("STARTTLS", server.Finish)
        ' After the failed TLS attempt, the process-wide ServicePointManager protocol setting has
        ' to be SystemDefault.
        Assert.Equal(SecurityProtocolType.SystemDefault, ServicePointManager.SecurityProtocol)
        frm.Close()
    End Sub

    <Fact>
    Public Sub SaveMail_WritesAnEmlFile()
        Dim m As New Net.Mail.MailMessage("info@example.org", "erika@example.org", "Einladung", "Hallo")
        Dim eml = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".eml")
        ' The .eml output is plain text, so headers such as Subject and To can be found in it
        ' directly.
        SaveMail(m, eml)
        Dim text = File.ReadAllText(eml)
        Assert.Contains("Subject: Einladung", text)
        Assert.Contains("To: erika@example.org", text)
    End Sub

    <Fact>
    Public Sub TestMailserver_NeedsGreetingAndHeloAnswer()
        Dim server As New SmtpListener
        ' A 220 greeting lets TestMailserver return True; a 554 greeting makes it return False.
        Assert.True(TestMailserver("127.0.0.1", server.Port))
        server = New SmtpListener("554 go away")
        Assert.False(TestMailserver("127.0.0.1", server.Port))
        Assert.True(CheckDomain("localhost"))
    End Sub

    <Fact>
    Public Sub GetMailserver_IsEmptyForANameWithoutAnswer()
        ' A 64-character label is longer than DNS allows, so no lookup can answer and
        ' GetMailserver has to return "".
        Assert.Equal("", GetMailserver(New String("a"c, 64) & ".example"))
    End Sub

    <Fact>
    Public Sub InsertMailIntoDatabase_QueuesOneRowAndNothingWithoutConnection()
        ' At this point there is no connection (see the constructor), so this call must queue
        ' nothing; the Single below proves it.
        InsertMailIntoDatabase("erika@example.org", "Ohne", "Text", "", "info@example.org")
        Dim db = NewDatabase("main")
        Connect()
        InsertMailIntoDatabase("erika@example.org", "Betreff", "Text", "<P>Text</P>", "info@example.org", "a.pdf;", 3, emID:="id-1")
        ' Priority 3 is passed in, but Status and Freigabe are not, so 2 and -1 come from the
        ' insert or the schema defaults.
        Assert.Equal({"id-1", "erika@example.org", "Betreff", "a.pdf;", "3", "2", "-1"}, Rows(db, "SELECT emID, emTo, emSubject, emAttachments, emPrioritaet, Status, Freigabe FROM EMailsToSend").Single)
    End Sub

    Private Function Contact() As clsContact
        Dim c As New clsContact
        c.Fields("Typ") = "Name"
        c.Fields("Name") = "Erika"
        Return c
    End Function

    <Fact>
    Public Sub ParseMail_FillsNestedPlaceholdersAndDropsUnknownOnes()
        Dim c = Contact()
        ' Placeholders resolve from the inside out: <<Typ>> gives "Name", then <<Name>> gives the
        ' contact's name; the unknown <<Fehlt>> becomes empty.
        Assert.Equal("Hallo Erika, !", parseMail("Hallo <<<<Typ>>>>, <<Fehlt>>!", c))
        c.Fields("Sprache") = "DE"
        c.Fields("GrussDE") = "Guten Tag"
        ' <<Sprache>> resolves to DE first, which turns the outer placeholder into <<GrussDE>> and
        ' so "Guten Tag".
        Assert.Equal("Guten Tag, Erika", parseMail("<<Gruss<<Sprache>>>>, <<Name>>", c))
    End Sub

    <Fact>
    Public Sub ParseMail_OptionsTidyLinesAndSpaces()
        Dim text = "a" & vbCrLf & vbCrLf & "  b   c%CRLF%d"
        ' Option 7 drops the blank line, trims the leading spaces and collapses the runs of
        ' spaces. Option 0 does none of this, but %CRLF% becomes a line break in both cases.
        Assert.Equal("a" & vbCrLf & "b c" & vbCrLf & "d", parseMail(text, Contact(), 7))
        Assert.Equal("a" & vbCrLf & vbCrLf & "  b   c" & vbCrLf & "d", parseMail(text, Contact(), 0))
    End Sub

    <Fact>
    Public Sub ResizeImage_StretchesOrKeepsTheAspectRatio()
        Dim source = Picture(400, 200)
        Dim target = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".png")
        ResizeImage(source, target, New Size(100, 100), False)
        Using b As New Bitmap(target)
            Assert.Equal(New Size(100, 100), b.Size)
        End Using
        ' With the aspect ratio kept, the scale is min(100/400, 100/200) = 0.25, so 400×200
        ' becomes 100×50; without it the image is stretched to 100×100.
        ResizeImage(source, target & "2", New Size(100, 100), True)
        Using b As New Bitmap(target & "2")
            Assert.Equal(New Size(100, 50), b.Size)
        End Using
    End Sub

    <Fact>
    Public Sub HTMLResizeImages_MakesBase64AtDisplayedSizeAndKeepsTheText()
        ' A 40×20 file shown with width 20 and height 10 has to be encoded at the displayed size,
        ' 20×10, not at its file size.
        Dim frm = OpenEditor("<P>Hallo <IMG src=""" & Picture(40, 20) & """ width=20 height=10> Welt</P>")
        Dim html = HTMLResizeImages(frm.WebBrowser1)
        Assert.StartsWith("<P>Hallo <IMG src=""data:image/png;base64,", html)
        Assert.EndsWith(" Welt</P>", html)
        ' The base64 data lies between the first comma and the next quote.
        Dim b64 = html.Substring(html.IndexOf(",") + 1, html.IndexOf("""", html.IndexOf(",")) - html.IndexOf(",") - 1)
        Using b As New Bitmap(New MemoryStream(Convert.FromBase64String(b64)))
            Assert.Equal(New Size(20, 10), b.Size)
        End Using
        frm.Close()
    End Sub

    <Fact>
    Public Sub HTMLEmbedImages_PointsAtAResizedCopyAndKeepsTheText()
        Dim copy = Picture(40, 20)
        ' The picture is moved into a subfolder, which frees its original temp path; the resized
        ' copy is expected back at that freed path.
        Dim pic = Path.Combine(Directory.CreateDirectory(copy & ".d").FullName, Path.GetFileName(copy))
        File.Move(copy, pic)
        Dim frm = OpenEditor("<P>Hallo <IMG src=""" & pic & """ width=8 height=4> Welt</P>")
        Dim html = HTMLEmbedImages(frm.WebBrowser1)
        ' Apart from src, the tag's width and height attributes and the text around it stay as
        ' they were, and the copy has the displayed 8×4 size.
        Assert.Equal("<P>Hallo <IMG src=""" & copy & """ width=8 height=4> Welt</P>", html)
        Using b As New Bitmap(copy)
            Assert.Equal(New Size(8, 4), b.Size)
        End Using
        frm.Close()
    End Sub

    <Fact>
    Public Sub LinkedResourceFromBase64String_HoldsTheBytes()
        Dim r = LinkedResourceFromBase64String(Convert.ToBase64String({1, 2, 3}), "cid1")
        Assert.Equal("cid1", r.ContentId)
        Dim bytes(2) As Byte
        ' The content stream holds the decoded bytes, not the base64 text.
        r.ContentStream.Read(bytes, 0, 3)
        Assert.Equal(New Byte() {1, 2, 3}, bytes)
    End Sub

    <Fact>
    Public Sub GetNetPath_LeavesAPathWithoutMappedDrive()
        Assert.Equal("/tmp/a.txt", GetNetPath("/tmp/a.txt"))
        ' A local path and a drive that is not mapped to a network share both come back unchanged.
        Assert.Equal("Z:\docs\a.txt", GetNetPath("Z:\docs\a.txt"))
    End Sub
End Class
