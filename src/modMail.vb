' Builds, stores, sends and tests e-mail for the application. A message from a MailEditor form
' either becomes a MailMessage (CreateMailMessageFromForm) or a queued row in EMailsToSend
' (InsertMailIntoDatabaseFromForm, then InsertMailIntoDatabase). Both paths fill <<field>>
' placeholders from a contact with parseMail and inline the editor's images as resized base64 data
' URIs with HTMLResizeImages. ConvertImagesToLinkedResources turns those data URIs back into cid:
' references with attached LinkedResources. SendMail delivers over SMTP, SaveMail writes an .eml
' file, and TestMailserver, CheckResponse and SendData speak raw SMTP over a socket to check that
' a server answers.
Imports System.IO
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Net.Mime
Imports Microsoft.VisualBasic.FileIO
Imports mshtml
Imports System.Drawing


Module modMail

    ' Enumeration for selecting authentication method
    Enum AuthTypes
        AuthNone = 0
        AuthPlain = 1
        AuthLogin = 2
        AuthAuto = 3
    End Enum

    ''' <summary>
    ''' Buffer that WNetGetConnection32 fills in GetNetPath; it is then reused to build the returned
    ''' path.
    ''' </summary>
    Private lpszRemoteName As String
    ''' <summary>
    ''' Passed ByRef to WNetGetConnection32, so the call may change it; GetNetPath resets it to
    ''' lBUFFER_SIZE before each call.
    ''' </summary>
    Private lSize As Long
    Private Const NO_ERROR As Long = 0
    Private Const lBUFFER_SIZE As Long = 255

    ' Get Windows Directory
    Public Declare Function GetWindowsDirectory Lib "kernel32" Alias _
    "GetWindowsDirectoryA" (ByVal lpBuffer As String, _
    ByVal nSize As Long) As Long

    ' Get Network Path
    Public Declare Function WNetGetConnection32 Lib "mpr.dll" Alias _
    "WNetGetConnectionA" (ByVal lpszLocalName As String, _
    ByVal lpszRemoteName As String, ByRef cbRemoteName As Integer) As Integer


    Function IsValidEmailFormat(ByVal s As String) As Boolean
        ' It matches the submited string "s" in your textbox to see if it
        ' fits the general pattern of an e-mail address.  The "@" symbol
        ' must be present and be followed by a valid host name which is
        ' higher up on the InternetHostname tree than the "@" sign.
        Dim iAtSymbol As Integer = -1
        Dim iPointAfterAt As Integer = -1

        iAtSymbol = s.IndexOf("@")
        iPointAfterAt = s.LastIndexOf(".")

        ' A Little MATH to describe whats going on above
        ' String    : username@microsoft.com  <- E-Mail Adddress
        ' iAtSymbol :         ^              <- Position of our "@" Sign
        '                     |              <- iPointAfterAt looks for the LAST
        '                                      one.  This one rates true because
        '                                      it is higher on the InternetHostname
        '                                      tree than the iAtSymbol's position
        '                                      within the e-mail address.
        '
        ' The following TESTS try to find a way to make this grading false as often
        ' as possible without excluding allowed valid characters within the e-mail
        ' address.

        ' Test1: @ cannot start at the beginning
        ' -----  or at the end of the string as in
        '        [at]microsoft.com
        '        username@
        '
        ' Test2: @ cannot be MISSING
        ' -----  usernamemicrosoft.com
        '
        ' Test3: @ MUST come BEFORE the LAST INSTANCE of the period (.)
        ' -----  and the period cannot be the last character
        '
        If (iPointAfterAt < iAtSymbol) _
            Or (iAtSymbol = -1) _
            Or (iPointAfterAt = s.Length - 1) _
            Or (iAtSymbol = 0) Then
            IsValidEmailFormat = False
        Else
            IsValidEmailFormat = True
        End If

    End Function




    ''' <summary>
    ''' Writes the message to Filename as an .eml file by letting SmtpClient drop it into a pickup
    ''' directory instead of sending it over the network.
    ''' </summary>
    Sub SaveMail(ByVal m As Net.Mail.MailMessage, ByVal Filename As String)


        Dim tp As String
        Dim g As Guid
        Dim s As Net.Mail.SmtpClient
        Dim fi As String

        s = New Net.Mail.SmtpClient

        tp = IO.Path.GetTempPath
        g = Guid.NewGuid
        ' A fresh GUID-named folder ensures the only .eml file in it is the one this call writes,
        ' so the Dir lookup below picks the right file.
        MkDir(tp & g.ToString)

        s.PickupDirectoryLocation = tp & g.ToString
        s.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory

        s.Send(m)

        ' Dir returns the name of the first match, which is the single file written by Send above.
        fi = Dir(tp & g.ToString & "\*.eml")
        FileCopy(tp & g.ToString & "\" & fi, Filename)
        Kill(tp & g.ToString & "\" & fi)
        ' The folder is empty again after Kill, which RmDir requires.
        RmDir(tp & g.ToString)

    End Sub

    ''' <summary>
    ''' Turns a string into an SQL literal: an empty string (and Nothing, which VB compares equal to
    ''' "") becomes the keyword Null; otherwise single quotes are doubled and the text is quoted, so
    ''' O'Neil becomes 'O''Neil'.
    ''' </summary>
    Function tTN(ByVal s As String)

        If s = "" Then

            tTN = "Null"
            Exit Function

        End If

        tTN = "'" & s.Replace("'", "''") & "'"

    End Function


    ''' <summary>
    ''' Queues one mail as a row in EMailsToSend with Status 2. It returns without error when there
    ''' is no connection or it cannot be opened. Text columns go through tTN; the priority and
    ''' Freigabe are inserted as bare numbers.
    ''' </summary>
    Sub InsertMailIntoDatabase(ByVal emTo As String, ByVal emSubject As String, ByVal emBody As String, ByVal emHTMLBody As String, ByVal emFrom As String, Optional ByVal emAttachments As String = "", Optional ByVal emPrioritaet As Long = 5, Optional ByVal emCC As String = "", Optional ByVal emBCC As String = "", Optional ByVal SendeDatumGeplant As Date = #1/1/2000#, Optional ByVal Code As String = "", Optional ByVal Name As String = "", Optional ByVal AdressenName As String = "", Optional ByVal Freigabe As Integer = -1, Optional ByVal emID As String = "")

        If dbConn Is Nothing Then
            Exit Sub
        End If

        Dim ts As Object
        ' The table name is prefixed with its owner when getTableOwner returns one, e.g.
        ' "owner.EMailsToSend".
        ts = modDatabase.getTableOwner("EMailsToSend")
        If ts <> "" Then
            ts = ts & ".EMailsToSend"
        Else
            ts = "EMailsToSend"
        End If

        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        ' The insert only runs on a connection that is open after the attempt above.
        If dbConn.State <> ConnectionState.Open Then

            Exit Sub

        End If

        ' The caller may supply its own ID; otherwise a new GUID keys the row.
        If emID = "" Then
            emID = Guid.NewGuid.ToString()
        End If

        ' SendeDatumGeplant is concatenated through VB's implicit Date-to-String conversion, so
        ' its literal follows the current culture settings.
        Dim insStr As String = "INSERT INTO " & ts & "(emID,emTo,emSubject,emBody,emHTMLBody,emAttachments,emPrioritaet,emCC,emBCC,emFrom,SendeDatumGeplant,Status,Code,Name,AdressenName,Freigabe) VALUES (" & tTN(emID) & "," & tTN(emTo) & "," & tTN(emSubject) & "," & tTN(emBody) & "," & tTN(emHTMLBody) & "," & tTN(emAttachments) & "," & emPrioritaet & "," & tTN(emCC) & "," & tTN(emBCC) & "," & tTN(emFrom) & ",'" & SendeDatumGeplant & "',2," & tTN(Code) & "," & tTN(Name) & "," & tTN(AdressenName) & "," & Freigabe & ")"

        Dim dbComm As New System.Data.OleDb.OleDbCommand

        dbComm.CommandText = insStr
        dbComm.Connection = dbConn
        dbComm.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Polls every 100 ms, for at most 10 seconds, until the socket has data. It then reads what is
    ''' available and compares the first three characters, the SMTP reply code, with expectedCode.
    ''' It returns False on timeout. A reply not starting with digits throws in Convert.ToInt32;
    ''' TestMailserver's Catch turns that into False.
    ''' </summary>
    Public Function CheckResponse(ByVal s As Socket, ByVal expectedCode As Integer)

        Dim lStart As DateTime = DateTime.Now

        While s.Available = 0 And (DateTime.Now - lStart).TotalSeconds < 10    ' ten second timeout
            Threading.Thread.Sleep(100)
        End While

        If s.Available = 0 Then
            Return False
        End If


        ' A VB upper bound of 1024 gives 1025 bytes.
        Dim bRead(1024) As Byte
        Call s.Receive(bRead, 0, s.Available, SocketFlags.None)

        Dim sRead As String = Encoding.ASCII.GetString(bRead)
        Dim iCode As Integer = Convert.ToInt32(sRead.Substring(0, 3))

        If iCode = expectedCode Then Return True Else Return False

    End Function

    '
    ' Sends raw data over an open socket, used to talk SMTP with the email server.
    '
    Public Sub SendData(ByVal s As Socket, ByVal data As String)

        ' Data is sent as ASCII exactly as given, so callers must append the CRLF that ends each
        ' SMTP command.
        Dim bSend() As Byte = Encoding.ASCII.GetBytes(data)
        Call s.Send(bSend, 0, bSend.Length, SocketFlags.None)

    End Sub
    '
    ' This function sends the necessary SMTP commands to the server.
    '
    Public Function TestMailserver(ByVal smtpServeraddress As String, ByVal port As Integer)

        ' Connects to the server and expects the 220 greeting, then sends HELO with the local host
        ' name and expects 250. DNS failures, refused connections and bad replies all end in
        ' False, and Using closes the socket on every Return.
        Try

            Dim entry As IPHostEntry = Dns.GetHostEntry(smtpServeraddress)
            ' Only the first address returned by DNS is tried.
            Dim ep As New IPEndPoint(entry.AddressList(0), port)
            Using soc As New Socket(ep.AddressFamily, SocketType.Stream, ProtocolType.Tcp)

            Call soc.Connect(ep)

            If CheckResponse(soc, 220) = False Then
                Return False
            End If


            Call SendData(soc, String.Format("HELO {0}", Dns.GetHostName) & vbCrLf)
            If CheckResponse(soc, 250) Then

                Return True
            Else

                Return False
            End If
            End Using

        Catch ex As Exception

            Return False

        End Try

    End Function
    ''' <summary>
    ''' True when DNS resolves the name to at least one address; a lookup failure throws and is
    ''' reported as False.
    ''' </summary>
    Function CheckDomain(ByVal hostname As String)

        Try

            Dim entry As IPHostEntry = Dns.GetHostEntry(hostname)

            If entry.AddressList.Length > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns the first entry of the list from renlaZo.DnsMx.GetMXRecords, or "" when the list is
    ''' empty or the lookup throws.
    ''' </summary>
    Function GetMailserver(ByVal dom As String)

        Try

            Dim x() As String = renlaZo.DnsMx.GetMXRecords(dom)

            If x.Length > 0 Then
                Return x(0)
            End If
            Return ""

        Catch ex As Exception

            Return ""

        End Try

    End Function

    ''' <summary>
    ''' Builds a test message with a plain body, an HTML alternate view showing a linked GIF, and a
    ''' file attachment, then writes it to an .eml file through SaveMail. The password is asked for
    ''' at run time.
    ''' </summary>
    Sub SendTest()

        Dim strato As String

        strato = InputBox("strato pwd:")

        Dim c As New System.Net.Mail.SmtpClient

        Dim Nachricht As New System.Net.Mail.MailMessage()

        c.Credentials = New System.Net.NetworkCredential("postmaster@mailhost.example", strato)
        c.Port = 587
        c.Timeout = 30000
        c.EnableSsl = True

        c.Host = "smtp.strato.de"


        Nachricht = New System.Net.Mail.MailMessage

        With Nachricht

            .From = New System.Net.Mail.MailAddress("info@mailhost.example")
            .ReplyToList.Add(Nachricht.From)
            .To.Add("test@mailhost.example")
            .Subject = "Test Mail"

            Dim plainTextContent As String = "plain Text"
            Dim htmlContent As String = "<b> Test bold </b><br><img src='cid:ID1234' /> <br>not bold"

            Dim plainView As Net.Mail.AlternateView = Net.Mail.AlternateView.CreateAlternateViewFromString(plainTextContent, Nothing, System.Net.Mime.MediaTypeNames.Text.Plain)
            Dim htmlView As Net.Mail.AlternateView = Net.Mail.AlternateView.CreateAlternateViewFromString(htmlContent, Nothing, System.Net.Mime.MediaTypeNames.Text.Html)
            Dim ln As Net.Mail.LinkedResource = New Net.Mail.LinkedResource("c:\daten\kartei\logo.gif", System.Net.Mime.MediaTypeNames.Image.Gif)
            ' The content ID must equal the part after "cid:" in htmlContent, or the HTML view
            ' cannot find the image.
            ln.ContentId = "ID1234"

            htmlView.LinkedResources.Add(ln)

            .Body = plainTextContent

            .AlternateViews.Add(htmlView)

            .Attachments _
            .Add(New System.Net.Mail.Attachment("c:\daten\kartei\frprog.mdb.config"))

        End With

        ' Any earlier test file is removed first, so the copy made by SaveMail does not meet an
        ' existing file.
        If Dir("c:\temp\test.eml") <> "" Then Kill("c:\temp\test.eml")

        SaveMail(Nachricht, "c:\temp\test.eml")

        MsgBox("mail send")

    End Sub

    ''' <summary>
    ''' Works on a copy of the browser's document in a hidden WebBrowser, so the visible editor is
    ''' left untouched. Each image loaded from a local file is resized to its displayed width and
    ''' height into the temp folder, and its src is pointed at that copy.
    ''' </summary>
    Function HTMLEmbedImages(ByVal w As System.Windows.Forms.WebBrowser) As String

        Dim wTmp As New System.Windows.Forms.WebBrowser
        ' Navigating to an empty URL gives the hidden browser a blank document to write into.
        wTmp.Navigate("")

        wTmp.Document.Write(w.DocumentText)


        Dim IE As Windows.Forms.HtmlElement
        Dim IMG As HTMLImg

        Dim tp As String = IO.Path.GetTempPath

        For Each IE In wTmp.Document.Images

            IMG = DirectCast(IE.DomElement, HTMLImg)

            If (IMG.src.StartsWith("file://")) Then


                Dim p As String = IMG.src.Substring(8)

                Dim fi As New System.IO.FileInfo(p)

                Dim n = tp & fi.Name

                ResizeImage(p, n, _
                            New Size(IMG.width, IMG.height), False)


                IMG.src = n

            End If

            ' Writing OuterHtml back is what makes the changed src appear in the returned body
            ' markup.
            IE.OuterHtml = IMG.outerHTML

        Next


        Return wTmp.Document.Body.InnerHtml

    End Function

    Function HTMLResizeImages(ByVal w As System.Windows.Forms.WebBrowser, Optional ByVal fAutoscaleWidth As Boolean = False) As String

        Dim tp As String = IO.Path.GetTempPath

        Dim wTmp As New System.Windows.Forms.WebBrowser
        wTmp.Navigate("")

        wTmp.Document.Write(w.DocumentText)


        Dim IE As Windows.Forms.HtmlElement
        Dim IMG As HTMLImg

        For Each IE In wTmp.Document.Images

            IMG = DirectCast(IE.DomElement, HTMLImg)

            If (IMG.src.StartsWith("data:image")) Then
                ' Adding 7 skips "base64,", so "data:image/png;base64,iVBOR" yields "iVBOR".
                Dim h As String = IMG.src.Substring(IMG.src.IndexOf("base64,") + 7)
                Dim d() As Byte = Convert.FromBase64String(h)
                ' The extension comes from the media type: the text before ";" is
                ' "data:image/png", and its second "/" part is "png". n2 receives the decoded
                ' bytes and n the resized copy, each under its own GUID.
                Dim n = tp & Guid.NewGuid.ToString() & "." & IMG.src.Substring(0, IMG.src.IndexOf(";")).Split("/")(1)
                Dim n2 = tp & Guid.NewGuid.ToString() & "." & IMG.src.Substring(0, IMG.src.IndexOf(";")).Split("/")(1)

                Dim fi As New IO.FileInfo(n2)
                Dim fsImg As System.IO.FileStream = fi.OpenWrite
                fsImg.Write(d, 0, d.Length)
                fsImg.Close()

                ResizeImage(n2, n, New Size(IMG.width, IMG.height), False)
                IMG.src = "file:///" & n


            End If


            If (IMG.src.StartsWith("file://")) Then


                Dim p As String = modDatabase.URLDecode(IMG.src.Substring(8))
                ' InStrRev is 1-based while Substring is 0-based, so the suffix starts right after
                ' the last dot: "C:/a/b.jpeg" gives 7 and then "jpeg".
                Dim suff As String = p.Substring(InStrRev(p, "."))
                Dim fn As String = ""

                Dim fi As New System.IO.FileInfo(p)
                ' The "tmp_" prefix keeps the resized copy from having the same path as a source
                ' that already lies in the temp folder, such as a decoded data image.
                Dim n = tp & "tmp_" & fi.Name

                ResizeImage(p, n, New Size(IMG.width, IMG.height), False)

                Dim fiTmp As New IO.FileInfo(n)

                Dim fs As IO.FileStream = fiTmp.OpenRead
                Dim l As Long = fs.Length

                ' An empty resized file leaves fn empty, so the src keeps its file URI.
                If (l > 0) Then
                    Dim bArr(l - 1) As Byte
                    fs.Read(bArr, 0, l)
                    fs.Close()

                    ' InsertLineBreaks wraps the text every 76 characters.
                    ' Convert.FromBase64String ignores that whitespace when
                    ' ConvertImagesToLinkedResources decodes it later.
                    fn = Convert.ToBase64String(bArr, Base64FormattingOptions.InsertLineBreaks)

                End If

                If fn <> "" Then
                    IMG.src = "data:image/" & suff & ";base64," & fn
                    IMG.alt = fi.Name
                End If


                IE.OuterHtml = IMG.outerHTML
                fi = Nothing
            End If

        Next

        Return wTmp.Document.Body.InnerHtml

    End Function

    ''' <summary>
    ''' Replaces each &lt;&lt;Key&gt;&gt; in inText with con.Fields(Key). Keys that are missing or
    ''' hold an empty value are simply removed. Nested placeholders are resolved first, by
    ''' recursion, and the result is used as the key. Bits of iOptions then tidy the text: 1
    ''' collapses blank lines, 4 collapses double spaces, and 2 drops spaces after line breaks. The
    ''' default 7 applies all three.
    ''' </summary>
    Function parseMail(ByVal inText As String, ByVal con As renlaZo.clsContact, Optional ByVal iOptions As Integer = 7)

        Dim p1, p2, op1, cl1
        Dim i, o
        Dim tmp
        Dim FieldContent

        FieldContent = ""

        p1 = 1
        o = inText

        Do
            p1 = InStr(p1, o, "<<")
            i = p1

            If p1 > 0 Then
                p2 = p1 + 1
                op1 = 1
                cl1 = 0


                ' Counts opening and closing pairs so that nested markers find their own closing
                ' ">>". For "Hi <<A>>!" the loop stops with p2 at 8, so i is 7, the first ">" of
                ' the closing pair.
                Do While (cl1 < op1 And p2 <= Len(o))
                    If Mid(o, p2, 2) = ">>" Then cl1 = cl1 + 1 : If cl1 < op1 Then p2 = p2 + 1
                    If Mid(o, p2, 2) = "<<" Then op1 = op1 + 1 : p2 = p2 + 1
                    p2 = p2 + 1
                Loop

                i = p2 - 1

            End If

            If p1 > 0 And i > p1 Then
                ' The key lies between the markers: for "Hi <<A>>!", Mid(o, 6, 1) gives "A".
                tmp = Mid(o, p1 + 2, i - p1 - 2)

                If InStr(tmp, "<<") > 0 Then tmp = parseMail(tmp, con, iOptions)

                FieldContent = ""
                If con.Fields.ContainsKey(tmp) Then
                    FieldContent = con.Fields.Item(tmp)
                End If

                Dim t = ""

                If p1 > 1 Then t = Left(o, p1 - 1)

                If FieldContent <> "" Then t = t & FieldContent
                ' The text after the closing ">>" is appended. Scanning then restarts at p1 in the
                ' rewritten text, so placeholders inside a substituted value are expanded too.
                t = t & Mid(o, i + 2)
                o = t
            End If

        Loop Until p1 = 0 Or i = 0

        If (iOptions And 1) > 0 Then
            ' For example "a" followed by three line breaks and "b" becomes "a", one line break
            ' and "b"; the loop repeats because a single Replace can leave new pairs behind.
            Do While InStr(o, vbCrLf + vbCrLf) > 0
                o = Replace(o, vbCrLf + vbCrLf, vbCrLf)
            Loop
        End If

        If (iOptions And 4) > 0 Then
            Do While InStr(o, "  ") > 0
                o = Replace(o, "  ", " ")
            Loop
        End If

        If (iOptions And 2) > 0 Then
            Do While InStr(o, vbCrLf + " ") > 0
                o = Replace(o, vbCrLf + " ", vbCrLf)
            Loop
        End If

        'Replace Linebreak back
        o = Replace(o, "%CRLF%", vbCrLf)


        parseMail = o

    End Function

    ''' <summary>
    ''' Each data:image URI, taken up to the next double quote, is replaced by "cid:imageN", with N
    ''' counting from 1. Its bytes become a LinkedResource with that content ID and with the media
    ''' type from the URI. For src="data:image/png;base64,AAA" the type is "image/png" and the
    ''' markup becomes src="cid:image1".
    ''' </summary>
    Function ConvertImagesToLinkedResources(ByVal htmlBody) As System.Net.Mail.AlternateView

        Dim cLinked As New Collection

        Dim htmlB As String = CStr(htmlBody)
        Dim base64 As String
        Dim imgType As String
        Dim ind1 As Integer
        Dim ind2 As Integer
        Dim ind3 As Integer
        Dim ind4 As Integer
        Dim i As Integer = 1
        Dim dahtml As System.Net.Mail.AlternateView
        Dim lr As System.Net.Mail.LinkedResource

        While htmlB.Contains("data:image")
            ind1 = htmlB.IndexOf("data:image")
            ' The URI is taken to end at the next double quote, so images must sit in
            ' double-quoted attributes. Without a later quote the rest is left as it is.
            ind2 = htmlB.IndexOf("""", ind1)
            If ind2 > ind1 Then

                ind3 = htmlB.IndexOf(";", ind1)
                ' Adding 5 skips "data:", leaving the media type up to the ";".
                imgType = htmlB.Substring(ind1 + 5, ind3 - ind1 - 5)

                ind4 = htmlB.IndexOf("base64,", ind1) + 7
                base64 = htmlB.Substring(ind4, ind2 - ind4)
                htmlB = htmlB.Substring(0, ind1) + "cid:image" & i & htmlB.Substring(ind2)
                lr = modMail.LinkedResourceFromBase64String(base64, "image" & i)

                lr.ContentType = New System.Net.Mime.ContentType(imgType)
                lr.ContentId = "image" & i
                cLinked.Add(lr)
                i += 1

            Else
                Exit While
            End If

        End While

        ' The view is built from the final markup; the collected resources are attached afterwards
        ' so every cid reference has a matching part.
        dahtml = System.Net.Mail.AlternateView.CreateAlternateViewFromString(htmlB, Nothing, System.Net.Mime.MediaTypeNames.Text.Html)

        For Each lr In cLinked
            dahtml.LinkedResources.Add(lr)
        Next

        Return dahtml

    End Function

    ''' <summary>
    ''' Builds a MailMessage from the editor form. Recipients are split on ";" and trimmed, and
    ''' empty entries are skipped. An address that MailAddress cannot parse throws. The plain text
    ''' from TextBox3 is always the Body. When TextBox1 is not empty, the WebBrowser1 content is
    ''' added as an HTML alternate view with its images as linked resources. Each path listed in
    ''' lstFiles is attached.
    ''' </summary>
    Function CreateMailMessageFromForm(ByVal frm As renlaZo.MailEditor, Optional ByVal con As renlaZo.clsContact = Nothing) As System.Net.Mail.MailMessage

        Dim lRet As New System.Net.Mail.MailMessage

        lRet.From = New System.Net.Mail.MailAddress(frm.txtVon.Text)

        Dim s() As String

        s = frm.txtTo.Text.Split(";")

        For Each addr As String In s
            If Trim(addr) <> "" Then
                lRet.To.Add(New System.Net.Mail.MailAddress(Trim(addr)))
            End If
        Next

        s = frm.txtCC.Text.Split(";")

        For Each addr As String In s
            If Trim(addr) <> "" Then
                lRet.CC.Add(New System.Net.Mail.MailAddress(Trim(addr)))
            End If
        Next

        s = frm.txtBCC.Text.Split(";")

        For Each addr As String In s
            If Trim(addr) <> "" Then

                lRet.Bcc.Add(New System.Net.Mail.MailAddress(Trim(addr)))

            End If
        Next

        lRet.ReplyToList.Add(lRet.From)

        lRet.Subject = frm.txtSubject.Text

        Dim hs = "", ps = ""

        ' TextBox1 only decides whether an HTML part exists; the HTML itself is taken from
        ' WebBrowser1.
        If frm.TextBox1.Text <> "" Then
            hs = modMail.HTMLResizeImages(frm.WebBrowser1, False)
        End If

        ps = frm.TextBox3.Text

        If Not con Is Nothing Then

            ' Option 6 collapses spaces and removes spaces after line breaks but keeps blank
            ' lines.
            ps = parseMail(ps, con, 6)
            hs = parseMail(hs, con, 6)

        End If

        ' When both text boxes are empty, Body is left at its default.
        If frm.TextBox1.Text = "" And frm.TextBox3.Text <> "" Then
            lRet.Body = ps
            lRet.IsBodyHtml = False
        End If

        If frm.TextBox1.Text <> "" Then

            lRet.Body = ps
            lRet.IsBodyHtml = False

            Dim v As System.Net.Mail.AlternateView = modMail.ConvertImagesToLinkedResources(hs)
            lRet.AlternateViews.Add(v)
        End If

        If frm.lstFiles.Items.Count > 0 Then

            For Each att In frm.lstFiles.Items

                lRet.Attachments.Add(New System.Net.Mail.Attachment(CStr(att)))

            Next

        End If
        Return lRet

    End Function
    ''' <summary>
    ''' Decodes the base64 text into a MemoryStream that is rewound to position 0, so the resource
    ''' is read from its start. The stream is left open for the resource to read when the message is
    ''' written. Invalid base64 throws FormatException.
    ''' </summary>
    Function LinkedResourceFromBase64String(ByVal b64 As String, Optional ByVal CID As String = "") As System.Net.Mail.LinkedResource

        Dim rawData() As Byte = Convert.FromBase64String(b64)
        Dim ms As New System.IO.MemoryStream
        ms.Write(rawData, 0, rawData.Length)
        ms.Seek(0, IO.SeekOrigin.Begin)
        Dim lRet = New System.Net.Mail.LinkedResource(ms)
        If CID <> "" Then
            lRet.ContentId = CID
        End If
        Return lRet

    End Function

    ''' <summary>
    ''' Sends over the network with a 10-second timeout. Credentials and EnableSSL are set only when
    ''' both user name and password are given. Otherwise the message goes out unauthenticated, and
    ''' EnableSsl stays at the client default.
    ''' </summary>
    Sub SendMail(ByVal m As Net.Mail.MailMessage, ByVal MailServer As String, Optional ByVal MailPort As Integer = 25, Optional ByVal EnableSSL As Boolean = True, Optional ByVal AuthUsername As String = Nothing, Optional ByVal AuthPassword As String = Nothing)

        Dim smtp As New Net.Mail.SmtpClient

        smtp.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.Network
        smtp.Host = MailServer
        smtp.Port = MailPort
        smtp.Timeout = 10000

        If Not (AuthPassword Is Nothing) And Not (AuthUsername Is Nothing) Then


            ' This leaves the TLS version to the system, for the whole process, not just for this
            ' client.
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.SystemDefault

            Dim cred As New Net.NetworkCredential(AuthUsername, AuthPassword)
            smtp.Credentials = cred
            smtp.EnableSsl = EnableSSL


        End If


        smtp.Send(m)

    End Sub

    ''' <summary>
    ''' Loads the image (its path passed through modDatabase.URLDecode) and draws it at the new
    ''' size. It saves the result in the source's own format. The Finally block releases the source
    ''' even when drawing or saving throws. A width or height of zero makes the Bitmap constructor
    ''' throw.
    ''' </summary>
    Sub ResizeImage(ByVal LoadFrom As String, ByVal SaveTo As String, ByVal size As Size, Optional ByVal preserveAspectRatio As Boolean = False)

        Dim newWidth As Integer
        Dim newHeight As Integer
        Dim originalImage As New Bitmap(modDatabase.URLDecode(LoadFrom))
        Try

        If preserveAspectRatio Then
            Dim originalWidth As Integer = originalImage.Width
            Dim originalHeight As Integer = originalImage.Height
            Dim percentWidth As Single = CSng(size.Width) / CSng(originalWidth)
            Dim percentHeight As Single = CSng(size.Height) / CSng(originalHeight)
            ' The smaller ratio keeps the whole image inside the box. For 400x200 into 100x100 the
            ' ratios are 0.25 and 0.5, so the result is 100x50.
            Dim percent As Single = If(percentHeight < percentWidth, percentHeight, percentWidth)
            newWidth = CInt(originalWidth * percent)
            newHeight = CInt(originalHeight * percent)
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        Dim newImage As Image = New Bitmap(newWidth, newHeight)

        Using canvas = Graphics.FromImage(newImage)
            canvas.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            canvas.DrawImage(originalImage, 0, 0, newWidth, newHeight)
        End Using

        newImage.Save(SaveTo, originalImage.RawFormat)
        newImage.Dispose()
        Finally
            originalImage.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Queues the form's mail in the database instead of sending it. The default date of 1/1/1980
    ''' stands for "send now". When a contact is given, placeholders are filled and the recipients
    ''' are rebuilt from the contact's fields.
    ''' </summary>
    Sub InsertMailIntoDatabaseFromForm(ByVal frm As renlaZo.MailEditor, Optional ByVal con As renlaZo.clsContact = Nothing, Optional ByVal SendeDatumGeplant As Date = #1/1/1980#)

        Dim emID As String = Guid.NewGuid.ToString
        Dim emAttachments As String = ""
        Dim mHTML As String = ""
        Dim mText As String = ""
        Dim emTO As String = frm.txtTo.Text
        Dim emCC As String = frm.txtCC.Text
        Dim emBCC As String = frm.txtBCC.Text

        ' NUMMERN wegzuschreibende ?

        Dim numbers = ";" & emTO & ";" & emCC & ";" & emBCC & ";"

        Dim SendeTag As DateTime = SendeDatumGeplant

        If SendeTag = #1/1/1980# Then

            SendeTag = Now()

        End If

        mText = frm.TextBox3.Text
        mHTML = frm.TextBox1.Text
        If frm.TextBox1.Text <> "" Then


            mHTML = modMail.HTMLResizeImages(frm.WebBrowser1, True)

        End If
        If Not con Is Nothing Then

            emCC = ""
            emBCC = ""
            emTO = ""
            ' Entities are unescaped so that placeholders stored as &lt;&lt;Name&gt;&gt; in the
            ' HTML are found by parseMail.
            mHTML = mHTML.Replace("&lt;", "<").Replace("&gt;", ">")
            mText = parseMail(mText, con, 6)
            mHTML = parseMail(mHTML, con, 6)

            ' Only the fields Nummer1 to Nummer12 whose value occurs in the joined recipient text
            ' are used. The first match becomes To and the rest are joined into CC with ";"; BCC
            ' stays empty. If the form holds A in To and B in CC, and Nummer2 is B while Nummer5
            ' is A, the row gets To B and CC A. The test is a substring match on the joined text.
            For i = 1 To 12


                If con.Fields.ContainsKey("Nummer" & i) Then
                    If con.Fields("Nummer" & i) <> "" Then
                        If numbers.Contains(con.Fields("Nummer" & i)) Then
                            If emTO = "" Then
                                emTO = con.Fields("Nummer" & i)
                            Else
                                If emCC = "" Then
                                    emCC = con.Fields("Nummer" & i)
                                Else
                                    emCC = emCC & ";" & con.Fields("Nummer" & i)
                                End If
                            End If
                        End If
                    End If
                End If

            Next

        End If

        If frm.lstFiles.Items.Count > 0 Then

            For Each s In frm.lstFiles.Items

                ' Each path is followed by ";", so the stored list ends with a separator.
                emAttachments = emAttachments & s & ";"

            Next

        End If

        ' The priority is fixed at 5. Code, Name and AdressenName are empty and become Null
        ' through tTN, and Freigabe keeps its default of -1.
        modMail.InsertMailIntoDatabase(emTO, frm.txtSubject.Text, _
                                      mText, _
                                      mHTML, _
                                      frm.txtVon.Text, emAttachments, 5, emCC, emBCC, SendeTag, _
                                      "", "", "", , emID)

    End Sub


    'get net path if the path is mapped
    Function GetNetPath(ByVal MappedPath As String)
        ' Any error jumps to LocalError, which returns MappedPath unchanged because it was
        ' assigned as the result first.
        On Error GoTo LocalError
        Dim LocalName As Object
        GetNetPath = MappedPath
        ' The colon must be the second character, as in "H:\docs"; any other path is returned as
        ' it is.
        If InStr(MappedPath, ":") <> 2 Then Exit Function  'not in the form x:\
        LocalName = MappedPath.Substring(0, 1)      'drive letter
        LocalName = LocalName & ":"                 'add colon back on
        lSize = lBUFFER_SIZE
        Dim lngCode As Long
        lpszRemoteName = Space$(lBUFFER_SIZE)
        ' For a mapped drive this fills the buffer with its remote name. An unmapped drive gives a
        ' non-zero code and the input is returned unchanged.
        lngCode = WNetGetConnection32(LocalName, lpszRemoteName, lSize)
        If lngCode = NO_ERROR Then
            ' The API writes a null-terminated string into the space-filled buffer, so the text is
            ' cut at the first null character.
            lpszRemoteName = Left$(lpszRemoteName, InStr(lpszRemoteName, vbNullChar) - 1)
            ' The drive prefix is replaced by the remote name: "H:\docs\a.txt" with H: mapped to
            ' "\\srv\share" becomes "\\srv\share\docs\a.txt".
            lpszRemoteName = Replace(MappedPath, LocalName, Trim$(lpszRemoteName))
            GetNetPath = lpszRemoteName
        End If
        Exit Function
LocalError:
        On Error GoTo 0
        Exit Function
    End Function

End Module
