' Lets the user pick an image from a file, from a URL or, when the owner exposes data fields, from
' a field expression, and inserts it into the owner's browser document. Load binds frm to the
' owner, and later steps call its Fields, Tempfiles and wb_ members late-bound. Choosing a file
' copies it to a uniquely named temp file that the owner records. OK then inserts either that path
' or a marker image that carries the chosen field expression, gives it border 0, and hides the
' dialog with an OK result.
Imports System.IO
Imports System.Reflection
Imports mshtml

Public Class dlgImageInsert

    ''' <summary>
    ''' Eigenschaften des Dialogfeldes
    ''' </summary>
    Private frm As Object
    ''' <summary>
    ''' Starts as the chosen source path and is then replaced by the path of the temp copy; when
    ''' empty, cmdOK falls back to the combo box text.
    ''' </summary>
    Public Filename As String 'Dateiname des Bildes (vor Übergabe an WebEditor)


    ''' <summary>
    ''' Übergabe der Überprüfungsliste an Funktion zur Überprüfung, ob Feld vorhanden
    ''' </summary>
    ''' <param name="col">frm.Fields</param>
    ''' <param name="fld">Feldname</param>
    ''' <returns>Feld vorhanden --< True</returns>
    Private Function LookupField(col As Collection, fld As String) As Boolean
        Dim tmpf As String

        For Each tmpf In col
            If tmpf = fld Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Bilderfelder entsprechend der Datenbankfelder im Sender anzeigen
    ''' </summary>
    Private Sub ListImageFields()
        Dim tmpf As String, pre As String = ""
        cmbImage.Items.Clear()
        For Each tmpf In frm.Fields
            If tmpf.Contains("DateiName") Then
                ' The prefix is reset on every pass so that an undotted name cannot inherit the
                ' previous one; "Bild.DateiName" gives "Bild.", which offers
                ' "<<Bild.Laufwerk>><<Bild.DateiName>>" only when a "Bild.Laufwerk" field exists.
                pre = "" : If tmpf.Contains(".") Then pre = tmpf.Split("."c)(0) & "."
                If LookupField(frm.Fields, pre & "Vorschauverzeichnis") Then
                    cmbImage.Items.Add("<<" & pre & "Vorschauverzeichnis>>" & "<<" & tmpf & ">>")
                End If
                If LookupField(frm.Fields, pre & "Laufwerk") Then
                    cmbImage.Items.Add("<<" & pre & "Laufwerk>>" & "<<" & tmpf & ">>")
                End If
            End If
            ' Thumbnail fields are offered on their own, with no directory prefix.
            If tmpf.Contains("Thumbnail") Then
                cmbImage.Items.Add("<<" & tmpf & ">>")
            End If
        Next

    End Sub

    ''' <summary>
    ''' Load-Ereignis - Test, ob Datenbank vorhanden ist - sonst Option deaktivieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dlgImageInsert_Load(sender As Object, e As EventArgs) Handles Me.Load
        frm = Me.Owner
        ' The owner is recognised by its type name, and the database option is offered only when
        ' it has at least one field.
        If TypeName(Me.Owner) = "HTMLEditor" Then
            optDatabase.Enabled = frm.Fields.Count > 0
        Else
            optDatabase.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Click-Ereignis zum Auswählen einer Datei
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdSelectFile_Click(sender As Object, e As EventArgs) Handles cmdSelectFile.Click 'Dateiauswahl für Grafik aufrufen
        If optFile.Checked Then
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.Filter = "JPG|*.jpg|GIF|*.gif|Bitmap|*.bmp|PNG|*.png|Alle|*.*"
            ' Preselects the path that was last confirmed, as read from the registry.
            OpenFileDialog1.FileName = GetSetting("SolvaTor", "Webeditor", "LastImagePath", "")
            If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK And OpenFileDialog1.FileName <> "" Then
                Filename = OpenFileDialog1.FileName
                ' The temp name is a GUID without hyphens plus the original extension, which keeps
                ' the image type; any existing file of that name is deleted before copying.
                Dim destName As String = System.Guid.NewGuid.ToString.Replace("-", "")
                destName = destName & System.IO.Path.GetExtension(Filename)
                Dim path As String = System.IO.Path.GetTempPath()
                destName = path & destName
                If Dir(destName) <> "" Then
                    Kill(destName)
                End If
                FileCopy(Filename, destName)
                ' The owner keeps track of the copy in its Tempfiles.
                frm.Tempfiles.add(destName)
                cmbImage.Text = destName
                SaveSetting("SolvaTor", "Webeditor", "LastImagePath", OpenFileDialog1.FileName)
                ' From here on the temp copy is what gets inserted, not the original file.
                Filename = destName
            End If
            OpenFileDialog1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Click-Ereignis aktivieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click 'Bild einfügen unter Berücksichtigung der zu ersetzenden Daten
        If cmbImage.Text = "" Then
            MsgBox("Bitte wählen Sie vor dem Einfügen zunächst ein Bild aus!", vbCritical + vbOKOnly, "Hinweis")
            Exit Sub
        End If
        If optFile.Checked Or optURL.Checked Then
            If Filename = "" Then
                Filename = cmbImage.Text
            End If
            If Filename <> "" Then
                frm.wb_.Document.ExecCommand("InsertImage", False, Filename)
                'Titelimage anpassen Vorschauimage anpassen
                Dim img As Object
                ' Matching is by substring of the outer HTML, so every image whose markup contains
                ' this path gets border 0.
                For Each img In frm.wb_.Document.Images
                    If img.outerhtml.contains(Filename) Then
                        img.SetAttribute("border", "0")
                    End If
                Next
            End If
        End If
        If optDatabase.Checked Then
            Dim laufwerk As String = Assembly.GetExecutingAssembly().Location
            laufwerk = Path.GetDirectoryName(laufwerk)
            Dim iimg As HTMLImg
            Dim imge As Object
            ' Inserts dummy1.jpg from the assembly's directory as a marker and finds it again by
            ' its path.
            frm.wb_.Document.ExecCommand("InsertImage", False, Path.Combine(laufwerk, "dummy1.jpg"))
            For Each imge In frm.wb_.Document.Images
                iimg = imge.DomElement
                If (imge.outerhtml.contains(Path.Combine(laufwerk, "dummy1.jpg"))) Then
                    imge.SetAttribute("border", "0")
                    ' The src is switched to dummy.jpg so this image no longer matches the marker
                    ' on later insertions, and the field expression is kept in the DataSrc style
                    ' attribute.
                    iimg.src = Path.Combine(laufwerk, "dummy.jpg")
                    iimg.style.setAttribute("DataSrc", cmbImage.Text, 1)
                End If
            Next
        End If
        Me.DialogResult = DialogResult.OK
        ' Hides instead of closing, so the instance and its DialogResult stay available to the
        ' caller.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Datenbankfeldanzeige auslösen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub optDatabase_CheckedChanged(sender As Object, e As EventArgs) Handles optDatabase.CheckedChanged 'Auswahl auf Datenbankfelder einstellen
        If optDatabase.Checked Then
            ListImageFields()
        Else
            cmbImage.Items.Clear()
        End If
    End Sub
End Class
