''' <summary>
''' Edits one table cell through the form's controls. Setting ElemTableCell copies the cell's align,
''' background colour, vertical align and width into the controls. Reading it writes those control
''' values back into the same cell and then copies the width to the cell at the same index in every
''' row of ElemTable. ElemTable must therefore be set before ElemTableCell is read. OK and Cancel
''' only set DialogResult and hide the form, and Cancel also clears the table reference.
''' </summary>
Friend Class dlgTableCell
    Private pTable As mshtml.HTMLTable
    Private pTableCell As mshtml.HTMLTableCell

    Public Property ElemTable() As mshtml.HTMLTable
        Get
            ElemTable = pTable
        End Get
        Set(Value As mshtml.HTMLTable)
            pTable = Value
        End Set
    End Property


    Public Property ElemTableCell() As mshtml.HTMLTableCell
        Get
            'Tabelleneigenschaften lesen
            With pTableCell
                .align = cmbAlign.Text
                ' An empty colour box leaves the cell's existing bgColor unchanged instead of
                ' clearing it.
                If txtBackcolor.Text <> "" Then .bgColor = txtBackcolor.Text
                .vAlign = cmbvAlign.Text
                .width = txtWidth.Text
                ChangeColWidth()
            End With
            ElemTableCell = pTableCell
        End Get

        Set(Value As mshtml.HTMLTableCell)
            pTableCell = Value
            'Eigenschaften anzeigen
            With pTableCell
                cmbAlign.Text = .align
                txtBackcolor.Text = .bgColor
                cmbvAlign.Text = .vAlign
                txtWidth.Text = .width
            End With
        End Set
    End Property
    Sub ChangeColWidth()
        Dim elem As mshtml.HTMLTableRow
        For Each elem In pTable.rows
            ' Rows that are too short are skipped, so a cellIndex of 2 only touches rows with at
            ' least 3 cells.
            If elem.cells.length > pTableCell.cellIndex Then elem.cells.item(pTableCell.cellIndex).width = pTableCell.width
        Next elem
    End Sub
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Hide()
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        pTable = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Hide()
    End Sub

    Private Sub cmdColor_Click(sender As Object, e As EventArgs) Handles cmdColor.Click
        Try
            ' If the text cannot be parsed as an HTML colour, the error is swallowed and the
            ' dialog opens with its previous colour.
            ColorDialog1.Color = ColorTranslator.FromHtml(txtBackcolor.Text)
        Catch ex As Exception
        End Try
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtBackcolor.Text = ColorTranslator.ToHtml(ColorDialog1.Color)
        End If
    End Sub

    Private Sub txtWidth_TextChanged(sender As Object, e As EventArgs) Handles txtWidth.TextChanged

    End Sub
    Private Sub dlgTableCell_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbWidthUnit.Text = "Prozent"
    End Sub
End Class
