''' <summary>
''' Lets the user edit an HTML image element through a dialog. Setting ElemImage copies the
''' element's source, size, alt text, border, float and DataSrc style attribute into the controls.
''' Reading ElemImage writes the control values back onto that same element and returns it. On load
''' the Owner is kept in frm, and when its type name is HTMLEditor its Fields fill the data-field
''' list. Picking a file copies it into the temp folder under a new name and adds the copy to the
''' owner's TempFiles. Cancel sets the stored element to Nothing, so the getter has an element to
''' write to only after the setter ran and OK was pressed.
''' </summary>
Friend Class dlgImage

    Private pImage As mshtml.HTMLImg
    Private frm As Object

    ''' <summary>
    ''' Scans the collection in order and returns True at the first item equal to fld; an empty
    ''' collection gives False.
    ''' </summary>
    Private Function LookupField(ByVal col As Collection, ByVal fld As String) As Boolean
        Dim s As String
        For Each s In col
            If s = fld Then Return True
        Next
        Return False
    End Function

    Private Sub ListImageFields()
        Dim s As String
        Dim prefix As String = ""
        ' This also removes the blank entry that the Load handler adds just before calling this
        ' method.
        cmbDatafield.Items.Clear()
        For Each s In frm.Fields
            If s.Contains("DateiName") Then
                ' The prefix is reset for every field so a prefix from an earlier field never
                ' carries over.
                prefix = ""
                ' Only the text before the first dot is kept: "a.b.DateiName" gives the prefix
                ' "a.".
                If (s.Contains(".")) Then prefix = s.Split(".")(0) & "."
                ' For example, "Bild.DateiName" with a field "Bild.Vorschauverzeichnis" adds
                ' "<<Bild.Vorschauverzeichnis>><<Bild.DateiName>>".
                If LookupField(frm.Fields, prefix & "Vorschauverzeichnis") Then
                    cmbDatafield.Items.Add("<<" & prefix & "Vorschauverzeichnis>><<" & s & ">>")
                End If
                If LookupField(frm.Fields, prefix & "Laufwerk") Then
                    cmbDatafield.Items.Add("<<" & prefix & "Laufwerk>><<" & s & ">>")
                End If
            End If
            If s.Contains("Thumbnail") Then
                cmbDatafield.Items.Add("<<" & s & ">>")
            End If
        Next
    End Sub

    Public Property ElemImage() As mshtml.HTMLImg
        Get
            Dim oElem As mshtml.HTMLImg
            oElem = pImage
            oElem.src = txtSrc.Text
            If chkAutoWidth.Checked Then
                oElem.style.width = ""
            Else
                ' For example, "50" with the unit Prozent gives "50%", while the unit Pixel writes
                ' the bare "50".
                oElem.style.width = txtWidth.Text &
                    IIf(cmbWidthUnit.Text = "Prozent",
                        "%", "")
            End If
            If chkAutoHeight.Checked Then
                oElem.style.height = ""
            Else
                oElem.style.height = txtHeight.Text &
                    IIf(cmbHeightUnit.Text = "Prozent",
                        "%", "")
            End If
            ' An empty choice leaves any DataSrc already on the element in place.
            If Not (cmbDatafield.Text = "") Then oElem.style.setAttribute("DataSrc", cmbDatafield.Text, 1)
            oElem.alt = txtAlt.Text
            oElem.border = txtBorder.Text
            ' The setter maps the words in the same pairs ("left" to "rechts", "right" to
            ' "links"), so a float value survives a round trip; any other text clears the float.
            Select Case cmbFloat.Text
                Case "rechts"
                    oElem.style.styleFloat = "left"
                Case "links"
                    oElem.style.styleFloat = "right"
                Case Else
                    oElem.style.styleFloat = Nothing
            End Select
            oElem = Nothing
            Return pImage
        End Get
        Set(ByVal NewImage As mshtml.HTMLImg)
            pImage = NewImage
            cmbHeightUnit.Text = "Pixel"
            If InStr(pImage.style.height, "%") Then cmbHeightUnit.Text = "Prozent"
            ' Only "%" is stripped: "30%" gives "30" with Prozent, and "120px" stays "120px" with
            ' Pixel and is written back unchanged.
            txtHeight.Text = Replace(pImage.style.height, "%", "")
            ' Auto is only switched on here and never switched off, so a checked box from earlier
            ' use stays checked.
            If txtHeight.Text = "" Then chkAutoHeight.Checked = True
            cmbWidthUnit.Text = "Pixel"
            If InStr(pImage.style.width, "%") Then cmbWidthUnit.Text = "Prozent"
            txtWidth.Text = Replace(pImage.style.width, "%", "")
            If txtWidth.Text = "" Then chkAutoWidth.Checked = True
            txtAlt.Text = pImage.alt
            txtSrc.Text = pImage.src
            txtBorder.Text = pImage.border
            If Not (pImage.style.styleFloat Is Nothing) Then
                Select Case pImage.style.styleFloat.ToLower
                    Case "left"
                        cmbFloat.Text = "rechts"
                    Case "right"
                        cmbFloat.Text = "links"
                End Select
            Else
                cmbFloat.Text = ""
            End If
            ' Appending "" turns a missing attribute into an empty string.
            cmbDatafield.Text = pImage.style.getAttribute("DataSrc", 0) & ""
            ' Source path controls are usable only while no data field is set.
            Label2.Enabled = (cmbDatafield.Text = "")
            cmdSrc.Enabled = Label2.Enabled
            txtSrc.Enabled = Label2.Enabled
        End Set
    End Property

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub


    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        pImage = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub


    Private Sub dlgImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbDatafield.Items.Clear()
        cmbDatafield.Items.Add("")
        frm = Owner
        If TypeName(Owner) = "HTMLEditor" Then
            ListImageFields()
            ' The count covers only entries from ListImageFields, because that method clears the
            ' list first.
            cmbDatafield.Enabled = (cmbDatafield.Items.Count > 0)
        Else
            cmbDatafield.Enabled = False
        End If
        Label6.Enabled = cmbDatafield.Enabled
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub chkAutoWidth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoWidth.CheckedChanged
        txtWidth.Enabled = Not chkAutoWidth.Checked
        cmbWidthUnit.Enabled = Not chkAutoWidth.Checked
    End Sub

    Private Sub chkAutoHeight_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoHeight.CheckedChanged
        txtHeight.Enabled = Not chkAutoHeight.Checked
        cmbHeightUnit.Enabled = Not chkAutoHeight.Checked
    End Sub

    Private Sub cmdSrc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSrc.Click
        Dim u As String
        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "JPG|*.jpg|GIF|*.gif|Bitmap|*.bmp|PNG|*.png|Alle|*.*"
        OpenFileDialog1.ShowDialog(Me)
        If OpenFileDialog1.FileName <> "" Then
            txtSrc.Text = OpenFileDialog1.FileName
            ' The new name is the GUID without hyphens plus the picked file's extension, so
            ' "photo.png" becomes 32 hex characters plus ".png" in the temp folder.
            u = System.Guid.NewGuid.ToString().Replace("-", "") & IO.Path.GetExtension(txtSrc.Text)
            Dim tmpDir As String = System.IO.Path.GetTempPath
            u = tmpDir & u
            ' Any file already at that name is deleted before the copy.
            If Dir(u) <> "" Then Kill(u)
            FileCopy(txtSrc.Text, u)
            ' TempFiles belongs to the owner held in frm since Load.
            frm.TempFiles.add(u)
            txtSrc.Text = u
        End If
        OpenFileDialog1.Dispose()
    End Sub

    ''' <summary>
    ''' Repeats the enable check so text typed into the box counts as well as a list choice.
    ''' </summary>
    Private Sub cmbDatafield_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatafield.LostFocus
        Label2.Enabled = (cmbDatafield.Text = "")
        cmdSrc.Enabled = Label2.Enabled
        txtSrc.Enabled = Label2.Enabled
    End Sub

    Private Sub cmbDatafield_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatafield.SelectedIndexChanged
        Dim orig As String = Application.ExecutablePath
        orig = IO.Path.GetDirectoryName(orig)
        Label2.Enabled = (cmbDatafield.Text = "")
        cmdSrc.Enabled = Label2.Enabled
        txtSrc.Enabled = Label2.Enabled
        ' With a data field chosen, the source is set to dummy.jpg in the program's folder.
        If Not txtSrc.Enabled Then txtSrc.Text = IO.Path.Combine(orig, "dummy.jpg")
    End Sub
End Class
