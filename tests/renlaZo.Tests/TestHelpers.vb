Imports System.Data.Odbc
Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What a user's hand does: mouse clicks on the tool strip, selections in the preview, answers to
''' the dialogs the code opens; and a fresh database made from src/schema.sql.
''' </summary>
Friend Module TestHelpers

    ''' <summary>A left mouse click on the item, as the tool strip receives it.</summary>
    Sub ClickItem(item As ToolStripItem)
        Dim p As New MouseEventArgs(MouseButtons.Left, 1, item.Bounds.X + item.Bounds.Width \ 2, item.Bounds.Y + item.Bounds.Height \ 2, 0)
        For Each name In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            GetType(ToolStrip).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(item.Owner, {p})
        Next
    End Sub

    ''' <summary>Runs each answer on the next form that opens, in turn, once it is shown.</summary>
    Sub OnNextDialog(ParamArray answers As Action(Of Form)())
        Dim queue As New Queue(Of Action(Of Form))(answers)
        Dim seen = Application.OpenForms.Cast(Of Form).ToList
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) Not seen.Contains(x) AndAlso x.Visible)
                               If f Is Nothing Then Exit Sub
                               seen.Add(f)
                               Dim answer = queue.Dequeue
                               If queue.Count = 0 Then t.Stop()
                               answer(f)
                           End Sub
        t.Start()
    End Sub

    Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(ch) {ch}.Concat(AllControls(ch)))
    End Function

    Sub ClickButton(f As Form, text As String)
        AllControls(f).OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>A message box's answer: clicks its button, keeping its text in captured.</summary>
    Function Press(buttonText As String, Optional captured As List(Of String) = Nothing) As Action(Of Form)
        Return Sub(f)
                   captured?.Add(GetType(MessageBox).GetNestedType("MessageBoxForm", BindingFlags.NonPublic).GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                   ClickButton(f, buttonText)
               End Sub
    End Function

    ''' <summary>An InputBox's answer: types the text and presses OK.</summary>
    Function Type(text As String) As Action(Of Form)
        Return Sub(f)
                   AllControls(f).OfType(Of TextBox).First.Text = text
                   ClickButton(f, "OK")
               End Sub
    End Function

    ''' <summary>
    ''' A file dialog's answer: once it has listed its folder, types the path as the file name and
    ''' presses Open or Save.
    ''' </summary>
    Function Choose(path As String) As Action(Of Form)
        Return Sub(f)
                   Dim listed = Now.AddSeconds(1)
                   While Now < listed
                       Application.DoEvents()
                   End While
                   AllControls(f).OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   AllControls(f).OfType(Of Button).First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
               End Sub
    End Function

    ''' <summary>A new database made from schema.sql, named by a new config file.</summary>
    Function NewDatabase(Optional tableOwner As String = "") As String
        Dim db As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".db")
        Dim p = Process.Start(New ProcessStartInfo("sqlite3", db) With {.RedirectStandardInput = True, .UseShellExecute = False})
        p.StandardInput.Write(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")))
        p.StandardInput.Close()
        p.WaitForExit()
        Dim config As String = db & ".config"
        File.WriteAllText(config, "ConnectionString=Driver=SQLite3;Database=" & db & vbCrLf & If(tableOwner = "", "", "TableOwner=" & tableOwner & vbCrLf))
        renlaZo.modDatabase.dbConn = Nothing
        renlaZo.modDatabase.glbConfigFile = config
        Return db
    End Function

    Sub NoDatabase()
        renlaZo.modDatabase.dbConn = Nothing
        renlaZo.modDatabase.glbConfigFile = ""
    End Sub

    Sub Execute(db As String, sql As String)
        Using c As New OdbcConnection("Driver=SQLite3;Database=" & db)
            c.Open()
            Call New OdbcCommand(sql, c).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The rows a query gives, each as its columns' text.</summary>
    Function Rows(db As String, sql As String) As List(Of String())
        Dim list As New List(Of String())
        Using c As New OdbcConnection("Driver=SQLite3;Database=" & db)
            c.Open()
            Using r = New OdbcCommand(sql, c).ExecuteReader
                While r.Read
                    list.Add(Enumerable.Range(0, r.FieldCount).Select(Function(i) r(i).ToString).ToArray)
                End While
            End Using
        End Using
        Return list
    End Function

    ''' <summary>A MailEditor as a host opens it, with html in the preview.</summary>
    Function OpenEditor(Optional html As String = Nothing) As renlaZo.MailEditor
        Dim frm As New renlaZo.MailEditor
        frm.Show()
        If html IsNot Nothing Then frm.WebBrowser1.Document.Body.InnerHtml = html
        Return frm
    End Function

    Function Body(frm As renlaZo.MailEditor) As String
        Return frm.WebBrowser1.Document.Body.InnerHtml
    End Function

    ''' <summary>
    ''' Selects, as the user's mouse does, the content of the tag's n-th element, or the element
    ''' itself; a tag of Nothing puts the caret back at the end.
    ''' </summary>
    Sub SelectTag(frm As renlaZo.MailEditor, tag As String, Optional n As Integer = 0, Optional asControl As Boolean = False)
        frm.WebBrowser1.Document.SelectElement(If(tag Is Nothing, Nothing, frm.WebBrowser1.Document.GetElementsByTagName(tag)(n)), asControl)
    End Sub

    ''' <summary>A new picture file of the given size.</summary>
    Function Picture(width As Integer, height As Integer) As String
        Dim p As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N") & ".png")
        Using b As New Drawing.Bitmap(width, height)
            b.Save(p, Drawing.Imaging.ImageFormat.Png)
        End Using
        Return p
    End Function
End Module

