' A dialog that edits an MSHTML table in place. The ElemTable setter copies the table's repeat
' mode, size, border, color, alignment, padding, spacing and width into the form controls. The
' getter writes the control values back onto the same table object and returns it. Load fills the
' data-source list from Subtables, so Subtables and ElemTable must both be set before the form is
' shown. OK hides the dialog with OK, and Cancel hides it after dropping the table reference.
Imports mshtml
Friend Class dlgTable
    Dim pTable As HTMLTable
    ''' <summary>
    ''' Semicolon-separated data source names; when it is empty, Load disables the data-binding
    ''' controls.
    ''' </summary>
    Public Subtables As String = ""

    ''' <summary>
    ''' Resizes rows only; columns are brought into line beforehand by ChangeCols.
    ''' </summary>
    Sub ChangeRows()
        Dim i As Double
        Dim i2 As Double
        Dim NewRow As HTMLTableRow

        ' New rows are appended at the end and get the requested column count, so this runs after
        ' the column check in ElemTable.
        For i = pTable.rows.length To Val(txtRows.Text) - 1
            NewRow = pTable.insertRow(-1)
            For i2 = 1 To Val(txtColumns.Text)
                NewRow.insertCell(-1)
            Next
        Next
        ' The loop bound is fixed when the loop starts, so it deletes exactly old count minus
        ' requested; for example, 5 rows with txtRows 3 runs i=3,4 and removes the last two rows.
        For i = Val(txtRows.Text) To pTable.rows.length - 1
            pTable.deleteRow(pTable.rows.length - 1)
        Next
    End Sub
    ''' <summary>
    ''' Appends or removes the last cell of every row once per column of difference, so all rows
    ''' change by the same amount.
    ''' </summary>
    Sub ChangeCols()
        Dim i As Double
        Dim MyRow As HTMLTableRow
        Dim iColCount As Integer

        ' The column count is derived as total cells divided by rows, assuming every row has equal
        ' cells; for example, 12 cells in 3 rows gives 4.
        iColCount = pTable.cells.length / pTable.rows.length
        For i = iColCount To Val(txtColumns.Text) - 1
            For Each MyRow In pTable.rows
                MyRow.insertCell(-1)
            Next
        Next
        For i = Val(txtColumns.Text) To iColCount - 1
            For Each MyRow In pTable.rows
                MyRow.deleteCell(MyRow.cells.length - 1)
            Next
        Next
    End Sub
    Public Property ElemTable() As HTMLTable
        Get
            With pTable
                ' An empty data source strips all binding attributes. Otherwise REPEAT follows the
                ' cmbRepeatMode index, and MAXCOLS is written only for FIELD (index 1).
                If cmbDatasrc.Text <> "" Then
                    .style.setAttribute("DataSrc", cmbDatasrc.Text)
                    Select Case cmbRepeatMode.SelectedIndex
                        Case 0
                            .style.setAttribute("REPEAT", "NO")
                        Case 1
                            .style.setAttribute("REPEAT", "FIELD")
                            .style.setAttribute("MAXCOLS", txtMaxCols.Text)
                        Case 2
                            .style.setAttribute("REPEAT", "ROW")
                        Case 3
                            .style.setAttribute("REPEAT", "TABLE")
                        Case 4
                            .style.setAttribute("REPEAT", "INLINE")
                        Case Else
                            .style.setAttribute("REPEAT", "NO")
                    End Select
                Else
                    .style.removeAttribute("DataSrc")
                    .style.removeAttribute("REPEAT")
                    .style.removeAttribute("MAXCOLS")
                End If
                ' The border is written only when the field is enabled; the setter disables it for
                ' tables whose markup contains "border_org", so their border stays untouched.
                If txtBorder.Enabled Then .border = txtBorder.Text

                ' An empty color or alignment is assigned as Nothing rather than an empty string.
                .bgColor = IIf(txtBackcolor.Text = "", Nothing, txtBackcolor.Text)
                .align = IIf(cmbAlign.Text = "", Nothing, cmbAlign.Text)
                .cellPadding = txtCellpadding.Text
                .cellSpacing = txtCellspacing.Text
                Dim ws As String = txtWidth.Text
                ' A "%" or "px" typed into the field is dropped; the unit comes from cmbWidthUnit
                ' only.
                ws = Replace(Replace(ws, "%", ""), "px", "")
                If ws <> "" Then
                    ' A negative width is replaced by 1, so "-20" with Pixel becomes "1px".
                    If Val(ws) < 0 Then ws = 1
                    If cmbWidthUnit.Text = "Prozent" Then
                        .width = ws + "%"
                        .style.width = ws + "%"
                    Else
                        .width = ws + "px"
                        .style.width = ws + "px"
                    End If
                Else
                    ' Only the width attribute is cleared here; style.width keeps its previous
                    ' value.
                    .width = ""
                End If

                ' Columns are changed before rows, so ChangeRows' new rows get the requested
                ' column count.
                If Val(txtColumns.Text) <> pTable.cells.length / pTable.rows.length Then ChangeCols()
                If Val(txtRows.Text) <> pTable.rows.length Then ChangeRows()
            End With
            Return pTable
        End Get
        Set(ByVal Value As HTMLTable)
            ' Any REPEAT value not listed, including a missing one, selects index 0. The width
            ' unit depends on a "%", so "50%" gives Prozent and 50, and "120px" gives Pixel and
            ' 120.
            pTable = Value
            With pTable
                Select Case .style.getAttribute("REPEAT") & ""
                    Case "FIELD"
                        cmbRepeatMode.SelectedIndex = 1
                        txtMaxCols.Text = .style.getAttribute("MAXCOLS") & ""
                    Case "ROW"
                        cmbRepeatMode.SelectedIndex = 2
                    Case "TABLE"
                        cmbRepeatMode.SelectedIndex = 3
                    Case "INLINE"
                        cmbRepeatMode.SelectedIndex = 4
                    Case Else
                        cmbRepeatMode.SelectedIndex = 0
                End Select
                txtRows.Text = .rows.length
                ' Uses the same cells-per-row derivation as ChangeCols.
                txtColumns.Text = .cells.length / .rows.length
                txtBorder.Text = .border
                If .outerHTML.Contains("border_org") Then
                    txtBorder.Text = ""
                    txtBorder.Enabled = False
                End If
                txtBackcolor.Text = IIf(.bgColor Is Nothing, "", .bgColor)
                cmbAlign.Text = .align
                txtCellpadding.Text = .cellPadding
                txtCellspacing.Text = .cellSpacing
                Dim l As String = .width
                If InStr(l, "%") > 0 Then
                    cmbWidthUnit.Text = "Prozent"
                Else
                    cmbWidthUnit.Text = "Pixel"
                End If
                txtWidth.Text = Replace(l, "%", "")
                txtWidth.Text = Replace(txtWidth.Text, "px", "")
            End With
        End Set
    End Property

    ''' <summary>
    ''' Selecting DataSrc here needs pTable to be assigned through ElemTable before the form loads.
    ''' </summary>
    Private Sub dlgTable_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbRepeatMode.Enabled = Subtables <> ""
        cmbDatasrc.Enabled = cmbRepeatMode.Enabled
        Label10.Enabled = cmbRepeatMode.Enabled
        Label7.Enabled = cmbRepeatMode.Enabled
        If cmbRepeatMode.Enabled Then
            cmbDatasrc.Items.Clear()
            cmbDatasrc.Items.AddRange(Subtables.Split(";"c))
        End If
        If pTable IsNot Nothing Then
            cmbDatasrc.SelectedItem = pTable.style.getAttribute("DataSrc") & ""
        End If

    End Sub
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK


        Me.Hide()

    End Sub
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdQuit.Click
        ' Clears the table reference so the caller's table is no longer held by the dialog.
        pTable = Nothing
        Me.DialogResult = DialogResult.Cancel
        Me.Hide()

    End Sub

    Private Sub cmdColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColor.Click
        Try
            ' Text that cannot be parsed as a color is ignored, and the dialog opens with its
            ' previous color.
            ColorDialog1.Color = ColorTranslator.FromHtml(txtBackcolor.Text)
        Catch ex As Exception
        End Try
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            txtBackcolor.Text = ColorTranslator.ToHtml(ColorDialog1.Color)
        End If
    End Sub

    Private Sub cmbRepeatMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRepeatMode.SelectedIndexChanged
        ' MaxCols applies only to the FIELD repeat mode.
        txtMaxCols.Enabled = cmbRepeatMode.SelectedIndex = 1
        lblMaxCols.Enabled = cmbRepeatMode.SelectedIndex = 1
    End Sub
End Class
