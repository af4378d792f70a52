Imports System.IO

''' <summary>The MailEditor's jobs, driven from its own controls as a user drives them.</summary>
Public Class MailEditorTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test method, so this constructor runs
    ''' before each test in turn.
    ''' </summary>
    Public Sub New()
        NoDatabase()
    End Sub

    <Fact>
    Public Sub Load_ListsTextBlocksFontsAndLastSender()
        ' Two of the three rows share the name 'Anrede' so that the load can be checked for
        ' duplicates.
        Dim db = NewDatabase()
        Execute(db, "INSERT INTO Mailbausteine VALUES ('Gruß','AB','1','x','y'), ('Anrede','AB','1','x','y'), ('Anrede','AB','2','x','y')")
        ' LastFrom is stored with VB's SaveSetting, and on load its value becomes the sender; the
        ' Cancel test below checks that closing the form writes it back.
        SaveSetting("SolvaTor", "MailEditor", "LastFrom", "chef@example.org")
        Dim frm = OpenEditor()
        ' 'Anrede' appears once although it has two rows, and it comes before 'Gruß' although it
        ' was inserted later, so the list is distinct and sorted by name.
        Assert.Equal({"Anrede", "Gruß"}, frm.lstTextblocks.Items.Cast(Of Object).Select(Function(o) o.ToString))
        Assert.Contains("Times", frm.FontListToolStripComboBox1.Items.Cast(Of String))
        Assert.Equal("chef@example.org", frm.txtVon.Text)
        ' A designMode of "On" is what makes the preview document editable, which every toolbar
        ' command below relies on.
        Assert.Equal("On", frm.WebBrowser1.Document.DomDocument.designMode)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Toolbar_FormatsTheSelectionAndUndoesIt()
        Dim frm = OpenEditor("<P>Hallo</P>")
        SelectTag(frm, "P")
        ClickItem(frm.FettToolStripButton)
        ClickItem(frm.SubToolStripButton1)
        ' The second command wraps the first: the bold tag sits inside the subscript tag, not the
        ' other way round.
        Assert.Equal("<P><SUB><B>Hallo</B></SUB></P>", Body(frm))
        ' A single click of the remove-format command strips both the bold and the subscript.
        ClickItem(frm.RemoveToolStripButton1)
        Assert.Equal("<P>Hallo</P>", Body(frm))
        ClickItem(frm.CenterToolStripButton1)
        ClickItem(frm.IndentToolStripButton1)
        ' Centring becomes an align attribute on the paragraph itself, while indenting wraps the
        ' whole paragraph in a BLOCKQUOTE.
        Assert.Equal("<BLOCKQUOTE><P align=center>Hallo</P></BLOCKQUOTE>", Body(frm))
        ClickItem(frm.OutDentToolStripButton2)
        ClickItem(frm.OrderedListToolStripButton2)
        ' The outdent first drops the BLOCKQUOTE; the ordered list then turns the paragraph into
        ' an LI and loses its alignment.
        Assert.Equal("<OL><LI>Hallo</LI></OL>", Body(frm))
        ClickItem(frm.UndoToolStripButton1)
        ClickItem(frm.UndoToolStripButton1)
        ' The first undo reverses the list and the second reverses the outdent, which brings back
        ' the indented, centred state.
        Assert.Equal("<BLOCKQUOTE><P align=center>Hallo</P></BLOCKQUOTE>", Body(frm))
        ClickItem(frm.RedoToolStripButton2)
        ' Redo re-applies only the outdent, so the alignment survives and the list does not come
        ' back.
        Assert.Equal("<P align=center>Hallo</P>", Body(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Toolbar_SetsFontSizeNameAndColour()
        Dim frm = OpenEditor("<P>Hallo</P>")
        SelectTag(frm, "P")
        ClickItem(frm.FontIncreaseToolStripButton1)
        ClickItem(frm.FontIncreaseToolStripButton1)
        ' Two steps up and one step down leave a net step of one, and the expected size=4 is one
        ' above the HTML default of 3.
        ClickItem(frm.FontDecreaseToolStripButton2)
        frm.FontListToolStripComboBox1.SelectedItem = "Times"
        ' The colour dialog is confirmed without a choice, and the expected color=Black shows what
        ' an uncoloured selection starts from.
        OnNextDialog(Sub(f) ClickButton(f, "OK"))
        ClickItem(frm.ColorToolStripButton3)
        Assert.Equal("<P><FONT size=4 face=Times color=Black>Hallo</FONT></P>", Body(frm))
        ' The new body carries its own colour, so the next OK must keep that colour and not fall
        ' back to black.
        frm.WebBrowser1.Document.Body.InnerHtml = "<P><FONT color=#ff8000>Orange</FONT></P>"
        SelectTag(frm, "FONT")
        OnNextDialog(Sub(f) ClickButton(f, "OK"))
        ClickItem(frm.ColorToolStripButton3)
        ' The preloaded colour comes back unchanged except that its hex digits are written in
        ' upper case.
        Assert.Equal("<P><FONT color=#FF8000>Orange</FONT></P>", Body(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Toolbar_CutCopyPasteAndHorizontalRule()
        Dim frm = OpenEditor("<P>Hallo</P><P>Welt</P>")
        SelectTag(frm, "P")
        ClickItem(frm.KopierenToolStripButton)
        SelectTag(frm, "P", 1)
        ' Pasting over the second paragraph's selection replaces its text with the copied "Hallo".
        ClickItem(frm.EinfügenToolStripButton)
        Assert.Equal("<P>Hallo</P><P>Hallo</P>", Body(frm))
        SelectTag(frm, "P")
        ClickItem(frm.AusschneidenToolStripButton)
        ' Cut leaves the first paragraph empty but keeps its P tags, and the clipboard check shows
        ' the text was moved rather than deleted.
        Assert.Equal("<P></P><P>Hallo</P>", Body(frm))
        Assert.Equal("Hallo", Clipboard.GetText)
        SelectTag(frm, Nothing)
        ClickItem(frm.LineToolStripButton2)
        ' With no tag selected, the horizontal rule ends up after the last paragraph.
        Assert.Equal("<P></P><P>Hallo</P><HR>", Body(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Hyperlink_InsertsAndRemovesTheLink()
        Dim frm = OpenEditor("<P>Seite</P>")
        SelectTag(frm, "P")
        ' OnNextDialog answers the URL prompt that opens when the selection holds no link yet.
        OnNextDialog(Type("http://example.org/"))
        ClickItem(frm.ToolStripButton1)
        Assert.Equal("<P><A href=""http://example.org/"">Seite</A></P>", Body(frm))
        SelectTag(frm, "A")
        ' The same button on a selected A removes the link, and no dialog is queued because none
        ' opens in this case.
        ClickItem(frm.ToolStripButton1)
        Assert.Equal("<P>Seite</P>", Body(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Table_InsertsThreeByThreeAndEditsTableAndCell()
        Dim frm = OpenEditor("")
        ClickItem(frm.TableToolStripButton2)
        Dim row = "<TR>" & String.Concat(Enumerable.Repeat("<TD width=33%></TD>", 3)) & "</TR>"
        ' An empty document gets the default table: 3 rows by 3 columns, border 1, 100% wide, and
        ' each cell 33% wide.
        Assert.Equal("<TABLE border=1 width=100%><TBODY>" & String.Concat(Enumerable.Repeat(row, 3)) & "</TBODY></TABLE>", Body(frm))

        SelectTag(frm, "TABLE", asControl:=True)
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgTable)
                         dlg.txtRows.Text = "4"
                         dlg.txtWidth.Text = "300"
                         dlg.cmbWidthUnit.Text = "Pixel"
                         dlg.cmdOK.PerformClick()
                     End Sub)
        ClickItem(frm.PropertiesToolStripButton2)
        Dim table = frm.WebBrowser1.Document.GetElementsByTagName("TABLE")(0)
        Assert.Equal(4, frm.WebBrowser1.Document.GetElementsByTagName("TR").Count)
        Assert.Equal(12, frm.WebBrowser1.Document.GetElementsByTagName("TD").Count)
        ' A width of 300 with unit "Pixel" is written twice, as the width attribute 300px and as
        ' an inline style.
        Assert.StartsWith("<TABLE border=1 width=300px style=""width: 300px""><TBODY>", table.OuterHtml)

        ' Index 1 is the middle cell of the first row.
        SelectTag(frm, "TD", 1)
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgTableCell)
                         dlg.txtWidth.Text = "70%"
                         dlg.cmdOK.PerformClick()
                     End Sub)
        ClickItem(frm.PropertiesToolStripButton2)
        Dim widths = frm.WebBrowser1.Document.GetElementsByTagName("TD").Cast(Of Object).Select(Function(td) td.DomElement.width)
        ' Setting one cell's width reaches every cell in that column, including the row added
        ' above, while that new row's other cells have no width at all (Nothing).
        Assert.Equal({"33%", "70%", "33%", "33%", "70%", "33%", "33%", "70%", "33%", Nothing, "70%", Nothing}, widths)
        frm.Close()
    End Sub

    <Fact>
    Public Sub TableDialog_TakesEachRowsLastCellAndKeepsRowsEven()
        ' Numbers the cells 1 to 12 row by row as r*3+c; for example, row 1 column 2 gives 1*3+2 =
        ' 5.
        Dim rows = Enumerable.Range(0, 4).Select(Function(r) "<TR>" & String.Concat(Enumerable.Range(1, 3).Select(Function(c) "<TD>" & (r * 3 + c) & "</TD>")) & "</TR>")
        Dim frm = OpenEditor("<TABLE><TBODY>" & String.Concat(rows) & "</TBODY></TABLE>")
        ' Turns each row into "a,b,c," form by deleting each opening TD and making each closing TD
        ' a comma, so empty cells show up as bare commas.
        Dim cells = Function() frm.WebBrowser1.Document.GetElementsByTagName("TR").Cast(Of Object).Select(Function(tr) CStr(tr.InnerHtml).Replace("<TD>", "").Replace("</TD>", ","))
        ' The table first shrinks to 4 rows by 2 columns and then grows to 5 rows by 3 columns.
        For Each size In {({"4", "2"}), ({"5", "3"})}
            SelectTag(frm, "TABLE", asControl:=True)
            OnNextDialog(Sub(f)
                             Dim dlg = DirectCast(f, renlaZo.dlgTable)
                             dlg.txtRows.Text = size(0)
                             dlg.txtColumns.Text = size(1)
                             dlg.cmdOK.PerformClick()
                         End Sub)
            ClickItem(frm.PropertiesToolStripButton2)
            ' Going down to 2 columns drops the last cell of every row, so 3, 6, 9 and 12 are
            ' lost.
            If size(1) = "2" Then Assert.Equal({"1,2,", "4,5,", "7,8,", "10,11,"}, cells())
        Next
        ' Going back up to 3 columns adds empty cells instead of restoring the dropped ones, and
        ' the new fifth row is empty throughout.
        Assert.Equal({"1,2,,", "4,5,,", "7,8,,", "10,11,,", ",,,"}, cells())
        frm.Close()
    End Sub

    <Fact>
    Public Sub TableDialogs_BearShortRowsWidthsWithUnitAndBadColours()
        ' The second table's first row has a single cell with colspan=2, so it is one cell shorter
        ' than the row below it.
        Dim frm = OpenEditor("<TABLE><TBODY><TR><TD>e</TD></TR></TBODY></TABLE><TABLE><TBODY><TR><TD colspan=2>a</TD></TR><TR><TD>b</TD><TD>c</TD></TR></TBODY></TABLE>")
        SelectTag(frm, "TABLE", asControl:=True)
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgTable)
                         ' The width text already carries "px", and the expected 300px, rather
                         ' than a doubled suffix, shows that the unit is not added a second time.
                         dlg.txtWidth.Text = "300px"
                         dlg.cmbWidthUnit.Text = "Pixel"
                         dlg.cmdOK.PerformClick()
                     End Sub)
        ClickItem(frm.PropertiesToolStripButton2)
        ' Counting over both tables, index 0 is "e", 1 is "a", 2 is "b" and 3 is "c".
        SelectTag(frm, "TD", 3)
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgTableCell)
                         dlg.txtWidth.Text = "40%"
                         dlg.cmdOK.PerformClick()
                     End Sub)
        ClickItem(frm.PropertiesToolStripButton2)
        ' Only "c" gets 40%; the short colspan row has no second cell, so it is left untouched and
        ' the edit does not fail.
        Assert.Equal("<TABLE width=300px style=""width: 300px""><TBODY><TR><TD>e</TD></TR></TBODY></TABLE><TABLE><TBODY><TR><TD colspan=2>a</TD></TR><TR><TD>b</TD><TD width=40%>c</TD></TR></TBODY></TABLE>", Body(frm))
        frm.Close()

        For Each dlg As Form In {New renlaZo.dlgTable, New renlaZo.dlgTableCell}
            dlg.Show()
            Dim box = AllControls(dlg).First(Function(c) c.Name = "txtBackcolor")
            ' "hell" is not a colour, so this checks how the colour button handles text it cannot
            ' read.
            box.Text = "hell"
            OnNextDialog(Sub(f) ClickButton(f, "Cancel"))
            DirectCast(AllControls(dlg).First(Function(c) c.Name = "cmdColor"), Button).PerformClick()
            ' Cancelling the colour picker leaves the unreadable text in the box as it was.
            Assert.Equal("hell", box.Text)
            dlg.Close()
        Next
    End Sub

    <Fact>
    Public Sub Image_InsertsFromFileAndEditsItsProperties()
        Dim pic = Picture(40, 20)
        Dim frm = OpenEditor("")
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgImageInsert)
                         ' This nested OnNextDialog answers the file dialog that cmdSelectFile
                         ' opens inside the insert dialog.
                         OnNextDialog(Choose(pic))
                         dlg.cmdSelectFile.PerformClick()
                         dlg.cmdOK.PerformClick()
                     End Sub)
        ClickItem(frm.ImageToolStripButton2)
        Dim copy = frm.TempFiles.Single
        Assert.True(File.Exists(copy))
        ' The image does not point at the chosen file but at a copy recorded in TempFiles, and it
        ' is given border=0.
        Assert.Equal("<IMG src=""" & copy & """ border=0>", Body(frm))

        SelectTag(frm, Nothing)
        Dim picked As String = Nothing
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgImageInsert)
                         OnNextDialog(Sub(d) ClickButton(d, "Cancel"))
                         dlg.cmdSelectFile.PerformClick()
                         picked = dlg.cmbImage.Text
                         dlg.Close()
                     End Sub)
        ClickItem(frm.ImageToolStripButton2)
        Assert.Equal("", picked)
        Assert.Single(frm.TempFiles)

        Dim shown As New List(Of String)
        ' The loop opens the properties three times, and each opening records what the dialog
        ' shows before this round's edits are applied.
        For Each unit In {"Pixel", "Prozent", "Prozent"}
            SelectTag(frm, "IMG", asControl:=True)
            OnNextDialog(Sub(f)
                             Dim dlg = DirectCast(f, renlaZo.dlgImage)
                             shown.Add(dlg.txtWidth.Text & dlg.cmbWidthUnit.Text & " " & dlg.chkAutoWidth.Checked & " " & dlg.chkAutoHeight.Checked)
                             dlg.txtAlt.Text = "Logo"
                             dlg.chkAutoWidth.Checked = False
                             dlg.txtWidth.Text = "80"
                             dlg.cmbWidthUnit.Text = unit
                             dlg.cmbFloat.Text = "links"
                             dlg.cmdOK.PerformClick()
                         End Sub)
            ClickItem(frm.PropertiesToolStripButton2)
        Next
        ' The first opening shows no width, unit Pixel and both auto boxes ticked; later openings
        ' read back the last width, unit and the unticked auto width, while auto height stays on.
        Assert.Equal({"Pixel True True", "80Pixel False True", "80Prozent False True"}, shown)
        Assert.Equal("<IMG src=""file:///" & copy & """ border=0 style=""width: 80%; float: right"" alt=Logo>", Body(frm))
        frm.Close()
        ' Closing the form deletes the temporary copy of the image.
        Assert.False(File.Exists(copy))
    End Sub

    <Fact>
    Public Sub Image_FromDataFieldOfAnHtmlEditor()
        Dim editor As New renlaZo.HTMLEditor
        ' The fields are added in the order DateiName, Laufwerk.
        editor.Fields.Add("Bild.DateiName")
        editor.Fields.Add("Bild.Laufwerk")
        editor.Show()
        Dim offered As String() = Nothing
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgImageInsert)
                         dlg.optDatabase.Checked = True
                         offered = dlg.cmbImage.Items.Cast(Of String).ToArray
                         dlg.cmbImage.SelectedIndex = 0
                         dlg.cmdOK.PerformClick()
                     End Sub)
        ClickItem(editor.ImageToolStripButton2)
        ' The one offered entry joins both fields as placeholders, with Laufwerk before DateiName,
        ' whatever order the fields were added in.
        Assert.Equal({"<<Bild.Laufwerk>><<Bild.DateiName>>"}, offered)
        Dim dummy = Path.Combine(Path.GetDirectoryName(GetType(renlaZo.MailEditor).Assembly.Location), "dummy.jpg")
        ' A data-field image shows dummy.jpg from the assembly's folder, and the placeholder is
        ' kept in a DataSrc style entry.
        Assert.Equal("<IMG src=""" & dummy & """ border=0 style=""DataSrc: <<Bild.Laufwerk>><<Bild.DateiName>>"">", Body(editor))
        editor.Close()
    End Sub

    <Fact>
    Public Sub Tabs_CarryTheHtmlBetweenPreviewSourceAndText()
        Dim frm = OpenEditor("<P>Hallo</P>")
        frm.TabControl1.SelectedIndex = 1
        ' Tab 1 is the HTML source, and switching to it copies the body markup into TextBox1.
        Assert.Equal("<P>Hallo</P>", frm.TextBox1.Text)
        frm.TextBox1.Text = "<P>Neu</P><P>Die <A href=""http://example.org/"">Seite</A><BR>Ende</P>"
        ' Switching to tab 2, the text tab, first writes the edited source back into the document,
        ' which the next assertion checks.
        frm.TabControl1.SelectedIndex = 2
        Assert.Equal("<P>Neu</P><P>Die <A href=""http://example.org/"">Seite</A><BR>Ende</P>", Body(frm))
        ' In the text view each paragraph ends with a blank line, BR gives a single line break,
        ' and every link is listed at the end as "text (Link:url)".
        Assert.Equal("Neu" & vbCrLf & vbCrLf & "Die Seite" & vbCrLf & "Ende" & vbCrLf & vbCrLf & "Alle Links:" & vbCrLf & "Seite (Link:http://example.org/)" & vbCrLf, frm.TextBox3.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub PageSettings_SetWidthTitleAndRefresh()
        Dim frm = OpenEditor("<P>Text</P>")
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgPageSettings)
                         dlg.txtWidth.Text = "80"
                         dlg.txtTitle.Text = "Rundbrief"
                         dlg.txtDelay.Text = "30"
                         dlg.txtURL.Text = "http://example.net/mai.htm?ausgabe=5"
                         dlg.cmdOK.PerformClick()
                     End Sub)
        ClickItem(frm.SystemSettingsToolStripButton2)
        ' A width of 80 wraps the whole body in a DIV with id PageSetup and a width style of 80%.
        Assert.Equal("<DIV id=PageSetup style=""width: 80%""><P>Text</P></DIV>", Body(frm))
        Assert.Equal("Rundbrief", frm.WebBrowser1.Document.Title)
        ' The delay and the URL are combined into a meta refresh whose content is
        ' "delay;url=address".
        Assert.Contains("<META http-equiv=refresh content=""30;url=http://example.net/mai.htm?ausgabe=5"">", frm.WebBrowser1.DocumentText)

        Dim shown As String = ""
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgPageSettings)
                         shown = dlg.txtWidth.Text & dlg.cmbUnit.Text & " " & dlg.txtDelay.Text & " " & dlg.txtURL.Text
                         dlg.txtDelay.Text = "10"
                         dlg.cmdOK.PerformClick()
                     End Sub)
        ClickItem(frm.SystemSettingsToolStripButton2)
        ' Reopening the dialog reads back width and unit as "80%", and the delay and URL taken
        ' from the existing meta tag.
        Assert.Equal("80% 30 http://example.net/mai.htm?ausgabe=5", shown)
        Assert.Contains("content=""10;url=http://example.net/mai.htm?ausgabe=5""", frm.WebBrowser1.DocumentText)

        ' Cutting the content down to "5;" removes the URL part so that its parsing can be
        ' checked.
        frm.WebBrowser1.Document.GetElementsByTagName("meta")(0).SetAttribute("content", "5;")
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgPageSettings)
                         shown = dlg.txtDelay.Text & " " & dlg.txtURL.Text
                         dlg.Close()
                     End Sub)
        ClickItem(frm.SystemSettingsToolStripButton2)
        ' "5;" is read as a delay of 5 with an empty URL.
        Assert.Equal("5 ", shown)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ShowGrid_TogglesTheBorderAndBack()
        Dim table = "<TABLE border=0><TBODY><TR><TD>a</TD></TR></TBODY></TABLE>"
        Dim frm = OpenEditor(table)
        ClickItem(frm.ShowGridToolStripButton2)
        ' Showing the grid sets border=1 and keeps the old value in border_org.
        Assert.Equal("<TABLE border=1 border_org=0><TBODY><TR><TD>a</TD></TR></TBODY></TABLE>", Body(frm))
        ClickItem(frm.ShowGridToolStripButton2)
        ' The second click restores border=0 and removes border_org, which gives back the exact
        ' starting markup.
        Assert.Equal(table, Body(frm))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Erika has an e-mail and a phone entry and Max has only an e-mail entry; the send, recipient
    ''' and contact-field tests use them.
    ''' </summary>
    Private Function EditorWithContacts() As renlaZo.MailEditor
        Dim frm = OpenEditor()
        Dim c = frm.AddContact("Erika")
        c.Fields("Name") = "Erika"
        c.Fields("NummerTyp1") = "E-Mail"
        c.Fields("Nummer1") = "erika@example.org"
        c.Fields("NummerTyp2") = "Telefon"
        c.Fields("Nummer2") = "0221 4711"
        c = frm.AddContact("Max")
        c.Fields("Name") = "Max"
        c.Fields("NummerTyp1") = "E-Mail"
        c.Fields("Nummer1") = "max@example.org"
        Return frm
    End Function

    <Fact>
    Public Sub Recipients_FromTheContactsOfTheChosenType()
        Dim frm = EditorWithContacts()
        Dim c = frm.AddContact("Rika")
        ' Rika's number type is "Mail", not "E-Mail", so the type list has a second entry.
        c.Fields("NummerTyp1") = "Mail"
        c.Fields("Nummer1") = "rika@example.org"
        Dim offered As String() = Nothing
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgSelectEMail)
                         offered = dlg.ListBox1.Items.Cast(Of String).ToArray
                         dlg.ListBox1.SelectedIndex = 0
                         dlg.Close()
                     End Sub)
        frm.cmdTo.PerformClick()
        ' The phone type "Telefon" is not offered; the two e-mail-like types are.
        Assert.Equal({"E-Mail", "Mail"}, offered)
        ' Every address, the last included, is followed by a semicolon, and entries are separated
        ' by a space.
        Assert.Equal("erika@example.org; max@example.org; rika@example.org;", frm.txtTo.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Attachments_AddWithWarningAndRemove()
        Dim file1 = Picture(1, 1)
        Dim frm = OpenEditor()
        Dim said As New List(Of String)
        ' The two queued answers handle the file chooser first and then the message box that
        ' follows it, whose text goes into said.
        OnNextDialog(Choose(file1), Press("OK", said))
        frm.cmdAddFile.PerformClick()
        Assert.Equal({file1}, frm.lstFiles.Items.Cast(Of String))
        ' A file on a local drive is still added, but only after a warning that it is not on a
        ' network drive.
        Assert.StartsWith("Diese Datei liegt nicht auf einem Netzwerklaufwerk.", said.Single)
        frm.lstFiles.SelectedIndex = 0
        frm.cmdDelFile.PerformClick()
        Assert.Empty(frm.lstFiles.Items)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Send_QueuesTheMail()
        Dim db = NewDatabase()
        Dim frm = OpenEditor("<P>Hallo</P>")
        frm.txtTo.Text = "erika@example.org"
        frm.txtVon.Text = "info@example.org"
        frm.txtSubject.Text = "Gruß"
        frm.TextBox3.Text = "Hallo"
        Dim said As New List(Of String)
        OnNextDialog(Press("OK", said))
        frm.cmdSend.PerformClick()
        Assert.Equal("Die E-Mail wurde in die Warteschlange eingereiht!", said.Single)
        Dim row = Rows(db, "SELECT emTo, emFrom, emSubject, emBody, emHTMLBody, Status, emPrioritaet FROM EMailsToSend").Single
        ' One row is queued with the text tab as emBody and the body markup as emHTMLBody; Status
        ' is "2" and priority is "5".
        Assert.Equal({"erika@example.org", "info@example.org", "Gruß", "Hallo", "<P>Hallo</P>", "2", "5"}, row)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Send_PersonalisedQueuesOneMailPerContact()
        Dim db = NewDatabase()
        Dim frm = EditorWithContacts()
        ' The placeholder is escaped in the HTML, and the expected rows show it is still replaced
        ' in both bodies.
        frm.WebBrowser1.Document.Body.InnerHtml = "<P>Hallo &lt;&lt;Name&gt;&gt;</P>"
        frm.txtTo.Text = "erika@example.org; max@example.org"
        frm.txtVon.Text = "info@example.org"
        frm.TextBox3.Text = "Hallo <<Name>>"
        frm.chkIndividual.Checked = True
        OnNextDialog(Press("OK"))
        frm.cmdSend.PerformClick()
        ' ORDER BY makes the row order fixed, so queued(0) is Erika's mail and queued(1) is Max's.
        Dim queued = Rows(db, "SELECT emTo, emBody, emHTMLBody FROM EMailsToSend ORDER BY emTo")
        Assert.Equal({"erika@example.org", "Hallo Erika", "<P>Hallo Erika</P>"}, queued(0))
        ' Each address gets its own row, with <<Name>> replaced by the name of the contact who
        ' owns that address.
        Assert.Equal({"max@example.org", "Hallo Max", "<P>Hallo Max</P>"}, queued(1))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Send_RefusesBadAddressMissingAttachmentAndBadDate()
        Dim db = NewDatabase()
        Dim frm = OpenEditor("<P>Hallo</P>")
        frm.txtVon.Text = "info@example.org"
        Dim said As New List(Of String)
        frm.txtTo.Text = "niemand"
        ' Each of the three sends below fails on its own check, and said collects the three
        ' messages in order.
        OnNextDialog(Press("OK", said))
        frm.cmdSend.PerformClick()
        frm.txtTo.Text = "erika@example.org"
        frm.lstFiles.Items.Add("/gibt/es/nicht.pdf")
        OnNextDialog(Press("OK", said))
        frm.cmdSend.PerformClick()
        frm.lstFiles.Items.Clear()
        frm.txtDate.Text = "morgen"
        OnNextDialog(Press("OK", said))
        frm.cmdSend.PerformClick()
        Assert.StartsWith("Bitte tragen Sie im Feld 'An'", said(0))
        Assert.StartsWith("Der Dateianhang '/gibt/es/nicht.pdf' wurde nicht gefunden.", said(1))
        Assert.StartsWith("Bitte tragen Sie ein gültiges Sendedatum ein", said(2))
        ' None of the refused sends leaves a row in the queue.
        Assert.Empty(Rows(db, "SELECT * FROM EMailsToSend"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Template_SaveLoadAndSaveAgainToTheSamePath()
        ' A fresh GUID name keeps each run's template file apart from any other.
        Dim file1 = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".frmtpl")
        Dim frm = OpenEditor("<P>Hallo <B>Welt</B></P>")
        frm.txtSubject.Text = "Vorlage"
        frm.txtVon.Text = "info@example.org"
        frm.TextBox3.Text = "Hallo" & vbCrLf & "Welt"
        frm.lstFiles.Items.Add("/tmp/a.pdf")
        OnNextDialog(Choose(file1))
        frm.SpeichernUnterToolStripMenuItem.PerformClick()
        Assert.True(File.Exists(file1))
        frm.Close()

        Dim loaded = OpenEditor()
        OnNextDialog(Choose(file1))
        loaded.LadenToolStripMenuItem.PerformClick()
        Assert.Equal("Vorlage", loaded.txtSubject.Text)
        Assert.Equal("info@example.org", loaded.txtVon.Text)
        ' The multi-line text survives the save and load with its CRLF intact.
        Assert.Equal("Hallo" & vbCrLf & "Welt", loaded.TextBox3.Text)
        Assert.Equal("<P>Hallo <B>Welt</B></P>", Body(loaded))
        Assert.Equal({"/tmp/a.pdf"}, loaded.lstFiles.Items.Cast(Of String))

        loaded.txtSubject.Text = "Geändert"
        ' Plain Save writes to the path the template was loaded from, without asking, as the
        ' Subject line in the file shows.
        ClickItem(loaded.SpeichernToolStripButton)
        Assert.Contains("Subject=Geändert" & vbCrLf, File.ReadAllText(file1))
        loaded.txtSubject.Text = "Verworfen"
        OnNextDialog(Sub(f) ClickButton(f, "Cancel"))
        loaded.SpeichernUnterToolStripMenuItem.PerformClick()
        ' A cancelled Save As leaves the file as it was, still holding "Geändert".
        Assert.Contains("Subject=Geändert" & vbCrLf, File.ReadAllText(file1))
        loaded.Close()
    End Sub

    <Fact>
    Public Sub Personalise_ListsFieldsAndInsertsThePlaceholder()
        Dim db = NewDatabase()
        Execute(db, "INSERT INTO Mailbausteine VALUES ('Gruß','AB','1','x','y')")
        Dim frm = OpenEditor("<P>Hallo</P>")
        frm.chkIndividual.Checked = True
        ' With personalisation on, text blocks are listed with a MAIL_ prefix before the sorted
        ' contact fields.
        Assert.Equal({"MAIL_Gruß", "Name", "Nummer1", "Nummer2", "NummerTyp1", "NummerTyp2"}, frm.FeldToolStripComboBox1.Items.Cast(Of String))
        ' Personalised mode disables the To box.
        Assert.False(frm.txtTo.Enabled)
        frm.FeldToolStripComboBox1.SelectedItem = "Name"
        ' Choosing a field inserts its <<Name>> placeholder, escaped, after the paragraph.
        Assert.Equal("<P>Hallo</P>&lt;&lt;Name&gt;&gt;", Body(frm))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ContactFields_ShownInAMessage()
        Dim frm = EditorWithContacts()
        Dim said As New List(Of String)
        OnNextDialog(Press("OK", said))
        ' Button2 is made visible before it is clicked.
        frm.Button2.Visible = True
        frm.Button2.PerformClick()
        ' Each field is shown as "name:value" on its own line, contact by contact in the order the
        ' fields were set.
        Assert.Equal("Name:Erika" & vbCrLf & "NummerTyp1:E-Mail" & vbCrLf & "Nummer1:erika@example.org" & vbCrLf & "NummerTyp2:Telefon" & vbCrLf &
                     "Nummer2:0221 4711" & vbCrLf & "Name:Max" & vbCrLf & "NummerTyp1:E-Mail" & vbCrLf & "Nummer1:max@example.org" & vbCrLf, said.Single)
        frm.Close()
    End Sub

    <Fact>
    Public Sub CopyRecipients_PutsBccOnTheClipboard()
        Dim frm = OpenEditor()
        frm.txtBCC.Text = "erika@example.org; max@example.org"
        ' Control.OnClick is protected, so it is called through reflection to raise the Click
        ' event.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.cmdCopyRecipients, {EventArgs.Empty})
        Assert.Equal("erika@example.org; max@example.org", Clipboard.GetText)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Cancel_FillsTheResultsSavesSenderAndRemovesTempFiles()
        Dim temp = Picture(1, 1)
        Dim frm = OpenEditor("<P>Hallo</P>")
        frm.txtVon.Text = "letzter@example.org"
        frm.TempFiles.Add(temp)
        frm.Button1.PerformClick()
        Assert.Equal(DialogResult.Cancel, frm.DialogResult)
        ' Closing fills EditorHTML from the body and EditorText from the text conversion, which
        ' ends with CRLF.
        Assert.Equal("<P>Hallo</P>", frm.EditorHTML)
        Assert.Equal("Hallo" & vbCrLf, frm.EditorText)
        Assert.Equal("letzter@example.org", GetSetting("SolvaTor", "MailEditor", "LastFrom", ""))
        ' The temp file added to TempFiles is deleted when the form is cancelled.
        Assert.False(File.Exists(temp))
    End Sub

    <Fact>
    Public Sub HostApi_PropertiesTabsAndContacts()
        ' Setting EnableText to False before Show leaves out the Nur-Text tab.
        Dim frm As New renlaZo.MailEditor With {.EnableText = False}
        frm.Show()
        Dim pages = Function() frm.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text)
        Assert.Equal({"Vorschau", "HTML"}, pages())
        Assert.Same(frm.WebBrowser1, frm.wb_)
        frm.MailTo = "a@example.org"
        frm.CC = "b@example.org"
        frm.BCC = "c@example.org"
        frm.Subject = "Betreff"
        frm.From = "d@example.org"
        Assert.Equal({"a@example.org", "b@example.org", "c@example.org", "Betreff", "d@example.org"}, {frm.txtTo.Text, frm.txtCC.Text, frm.txtBCC.Text, frm.txtSubject.Text, frm.txtVon.Text})
        frm.EnablePreview = False
        frm.EnableHTML = False
        ' Disabling HTML a second time must not remove another tab, which the single remaining
        ' page proves.
        frm.EnableHTML = False
        frm.EnableText = True
        Assert.Equal({"Nur-Text"}, pages())
        frm.EnableHTML = True
        frm.EnablePreview = True
        ' Re-enabled tabs come back in a fixed order, Vorschau first, although HTML was enabled
        ' before the preview.
        Assert.Equal({"Vorschau", "HTML", "Nur-Text"}, pages())
        frm.EnableSave = False
        Assert.False(frm.SpeichernToolStripButton.Visible)
        frm.ConfigFile = "x.config"
        ' ConfigFile writes straight through to modDatabase.glbConfigFile.
        Assert.Equal("x.config", renlaZo.modDatabase.glbConfigFile)
        frm.AddContact("Erika")
        ' A second contact with the same name throws ArgumentException.
        Assert.Throws(Of ArgumentException)(Sub() frm.AddContact("Erika"))
        frm.chkAutoUpdateText.Checked = False
        frm.TextBox3.Text = "getippt"
        ' With auto-update off, GetText returns the typed text as it is.
        Assert.Equal("getippt", frm.GetText)
        frm.Close()
    End Sub

    <Fact>
    Public Sub From_LeavingWithAnInvalidAddressWarns()
        Dim frm = OpenEditor()
        Dim said As New List(Of String)
        frm.txtVon.Text = "niemand"
        frm.txtVon.Focus()
        OnNextDialog(Press("OK", said))
        frm.txtSubject.Focus()
        ' DoEvents lets the focus change run the validation, and with it the warning, before the
        ' assertion.
        Application.DoEvents()
        Assert.Equal("Bitte tragen Sie eine gültige E-Mailadresse als Absender ein!", said.Single)
        frm.Close()
    End Sub
End Class
