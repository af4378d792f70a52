' Provides a mail composer form that edits an HTML body in a WebBrowser switched to design mode,
' with a raw HTML source tab and a plain-text tab that are kept in step as the user leaves or
' enters tabs. The Enable* properties hide and restore those tab pages, keeping each removed page
' in a TmpTabpage field so it can be inserted again. Recipients are either typed in or picked from
' the Contacts collection. In individual mode, one queue insert runs per contact, and <<field>>
' placeholders can be built from the Adressen table's columns and the text block names. Drafts are
' saved to and loaded from key=value template files. Load must run before closing, because it
' creates TempFiles, which FormClosing iterates.
Imports System.Net.Mail
Imports mshtml
Imports System.IO

Public Class MailEditor
    ''' <summary>
    ''' EditorHTML and EditorText are filled in FormClosing only when the document has a body, so
    ''' callers can read the final HTML and plain text after the form is closed.
    ''' </summary>
    Public EditorHTML As String
    Public EditorText As String
    ''' <summary>
    ''' Holds the same browser as WebBrowser1, but is Nothing until the end of Load.
    ''' </summary>
    Public wb_ As WebBrowser
    ''' <summary>
    ''' Created in the constructor and keyed by contact name, so it is usable before the form is
    ''' shown. Send, address picking and the field dump all iterate it.
    ''' </summary>
    Public Contacts As Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Creates a contact, sets its name, stores it under that name as the Collection key and
    ''' returns it so the caller can fill its Fields. A name already in the Collection makes Add
    ''' throw, and nothing is stored.
    ''' </summary>
    Public Function AddContact(ByVal Name As String) As clsContact
        Dim mycontact As New clsContact
        mycontact.Name = Name
        Contacts.Add(mycontact, Name)
        Return mycontact

    End Function
    ''' <summary>
    ''' From, MailTo, CC, BCC and Subject keep no state of their own; each reads and writes its text
    ''' box directly. From maps to txtVon.
    ''' </summary>
    Public Property From As String
        Set(value As String)
            txtVon.Text = value
        End Set
        Get
            Return txtVon.Text
        End Get
    End Property
    Public Property MailTo As String
        Set(value As String)
            txtTo.Text = value
        End Set
        Get
            Return txtTo.Text
        End Get
    End Property
    Public Property CC As String
        Set(value As String)
            txtCC.Text = value
        End Set
        Get
            Return txtCC.Text
        End Get
    End Property
    Public Property BCC As String
        Set(value As String)
            txtBCC.Text = value
        End Set
        Get
            Return txtBCC.Text
        End Get
    End Property
    Public Property Subject As String
        Set(value As String)
            txtSubject.Text = value
        End Set
        Get
            Return txtSubject.Text
        End Get
    End Property
    ''' <summary>
    ''' Starts True because all three tab pages exist after InitializeComponent.
    ''' </summary>
    Private _EnableHTML As Boolean = True
    Public Property EnableHTML As Boolean
        Set(value As Boolean)
            ' The setter acts only on a real change, so setting the same value twice never inserts
            ' a page twice or removes a page that is already gone.
            If value <> _EnableHTML Then
                If value Then
                    ' The HTML source page goes after the designer page when that page is shown,
                    ' otherwise first. With preview on, for example, the order becomes designer,
                    ' HTML, then the remaining pages.
                    TabControl1.TabPages.Insert(If(_EnablePreview, 1, 0), TmpTabpage2)
                Else
                    ' The page is stashed before removal so that a later True can reinsert the
                    ' same object with its controls intact.
                    TmpTabpage2 = TabPage2
                    TabControl1.TabPages.Remove(TabPage2)
                End If
                _EnableHTML = value
            End If
        End Set
        Get
            Return _EnableHTML
        End Get
    End Property

    Private _EnablePreview As Boolean = True
    Public Property EnablePreview As Boolean
        Set(value As Boolean)
            If value <> _EnablePreview Then
                If value Then
                    ' The designer page always returns to position 0, ahead of any other page.
                    TabControl1.TabPages.Insert(0, TmpTabpage1)
                Else
                    TmpTabpage1 = TabPage1
                    TabControl1.TabPages.Remove(TabPage1)
                End If
                _EnablePreview = value
            End If
        End Set
        Get
            Return _EnablePreview
        End Get
    End Property

    Private _EnableText As Boolean = True
    Public Property EnableText As Boolean
        Set(value As Boolean)
            If value <> _EnableText Then
                If value Then
                    ' Using Count as the index appends the text page as the last tab.
                    TabControl1.TabPages.Insert(TabControl1.TabPages.Count, TmpTabpage3)
                Else
                    TmpTabpage3 = TabPage3
                    TabControl1.TabPages.Remove(TabPage3)
                End If
                _EnableText = value
            End If
        End Set
        Get
            Return _EnableText
        End Get
    End Property

    Private _EnableFields As Boolean = True
    Public Property EnableFields As Boolean
        Set(value As Boolean)
            ' Only the visibility of the field combo changes. chkIndividual_CheckedChanged also
            ' sets that visibility, so whichever runs last wins.
            FeldToolStripComboBox1.Visible = value
            _EnableFields = value
        End Set
        Get
            Return _EnableFields
        End Get
    End Property

    Private _EnableSave As Boolean = True
    Public Property EnableSave As Boolean
        Set(value As Boolean)
            ' Affects only the toolbar save button; the save-as menu item stays available.
            SpeichernToolStripButton.Visible = value
            _EnableSave = value
        End Set
        Get
            Return _EnableSave
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes glbConfigFile directly, with no copy held in the form.
    ''' </summary>
    Public Property ConfigFile As String
        Set(value As String)
            glbConfigFile = value
        End Set
        Get
            Return glbConfigFile
        End Get
    End Property

    ''' <summary>
    ''' These hold the page objects while they are removed from the TabControl. Load also sets them
    ''' to the initial pages.
    ''' </summary>
    Private TmpTabpage3 As TabPage
    Private TmpTabpage2 As TabPage
    Private TmpTabpage1 As TabPage
    ''' <summary>
    ''' Used in Load to switch the document into design mode.
    ''' </summary>
    Private oDoc As IHTMLDocument2
    Private ToolTip1 As ToolTip
    ''' <summary>
    ''' Created in Load. FormClosing deletes each listed file and a "tmp_"-prefixed companion, then
    ''' clears the list. Nothing in this form adds entries, so callers must fill it.
    ''' </summary>
    Public TempFiles As List(Of String)
    ''' <summary>
    ''' With auto-update on, the text is derived from the designer: the body's InnerText, then, if
    ''' any links exist, an "Alle Links:" section with one line per link. With auto-update off, it
    ''' returns whatever was typed into the text tab.
    ''' </summary>
    Public Function GetText()
        Dim sText As String = ""
        If chkAutoUpdateText.Checked Then
            ' The trailing CRLF makes the link section start on a line of its own.
            sText = WebBrowser1.Document.Body.InnerText & vbCrLf

            If WebBrowser1.Document.Links.Count > 0 Then
                sText &= vbCrLf & "Alle Links:" & vbCrLf
            End If
            For i As Integer = 0 To WebBrowser1.Document.Links.Count - 1
                If InStr(WebBrowser1.Document.Links(i).InnerHtml, "<IMG") = 0 Then sText &= WebBrowser1.Document.Links(i).InnerHtml & " (Link:" & WebBrowser1.Document.Links(i).DomElement.href & ")" & vbCrLf
            Next
        Else
            sText = TextBox3.Text
        End If
        Return sText
    End Function


    ''' <summary>
    ''' Fills the text block list with the distinct Bezeichnung values from Mailbausteine, sorted.
    ''' It returns silently when there is no connection, and it leaves the connection open.
    ''' </summary>
    Public Sub FillBausteinList()
        If dbConn Is Nothing Then Exit Sub
        Dim Reader As OleDb.OleDbDataReader
        Dim TableName As String = "Mailbausteine"
        Dim owner As String = getTableOwner(TableName)
        If dbConn.State <> ConnectionState.Open Then
            dbConn.Open()
        End If

        ' If the owner is "dbo", for example, the query targets "dbo.Mailbausteine"; an empty
        ' owner leaves the bare table name.
        If owner <> "" Then TableName = owner & "." & TableName
        Dim dbComm As New OleDb.OleDbCommand("Select DISTINCT Bezeichnung FROM " & TableName & " ORDER By Bezeichnung")
        dbComm.Connection = dbConn
        Reader = dbComm.ExecuteReader()
        ' The list is cleared only after ExecuteReader succeeds, so a failing query leaves the
        ' previous entries in place.
        lstTextblocks.Items.Clear()
        Do While Reader.Read() = True
            lstTextblocks.Items.Add(Reader(0))
        Loop
        Reader.Close()

    End Sub
    ''' <summary>
    ''' Builds the placeholder list from the column names of Adressen, then adds one "MAIL_" entry
    ''' per text block. Because of that, the text block list must already be loaded;
    ''' cmdEditTextblock_Click calls the two fill methods in that order.
    ''' </summary>
    Public Sub FillFieldList()
        'Füllt die Liste mit Feldern
        If dbConn Is Nothing Then Exit Sub
        Dim Reader As OleDb.OleDbDataReader
        Dim dbComm As OleDb.OleDbCommand
        Dim mySchema As System.Data.DataTable
        Dim myRow As System.Data.DataRow
        'Datenbankverbindung initialisieren, um Felderliste zu erstellen
        Dim sOwner As String = ""
        sOwner = getTableOwner("Adressen")
        If sOwner <> "" Then
            sOwner &= "."
        End If
        If dbConn Is Nothing Then Exit Sub
        If dbConn.State <> ConnectionState.Open Then dbConn.Open()
        dbComm = New OleDb.OleDbCommand
        dbComm.Connection = dbConn
        ' Only the schema is needed, so fetching at most one row is enough for GetSchemaTable.
        dbComm.CommandText = "SELECT TOP 1 * FROM " & sOwner & "Adressen"
        Reader = dbComm.ExecuteReader
        ' GetSchemaTable returns one row per result column, and its first column is ColumnName,
        ' which is why myRow(0) yields the field names.
        mySchema = Reader.GetSchemaTable()
        FeldToolStripComboBox1.Items.Clear()

        For Each myRow In mySchema.Rows
            FeldToolStripComboBox1.Items.Add(myRow(0))
        Next
        ' Closing the connection also ends the open reader. Later database code reopens it,
        ' because each method checks State first.
        dbConn.Close()
        For i As Integer = 0 To lstTextblocks.Items.Count - 1
            ' A text block named "Gruss", for example, becomes "MAIL_Gruss", which the field combo
            ' later inserts as <<MAIL_Gruss>>.
            FeldToolStripComboBox1.Items.Add("MAIL_" & lstTextblocks.Items(i))
        Next
    End Sub
    ''' <summary>
    ''' Stretches the plain-text box to fill its tab page; it is called on tab changes and on
    ''' resize.
    ''' </summary>
    Private Sub ResizeControls()
        TextBox3.Width = TabPage3.Width
        TextBox3.Height = TabPage3.Height
        TextBox3.Refresh()

        Me.Refresh()
    End Sub
    ''' <summary>
    ''' The loop tests the parent before checking the tag, so elem itself is never matched. It stops
    ''' at the root if no TABLE ancestor exists.
    ''' </summary>
    Private Function Findtable(ByVal elem As IHTMLElement) As HTMLTable
        Do
            If elem.parentElement Is Nothing Then Exit Do
            elem = elem.parentElement
        Loop Until elem.tagName = "TABLE"
        If Not elem Is Nothing Then Return elem
        Return Nothing
    End Function
    ''' <summary>
    ''' For a control selection, it returns the selected element only if its tag matches. For a text
    ''' selection, it walks up from the range's parent element to the first ancestor with the tag,
    ''' or Nothing if none has it. Exceptions are swallowed. MSHTML reports tag names in uppercase,
    ''' so callers pass "IMG" or "A".
    ''' </summary>
    Private Function FindTag(ByVal tagName As String) As IHTMLElement
        Dim el As IHTMLElement = Nothing

        Try
            Dim objSelectionCtrl As IHTMLSelectionObject = WebBrowser1.Document.DomDocument.Selection
            If objSelectionCtrl.type = "Control" Then
                If objSelectionCtrl.createRange().Item(0).tagname = tagName Then Return objSelectionCtrl.createRange().Item(0)
            ElseIf objSelectionCtrl.type = "Text" Then
                Dim textrange As IHTMLTxtRange
                textrange = WebBrowser1.Document.DomDocument.Selection.CreateRange
                el = textrange.parentElement
                While Not el Is Nothing
                    If el.tagName = tagName Then Exit While
                    el = el.parentElement
                End While
            End If
        Catch ex As Exception

        End Try

        Return el
    End Function

    ''' <summary>
    ''' The HTML and text are captured before WebBrowser1 is disposed, because the document cannot
    ''' be read afterwards. The sender address goes to the VB registry store, and Load reads it
    ''' back.
    ''' </summary>
    Private Sub MailEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveSetting("SolvaTor", "MailEditor", "LastFrom", txtVon.Text)
        If Not WebBrowser1.Document.Body Is Nothing Then
            EditorHTML = HTMLResizeImages(WebBrowser1, False)
            EditorText = GetText()
        End If
        WebBrowser1.Dispose()
        Try
            For Each fn As String In TempFiles
                ' Dir returns "" for a missing path, so Kill runs only on files that exist. The
                ' companion name is "tmp_" prepended to the entry exactly as stored.
                If Dir(fn) <> "" Then Kill(fn)
                If Dir("tmp_" & fn) <> "" Then Kill("tmp_" & fn)
            Next
            TempFiles.Clear()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Creates TempFiles, makes the document editable, stashes the three tab pages for the Enable*
    ''' setters, loads the text blocks if a connection opens, fills the font list, restores the last
    ''' sender and exposes the browser via wb_.
    ''' </summary>
    Private Sub MailEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        TempFiles = New List(Of String)
        ' Make the document editable
        oDoc = TryCast(WebBrowser1.Document.DomDocument, IHTMLDocument2)
        ' Design mode is set both through the typed IHTMLDocument2 and late-bound through the
        ' ActiveX document.
        oDoc.designMode = "On"
        WebBrowser1.ActiveXInstance.document.designmode = "On"

        TmpTabpage3 = TabPage3
        TmpTabpage2 = TabPage2
        TmpTabpage1 = TabPage1

        ' Connect sets up dbConn. The text block list is filled only when the connection actually
        ' reaches the Open state.
        Connect()
        If dbConn IsNot Nothing Then
            If dbConn.State <> ConnectionState.Open Then
                dbConn.Open()
            End If

            If dbConn.State = ConnectionState.Open Then
                FillBausteinList()
            End If

        End If

        'Liste mit Schriftarten füllen
        FontListToolStripComboBox1.Items.Add("Helvetica, Arial")
        ' Three generic families come first, followed by every installed font family.
        FontListToolStripComboBox1.Items.Add("Times")
        FontListToolStripComboBox1.Items.Add("Courier")

        'Alle System-Schriftarten durchlaufen
        For Each ffam As FontFamily In FontFamily.Families
            'In die Liste übertragen
            FontListToolStripComboBox1.Items.Add(ffam.Name)
        Next
        Dim myToolTip As New ToolTip()
        myToolTip.AutoPopDelay = 5000
        myToolTip.InitialDelay = 1000
        myToolTip.ReshowDelay = 500
        myToolTip.ShowAlways = True

        ' Set up the ToolTip text for the Object.
        myToolTip.SetToolTip(lstFiles, "Dateianhänge")

        ' Restores the sender saved in FormClosing, or "" on the first run.
        txtVon.Text = GetSetting("SolvaTor", "MailEditor", "LastFrom", "")

        wb_ = WebBrowser1

    End Sub
    ''' <summary>
    ''' When the text tab opens with auto-update on, its content is regenerated from the designer's
    ''' HTML.
    ''' </summary>
    Private Sub TabPage3_Enter(sender As Object, e As EventArgs) Handles TabPage3.Enter
        ResizeControls()
        If chkAutoUpdateText.Checked Then TextBox3.Text = GetText()
    End Sub
    ''' <summary>
    ''' Leaving the HTML source tab pushes the edited markup into the designer, so source edits take
    ''' effect. Failures are shown instead of raised.
    ''' </summary>
    Private Sub TabPage2_Leave(sender As Object, e As EventArgs) Handles TabPage2.Leave
        Try
            If Not WebBrowser1.Document.Body Is Nothing Then
                WebBrowser1.Document.Body.InnerHtml = TextBox1.Text
            End If
            If chkAutoUpdateText.Checked Then TextBox3.Text = GetText()
            ResizeControls()
        Catch ex As Exception
            MsgBox("Es ist ein Fehler aufgetreten:" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Leaving the designer copies its body HTML into the source box, keeping the two views
    ''' identical.
    ''' </summary>
    Private Sub TabPage1_Leave(sender As Object, e As EventArgs) Handles TabPage1.Leave
        TextBox1.Text = WebBrowser1.Document.Body.InnerHtml
        If chkAutoUpdateText.Checked Then TextBox3.Text = GetText()
        ResizeControls()
    End Sub

    ''' <summary>
    ''' Toolbar items are dispatched by their Tag string. Any non-Nothing tag not listed here is
    ''' passed as an MSHTML command name to the selection range, so a button tagged with a command
    ''' name needs no code. Items without a Tag do nothing.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim myclickStr As String = e.ClickedItem.Tag
        Select Case myclickStr
            Case "Properties"
                Dim el As IHTMLElement = Nothing
                ' For a caret or text selection, the element edited is the parent of the range.
                ' For a control selection, it is the selected control itself.
                If WebBrowser1.Document.DomDocument.Selection.Type = "Text" Or WebBrowser1.Document.DomDocument.Selection.Type = "None" Then
                    Dim textrange As IHTMLTxtRange
                    textrange = WebBrowser1.Document.DomDocument.Selection.CreateRange
                    el = textrange.parentElement
                End If

                If WebBrowser1.Document.DomDocument.Selection.Type = "Control" Then
                    Dim inputrange As IHTMLControlRange
                    inputrange = WebBrowser1.Document.DomDocument.Selection.CreateRange
                    el = inputrange.item(0)
                End If
                Select Case el.tagName
                    Case "TABLE"
                        Dim mytable1 As mshtml.HTMLTable = el
                        Dim dlg As New dlgTable
                        dlg.ElemTable = mytable1
                        If dlg.ShowDialog(Me) = DialogResult.OK Then
                            mytable1 = dlg.ElemTable
                        End If
                        dlg.Dispose()
                    Case "TD"
                        ' A cell's dialog receives both the cell and its containing table, found
                        ' by walking up the tree.
                        Dim mytable As mshtml.HTMLTable = Findtable(el)
                        Dim dlg As New dlgTableCell
                        dlg.ElemTable = mytable
                        dlg.ElemTableCell = el
                        If dlg.ShowDialog(Me) = DialogResult.OK Then
                            el = dlg.ElemTableCell
                        End If
                        dlg.Dispose()
                    Case "IMG"
                        Dim myimage As mshtml.HTMLImg = el
                        Dim dlg As New dlgImage
                        dlg.ElemImage = myimage
                        If dlg.ShowDialog(Me) = DialogResult.OK Then
                            myimage = dlg.ElemImage
                        End If
                        dlg.Dispose()
                    Case Else

                End Select

            Case "Color"
                Dim textrange As IHTMLTxtRange
                textrange = WebBrowser1.Document.DomDocument.Selection.CreateRange
                ' The ForeColor query yields a Win32 BGR integer, which FromWin32 converts, or
                ' DBNull when no single color applies; in that case the dialog keeps its previous
                ' color.
                Dim ocurrentColor As Object = textrange.queryCommandValue("ForeColor")

                If Not ocurrentColor.Equals(DBNull.Value) Then
                    ColorDialog1.Color = ColorTranslator.FromWin32(CInt(ocurrentColor))
                End If

                If ColorDialog1.ShowDialog() = DialogResult.OK Then
                ' ToHtml gives an HTML color string such as "#FF0000", which ExecCommand applies
                ' to the selection.
                Dim mySelectedColor As String = ColorTranslator.ToHtml(ColorDialog1.Color)

                WebBrowser1.Document.ExecCommand("ForeColor", False, mySelectedColor)
                End If

            ' No action here; placeholders are inserted through the field combo instead.
            Case "InsertField"

            Case "Save"
                ' Writes to the last template path without a dialog when one is stored.
                SaveAs(False)
            Case "InsertTable"
                ' Builds a detached 3×3 table at full width with 33% cells, then pastes only its
                ' markup over the current selection.
                Dim newTable As Object
                newTable = WebBrowser1.Document.CreateElement("Table")
                Dim oTable As HTMLTable = newTable.Domelement
                oTable.border = 1
                oTable.width = "100%"
                'Zeile 1
                Dim oRow As HTMLTableRow = oTable.insertRow(-1)
                Dim oTD As HTMLTableCell = oRow.insertCell(-1)
                oTD.width = "33%"

                oTD = oRow.insertCell(-1)
                oTD.width = "33%"

                oTD = oRow.insertCell(-1)
                oTD.width = "33%"


                'Zeile 2
                oRow = oTable.insertRow(-1)
                oTD = oRow.insertCell(-1)
                oTD.width = "33%"

                oTD = oRow.insertCell(-1)
                oTD.width = "33%"

                oTD = oRow.insertCell(-1)
                oTD.width = "33%"


                'Zeile 3
                oRow = oTable.insertRow(-1)
                oTD = oRow.insertCell(-1)
                oTD.width = "33%"

                oTD = oRow.insertCell(-1)
                oTD.width = "33%"

                oTD = oRow.insertCell(-1)
                oTD.width = "33%"

                oTable.setAttribute("border", 1)
                WebBrowser1.Document.DomDocument.Selection.CreateRange.pasteHTML(oTable.outerHTML)
            Case "InsertImage"
                ' The insert dialog opens only when the selection is not already on an image.
                If FindTag("IMG") Is Nothing Then
                    Dim dlg As New dlgImageInsert
                    dlg.ShowDialog(Me)
                    dlg.Dispose()
                Else
                End If

            Case "Hyperlink"
                ' Acts as a toggle: outside a link, it asks for a URL and creates a link; inside
                ' one, it removes the link.
                If FindTag("A") Is Nothing Then
                    Dim InputString As String = InputBox("Bitte geben Sie das Ziel für den Hyperlink an (z.B. http://www.solvator.de):", "Hyperlink festlegen", "http://")
                    WebBrowser1.Document.ExecCommand("CreateLink", False, InputString)
                Else
                    WebBrowser1.Document.DomDocument.Selection.CreateRange.ExecCommand("UnLink", False, Nothing)
                End If

            Case "FontIncrease"

                Dim otext As IHTMLTxtRange = WebBrowser1.Document.DomDocument.Selection.CreateRange
                ' Font sizes use the HTML scale. Appending "" turns a DBNull result into an empty
                ' string, so Val gives 0, which is treated as the default of 3. Growth stops at 6:
                ' 3 becomes 4, and 6 stays 6.
                Dim FontSize As Integer = Val(otext.queryCommandValue("FontSize") & "")
                If FontSize = 0 Then
                    FontSize = 3
                End If
                If FontSize < 6 Then FontSize += 1
                otext.execCommand("FontSize", False, FontSize)

            Case "FontDecrease"
                Dim otext As IHTMLTxtRange = WebBrowser1.Document.DomDocument.Selection.CreateRange
                Dim FontSize As Integer = Val(otext.queryCommandValue("FontSize") & "")
                If FontSize = 0 Then FontSize = 3
                ' Shrinking stops at 1: 2 becomes 1, and 1 stays 1.
                If FontSize > 1 Then FontSize -= 1
                otext.execCommand("FontSize", False, FontSize)
            Case "Cut", "Copy", "Paste", "Undo", "Redo", "InsertHorizontalRule"
                ' These commands run on the whole document rather than on a selection range.
                WebBrowser1.Document.ExecCommand(myclickStr, False, Nothing)
            Case Else
                If Not myclickStr Is Nothing Then
                    WebBrowser1.Document.DomDocument.Selection.CreateRange.ExecCommand(myclickStr, False, Nothing)
                End If
        End Select
    End Sub

    Private Sub FontListToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FontListToolStripComboBox1.SelectedIndexChanged
        ' Applies the chosen name as the selection's font; "Helvetica, Arial" is passed as one
        ' string.
        WebBrowser1.Document.DomDocument.Selection.CreateRange.ExecCommand("FontName", False, FontListToolStripComboBox1.SelectedItem.ToString)
    End Sub

    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        If chkAutoUpdateText.Checked Then
            ' Typing is suppressed while auto-update is on, because the text would be regenerated
            ' from the HTML on the next tab change.
            e.Handled = True
        End If
    End Sub

    Private Sub FeldToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FeldToolStripComboBox1.SelectedIndexChanged
        Dim otext As IHTMLTxtRange = WebBrowser1.Document.DomDocument.Selection.CreateRange
        ' Assigning to text, not HTML, replaces the selection with literal characters. Choosing
        ' "Name", for example, inserts the visible text <<Name>>.
        otext.text = "<<" & FeldToolStripComboBox1.Text & ">>"
    End Sub

    Private Sub TabControl1_Resize(sender As Object, e As EventArgs) Handles TabControl1.Resize
        ResizeControls()
        ' Keeps the browser positioned one pixel below the toolbar.
        WebBrowser1.Top = ToolStrip1.Top + ToolStrip1.Height + 1
    End Sub

    Private Sub cmdAddFile_Click(sender As Object, e As EventArgs) Handles cmdAddFile.Click
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.Filter = "alle|*.*"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Dim sFileName As String = OpenFileDialog1.FileName
            ' The list stores GetNetPath's result. When that equals the local path, the file is
            ' not on a network drive, and the user is warned but the file is still added.
            Dim netPath As String = GetNetPath(sFileName)
            lstFiles.Items.Add(netPath)
            If netPath = sFileName Then
                MsgBox("Diese Datei liegt nicht auf einem Netzwerklaufwerk. Der Versand der E-Mail ist nur möglich, wenn der SolvaTor Mailer auf diesem Computer ausgeführt wird.", MsgBoxStyle.Exclamation, "Hinweis")
            End If
        End If
    End Sub

    Private Sub cmdDelFile_Click(sender As Object, e As EventArgs) Handles cmdDelFile.Click
        If lstFiles.SelectedIndex >= 0 Then
            lstFiles.Items.RemoveAt(lstFiles.SelectedIndex)
        End If
    End Sub

    Private Sub cmdEditTextblock_Click(sender As Object, e As EventArgs) Handles cmdEditTextblock.Click
        Dim dlg As New dlgTextblock()
        dlg.ShowDialog()
        ' Both lists are reloaded in this order because the field list appends MAIL_ entries taken
        ' from the text block list.
        FillBausteinList()
        FillFieldList()
    End Sub

    ''' <summary>
    ''' In individual mode, recipients come from Contacts, so the address boxes are disabled while
    ''' text blocks and placeholders become available. The field list is reloaded each time the mode
    ''' is turned on.
    ''' </summary>
    Private Sub chkIndividual_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndividual.CheckedChanged
        lstTextblocks.Enabled = chkIndividual.Checked
        cmdEditTextblock.Enabled = chkIndividual.Checked
        lblTextblocks.Enabled = chkIndividual.Checked
        txtTo.Enabled = Not chkIndividual.Checked
        txtCC.Enabled = Not chkIndividual.Checked
        txtBCC.Enabled = Not chkIndividual.Checked
        FeldToolStripComboBox1.Visible = chkIndividual.Checked
        If chkIndividual.Checked Then FillFieldList()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Checks run in a fixed order: To, From, CC and BCC when filled, that every attachment exists,
    ''' then the send date. The first failure shows a message and stops. Afterwards, one database
    ''' queue entry is written per contact in individual mode, or a single entry with no contact
    ''' otherwise.
    ''' </summary>
    Private Sub cmdSend_Click(sender As Object, e As EventArgs) Handles cmdSend.Click
        ' Checks
        If Not IsValidEmailFormat(txtTo.Text) Then
            MsgBox("Bitte tragen Sie im Feld 'An' eine gültige E-Mailadresses ein!", MsgBoxStyle.Exclamation, "Hinweis")
            Exit Sub
        End If
        If Not IsValidEmailFormat(txtVon.Text) Then
            MsgBox("Bitte tragen Sie im Feld 'Von' eine gültige E-Mailadresses ein!", MsgBoxStyle.Exclamation, "Hinweis")
            Exit Sub
        End If
        If Not IsValidEmailFormat(txtCC.Text) And txtCC.Text <> "" Then
            MsgBox("Bitte tragen Sie im Feld 'CC' eine gültige E-Mailadresses ein!", MsgBoxStyle.Exclamation, "Hinweis")
            Exit Sub
        End If
        If Not IsValidEmailFormat(txtBCC.Text) And txtBCC.Text <> "" Then
            MsgBox("Bitte tragen Sie im Feld 'BCC' eine gültige E-Mailadresses ein!", MsgBoxStyle.Exclamation, "Hinweis")
            Exit Sub
        End If
        For Each sItm In lstFiles.Items
            ' Dir returns "" for a missing file, so the first missing attachment blocks sending.
            If Dir(sItm) = "" Then
                MsgBox("Der Dateianhang '" & sItm & "' wurde nicht gefunden. Die Mail kann nicht vesendet werden!", MsgBoxStyle.Exclamation, "Hinweis")
                Exit Sub
            End If
        Next
        ' Appending "" makes a Nothing text compare as empty; an empty date means send
        ' immediately.
        If txtDate.Text & "" <> "" Then
            If Not IsDate(txtDate.Text) Then
                MsgBox("Bitte tragen Sie ein gültiges Sendedatum ein oder entfernen Sie den Eintrag, um die Mail sofort zu versenden.")
                Exit Sub
            End If
        End If

        'Sendedatum festlegen
        Dim datSend As Date = Now
        If IsDate(txtDate.Text) Then
            datSend = CDate(txtDate.Text)
        End If

        If chkIndividual.Checked Then

            Dim mycontact As clsContact
            ' An empty Contacts collection in individual mode writes no entries, yet the success
            ' message below still appears.
            For Each mycontact In Contacts
                InsertMailIntoDatabaseFromForm(Me, mycontact, datSend)
            Next
        Else
            InsertMailIntoDatabaseFromForm(Me, Nothing, datSend)
        End If
        MsgBox("Die E-Mail wurde in die Warteschlange eingereiht!", MsgBoxStyle.Information, "Hinweis")

    End Sub



    ''' <summary>
    ''' Makes two passes over Contacts. The first collects distinct type labels from NummerTyp1 to
    ''' NummerTyp12 that contain "Mail" (case-insensitive) and lets the user choose among them in a
    ''' dialog. The second takes Nummer i for every type found in the chosen list, keeps valid
    ''' unique addresses for txtBox and reports invalid ones.
    ''' </summary>
    Public Sub GetMailadresses(ByVal txtBox As TextBox)
        'Liste mit verfügbaren E-Mailadressen erstellen
        Dim aListe As String = ""
        Dim md As New dlgSelectEMail
        For Each cont As clsContact In Contacts

            For i As Integer = 1 To 12
                If cont.Fields.ContainsKey("NummerTyp" & i) Then
                    If InStr(1, cont.Fields("NummerTyp" & i), "Mail", vbTextCompare) > 0 Then
                        Dim strnummer As String = cont.Fields("NummerTyp" & i)
                        If strnummer <> "" Then
                            If Not aListe.Contains(strnummer & "; ") Then aListe &= strnummer & ";"

                        End If
                    End If
                End If
            Next
        Next
        md.MailTypes = aListe
        md.ShowDialog()
        aListe = md.MailTypes
        md.Dispose()
        Dim sMailAdressen As String = ""
        Dim sNoaddresses As String = ""
        Dim sAlleNummern As String = ""

        For Each cont As clsContact In Contacts

            For i As Integer = 1 To 12
                If cont.Fields.ContainsKey("NummerTyp" & i) Then
                    ' This is a case-insensitive substring test on the whole chosen list. A type
                    ' "Mail" therefore matches when the list is "Mail privat;".
                    If InStr(1, aListe, cont.Fields("NummerTyp" & i), vbTextCompare) > 0 Then
                        Dim strnummer As String = cont.Fields("Nummer" & i)
                        If strnummer <> "" Then
                            ' Prefixing "; " lets the first entry be found like the later ones:
                            ' "a@x; " becomes "; a@x; ", which contains "; a@x; ", so a repeat is
                            ' skipped.
                            If Not ("; " & sMailAdressen).Contains("; " & strnummer & "; ") Then
                                If IsValidEmailFormat(strnummer) Then
                                    sMailAdressen &= strnummer & "; "
                                Else
                                    sNoaddresses &= strnummer & ";"
                                End If
                            End If

                        End If

                    End If
                End If
            Next
        Next
        ' The padding lets the check below read a first character even when the list is empty. For
        ' example, "a@x; b@y; " plus padding, after Trim, becomes "a@x; b@y;".
        sMailAdressen &= "  "
        If sMailAdressen.Substring(0, 1) = ";" Then sMailAdressen = sMailAdressen.Substring(2)
        txtBox.Text = sMailAdressen.Trim
        If sNoaddresses <> "" Then
            MsgBox("Ungültige Adressen:" & vbCrLf & sNoaddresses)
        End If

    End Sub

    Private Sub cmdTo_Click(sender As Object, e As EventArgs) Handles cmdTo.Click
        GetMailadresses(txtTo)

    End Sub
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Contacts = New Microsoft.VisualBasic.Collection
    End Sub

    Private Sub cmdCC_Click(sender As Object, e As EventArgs) Handles cmdCC.Click
        GetMailadresses(txtCC)
    End Sub

    Private Sub cmdBCC_Click(sender As Object, e As EventArgs) Handles cmdBCC.Click
        GetMailadresses(txtBCC)
    End Sub
    ''' <summary>
    ''' Writes one key=value line per field. CRLF inside the bodies becomes the token "0C0D" so each
    ''' value stays on one line, and attachments are joined with a trailing ";". A dialog is shown
    ''' when asked or when no previous path is stored. Cancelling writes nothing, and the stored
    ''' path changes only after a successful write.
    ''' </summary>
    Public Sub SaveAs(Optional ByVal fShowDialog As Boolean = True)
        Dim sTextbody As String = TextBox3.Text
        Dim sHTMLBody As String = TextBox1.Text
        ' The HTML is taken from the browser only when the source box is non-empty; otherwise the
        ' empty string is saved.
        If TextBox1.Text <> "" Then
            sHTMLBody = HTMLResizeImages(WebBrowser1, False)
        End If
        Dim strAttachments As String = ""
        If lstFiles.Items.Count > 0 Then
            For Each f In lstFiles.Items
                strAttachments &= f & ";"
            Next
        End If

        Dim sOutput As String = "Subject=" & txtSubject.Text & vbCrLf
        sOutput &= "To=" & txtTo.Text & vbCrLf
        sOutput &= "CC=" & txtCC.Text & vbCrLf
        sOutput &= "BCC=" & txtBCC.Text & vbCrLf
        sOutput &= "From=" & txtVon.Text & vbCrLf
        ' "Hallo" + CRLF + "Welt", for example, is saved as "Hallo0C0DWelt"; loading replaces the
        ' token back with CRLF.
        sOutput &= "Textbody=" & Replace(sTextbody, vbCrLf, "0C0D") & vbCrLf
        sOutput &= "HTMLbody=" & Replace(sHTMLBody, vbCrLf, "0C0D") & vbCrLf
        sOutput &= "Attachments=" & strAttachments & vbCrLf
        ' A Boolean concatenates as "True" or "False", which loading converts back when assigning
        ' Checked.
        sOutput &= "chkIndividual=" & chkIndividual.Checked & vbCrLf

        Dim fPath As String = Application.ExecutablePath
        fPath = Path.GetDirectoryName(fPath)

        Dim fName As String = GetSetting("SolvaTor", "Webeditor", "LastTemplatePath", "")

        If fShowDialog Or fName = "" Then
            With SaveFileDialog1
                .DefaultExt = ".frmtpl"
                .CheckPathExists = True
                .AddExtension = True
                .InitialDirectory = fPath
                .FileName = GetSetting("SolvaTor", "Webeditor", "LastTemplatePath", "")
                .Filter = "SolvaTor Mail Vorlage|*.frmtpl|Alle|*.*"
                If .ShowDialog = DialogResult.OK Then
                    fName = .FileName
                    .Dispose()
                Else
                    fName = ""
                End If
            End With
        End If


        If fName <> "" Then


            Try
                WriteToFile(fName, sOutput, False)
                SaveSetting("SolvaTor", "Webeditor", "LastTemplatePath", fName)
            Catch ex As Exception
                MsgBox("Fehler beim Speichern der Datei " & fName, MsgBoxStyle.Exclamation, "Fehler")
            End Try


        End If

    End Sub

    Private Sub SpeichernUnterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpeichernUnterToolStripMenuItem.Click
        SaveAs(True)
    End Sub

    ''' <summary>
    ''' Resets only the sender, subject and both bodies. Recipients stay as they are, and
    ''' attachments are replaced only if the file has that key.
    ''' </summary>
    Private Sub ClearAll()
        txtVon.Text = ""
        txtSubject.Text = ""
        TextBox1.Text = ""
        TextBox3.Text = ""

    End Sub

    Private Sub LadenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LadenToolStripMenuItem.Click
        Dim fPath As String = Application.ExecutablePath
        fPath = Path.GetDirectoryName(fPath)

        Dim fName As String = ""
        Dim sFileContent As String = ""
        With OpenFileDialog1
            .DefaultExt = ".frmtpl"
            .CheckPathExists = True
            .AddExtension = True
            .InitialDirectory = fPath
            .FileName = ""
            .Filter = "SolvaTor Mail Vorlage|*.frmtpl|Alle|*.*"
            If .ShowDialog = DialogResult.OK Then
                fName = .FileName
                If fName <> "" Then
                    Dim file_reader As TextReader = New StreamReader(.FileName)
                    sFileContent = file_reader.ReadToEnd()
                    file_reader.Close()
                    file_reader = Nothing
                End If
                .Dispose()

            End If

        End With

        'Nun Inhalt in ins Formular übertragen
        If sFileContent <> "" Then
            Dim myLine As String = ""
            Dim sKey, sValue As String
            Dim myPos As Integer

            'Formular leeren
            ClearAll()

            'Inhalt der Datei durchlaufen
            For Each myLine In sFileContent.Split(vbCrLf)
                ' Splitting at the first "=" keeps later "=" signs in the value, so "HTMLbody=<a
                ' href=x>" keeps "<a href=x>" intact.
                myPos = myLine.IndexOf("=")
                If myPos >= 0 Then
                    sKey = myLine.Substring(0, myPos).Trim
                    sValue = myLine.Substring(myPos + 1).Trim
                    Select Case sKey.ToLower
                        Case "from"
                            txtVon.Text = sValue
                        ' The recipient keys are recognized but ignored, so loading a template
                        ' leaves To, CC and BCC unchanged.
                        Case "to"
                        Case "cc"
                        Case "bcc"
                        Case "subject"
                            txtSubject.Text = sValue
                        Case "textbody"
                            TextBox3.Text = sValue.Replace("0C0D", vbCrLf)
                        Case "htmlbody"
                            TextBox1.Text = sValue.Replace("0C0D", vbCrLf)
                            ' The designer is updated immediately, so the loaded HTML is visible
                            ' without leaving the source tab.
                            WebBrowser1.Document.Body.InnerHtml = TextBox1.Text
                        Case "attachments"
                            lstFiles.Items.Clear()
                            For Each f In sValue.Split(";")
                                If f.Trim <> "" Then
                                    lstFiles.Items.Add(f)
                                End If
                            Next
                        Case "chkindividual"
                            ' The stored "True" or "False" string is converted implicitly to the
                            ' Boolean.
                            chkIndividual.Checked = sValue

                    End Select
                End If
            Next
        End If
    End Sub
    Private Function document_onclick(ByVal e As IHTMLEventObj) As Boolean
        Return True
    End Function
    Public Function image_onresizeend(sender As Object, e As EventArgs) As Boolean
        Return True
    End Function
    Private Function image_onclick(sender As Object, e As EventArgs) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Shows every field of every contact as one key:value line, for inspection.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim str As String = ""
        For Each c As clsContact In Contacts
            For Each s As KeyValuePair(Of String, String) In c.Fields
                str &= s.Key & ":" & s.Value & vbCrLf
            Next
        Next
        MsgBox(str)

    End Sub

    Private Sub SpeichernToolStripButton_Click(sender As Object, e As EventArgs) Handles SpeichernToolStripButton.Click
        SaveAs(False)
    End Sub

    Private Sub SystemSettingsToolStripButton2_Click(sender As Object, e As EventArgs) Handles SystemSettingsToolStripButton2.Click
        Dim dlg As New dlgPageSettings
        dlg.ShowDialog(Me)
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Toggles visible grid lines. Without "border_org", each "border=" becomes "border=1
    ''' border_org=", keeping the old value, so border=0 turns into border=1 border_org=0. The next
    ''' click removes "border=1" and renames border_org back to border.
    ''' </summary>
    Private Sub ShowGridToolStripButton2_Click(sender As Object, e As EventArgs) Handles ShowGridToolStripButton2.Click
        Dim myhtml As String = WebBrowser1.Document.Body.InnerHtml
        If myhtml.Contains("border_org") Then
            myhtml = myhtml.Replace("border=1", "")
            myhtml = myhtml.Replace("border_org=", "border=")
        Else
            myhtml = myhtml.Replace("border=", "border=1 border_org=")
        End If
        WebBrowser1.Document.Body.InnerHtml = myhtml

    End Sub

    Private Sub cmdCopyRecipients_Click(sender As Object, e As EventArgs) Handles cmdCopyRecipients.Click
        ' Copies the BCC field's text to the clipboard.
        Clipboard.SetText(txtBCC.Text)
    End Sub

    Private Sub txtVon_TextChanged(sender As Object, e As EventArgs) Handles txtVon.TextChanged

    End Sub

    ''' <summary>
    ''' Only warns; focus is not held, so an invalid sender can remain until send validation.
    ''' </summary>
    Private Sub txtVon_LostFocus(sender As Object, e As EventArgs) Handles txtVon.LostFocus
        If Not IsValidEmailFormat(txtVon.Text) Then
            MsgBox("Bitte tragen Sie eine gültige E-Mailadresse als Absender ein!", MsgBoxStyle.Exclamation, "Fehler")

        End If
    End Sub

    Private Sub PropertiesToolStripButton2_Click(sender As Object, e As EventArgs) Handles PropertiesToolStripButton2.Click
    End Sub
End Class
