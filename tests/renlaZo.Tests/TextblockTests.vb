''' <summary>The text block dialog (MailEditor's + button), on a fresh database.</summary>
Public Class TextblockTests
    ''' <summary>
    ''' Each test gets its own database file, created fresh in the constructor.
    ''' </summary>
    Private ReadOnly db As String

    Public Sub New()
        db = NewDatabase("main")
        ' Type AB is marked 1 and XX -1; the dialog lists only AB, so the -1 type is left out.
        Execute(db, "INSERT INTO Schlagworttypen VALUES ('AB','1'), ('XX','-1')")
        ' AB has references 100 and 200; CD's 300 never appears among AB's choices.
        Execute(db, "INSERT INTO Systematiken VALUES ('AB','100'), ('AB','200'), ('CD','300')")
        Execute(db, "INSERT INTO Mailbausteine VALUES ('Gruß','AB','100','Text','<P>Text</P>')")
    End Sub

    Private Function Items(list As Object) As String()
        ' Items is called late-bound on Object, so one helper serves both ComboBox and ListBox.
        Return DirectCast(list.Items, IEnumerable).Cast(Of Object).Select(Function(o) o.ToString).ToArray
    End Function

    <Fact>
    Public Sub OpenedFromTheEditor_ListsBlocksAndTypes()
        Dim frm = OpenEditor()
        Dim shown As String() = Nothing
        ' The answer is registered before the click because the dialog blocks until the
        ' timer-driven handler closes it.
        OnNextDialog(Sub(f)
                         Dim dlg = DirectCast(f, renlaZo.dlgTextblock)
                         ' The type names come first, then the block names, so AB followed by Gruß
                         ' shows both lists filtered and filled.
                         shown = Items(dlg.cmbTyp).Concat(Items(dlg.lstBausteine)).ToArray
                         dlg.Close()
                     End Sub)
        frm.chkIndividual.Checked = True
        frm.cmdEditTextblock.PerformClick()
        Assert.Equal({"AB", "Gruß"}, shown)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Texts_ShowSaveAndDeletePerTypAndVerweis()
        Dim dlg As New renlaZo.dlgTextblock
        dlg.Show()
        dlg.lstBausteine.SelectedIndex = 0
        ' The texts of a block are listed as type and reference joined by a space.
        Assert.Equal({"AB 100"}, Items(dlg.lstTexte))
        dlg.lstTexte.SelectedIndex = 0
        Assert.Equal({"Text", "<P>Text</P>", "AB", "100"}, {dlg.txtText.Text, dlg.txtHTML.Text, dlg.cmbTyp.Text, dlg.cmbVerweis.Text})
        Assert.Equal({"100", "200"}, Items(dlg.cmbVerweis))

        dlg.cmbVerweis.Text = "200"
        dlg.txtText.Text = "Neu"
        ' A changed reference saves a new row instead of overwriting the 100 row, so both entries
        ' are listed afterwards.
        dlg.cmdSave.PerformClick()
        Assert.Equal({"AB 100", "AB 200"}, Items(dlg.lstTexte))
        Assert.Equal({"Gruß", "AB", "200", "Neu", "<P>Text</P>"}, Rows(db, "SELECT * FROM Mailbausteine WHERE Verweis = '200'").Single)

        dlg.lstTexte.SelectedIndex = 0
        ' Button2 deletes the selected text only after a Yes confirmation; Press answers that
        ' message box.
        OnNextDialog(Press("Yes"))
        dlg.Button2.PerformClick()
        Assert.Equal({"AB 200"}, Items(dlg.lstTexte))
        Execute(db, "DELETE FROM Mailbausteine")
        dlg.lstTexte.SelectedIndex = 0
        Assert.Equal("Text", dlg.txtText.Text)
        dlg.Close()
    End Sub

    <Fact>
    Public Sub Save_RefusedWithoutTypAndVerweis()
        Dim dlg As New renlaZo.dlgTextblock
        dlg.Show()
        Dim said As New List(Of String)
        ' Without a type and reference, saving shows a message instead of writing anything, so the
        ' table still holds only the constructor's row.
        OnNextDialog(Press("OK", said))
        dlg.cmdSave.PerformClick()
        Assert.StartsWith("Bitte wählen Sie vor dem Speichern", said.Single)
        Assert.Single(Rows(db, "SELECT * FROM Mailbausteine"))
        dlg.Close()
    End Sub

    <Fact>
    Public Sub Blocks_NewRenameAndDelete()
        Dim dlg As New renlaZo.dlgTextblock
        dlg.Show()
        OnNextDialog(Type("Abschied"))
        ' cmdNew takes the block name from an InputBox that Type fills in.
        dlg.cmdNew.PerformClick()
        Assert.Equal({"Gruß", "Abschied"}, Items(dlg.lstBausteine))

        dlg.lstBausteine.SelectedIndex = 0
        OnNextDialog(Type("Grüße"))
        dlg.cmdRename.PerformClick()
        ' After renaming, the Abschied entry created by cmdNew is no longer listed, and the only
        ' row in the table carries the new name.
        Assert.Equal({"Grüße"}, Items(dlg.lstBausteine))
        Assert.Equal("Grüße", Rows(db, "SELECT Bezeichnung FROM Mailbausteine").Single.Single)

        dlg.lstBausteine.SelectedIndex = 0
        OnNextDialog(Press("Yes"))
        dlg.cmdDelete.PerformClick()
        Assert.Empty(Items(dlg.lstBausteine))
        Assert.Empty(Rows(db, "SELECT * FROM Mailbausteine"))
        dlg.Close()
    End Sub

    <Fact>
    Public Sub Edit_ReturnsTheHtmlEditorsHtmlAndText()
        Dim dlg As New renlaZo.dlgTextblock
        dlg.Show()
        dlg.txtHTML.Text = "<P>Alt</P>"
        dlg.txtText.Text = "Alt"
        Dim opened As String = ""
        OnNextDialog(Sub(f)
                         Dim editor = DirectCast(f, renlaZo.HTMLEditor)
                         opened = editor.WebBrowser1.Document.Body.InnerHtml & " " & editor.TextBox1.Text & " " & editor.TextBox3.Text
                         editor.WebBrowser1.Document.Body.InnerHtml = "<P>Neu <B>fett</B></P>"
                         DirectCast(AllControls(f).OfType(Of Button).First(Function(b) b.Text = "OK"), Button).PerformClick()
                     End Sub)
        ' cmdEdit opens the HTML editor with the HTML in the browser and in TextBox1 and the plain
        ' text in TextBox3; after OK it takes back the new HTML and a plain text form of it ending
        ' in a line break.
        dlg.cmdEdit.PerformClick()
        Assert.Equal("<P>Alt</P> <P>Alt</P> Alt", opened)
        Assert.Equal("<P>Neu <B>fett</B></P>", dlg.txtHTML.Text)
        Assert.Equal("Neu fett" & vbCrLf, dlg.txtText.Text)
        dlg.Close()
    End Sub
End Class
