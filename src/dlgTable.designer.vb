<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTable
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgTable))
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.txtRows = New System.Windows.Forms.TextBox()
        Me.txtColumns = New System.Windows.Forms.TextBox()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.txtBorder = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbWidthUnit = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCellpadding = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCellspacing = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtBackcolor = New System.Windows.Forms.TextBox()
        Me.cmdColor = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.cmbAlign = New System.Windows.Forms.ComboBox()
        Me.cmbDatasrc = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbRepeatMode = New System.Windows.Forms.ComboBox()
        Me.lblMaxCols = New System.Windows.Forms.Label()
        Me.txtMaxCols = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(358, 21)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 29)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(358, 56)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(80, 29)
        Me.cmdQuit.TabIndex = 1
        Me.cmdQuit.Text = "Abbre&chen"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'txtRows
        '
        Me.txtRows.Location = New System.Drawing.Point(78, 21)
        Me.txtRows.Name = "txtRows"
        Me.txtRows.Size = New System.Drawing.Size(161, 20)
        Me.txtRows.TabIndex = 2
        '
        'txtColumns
        '
        Me.txtColumns.Location = New System.Drawing.Point(78, 47)
        Me.txtColumns.Name = "txtColumns"
        Me.txtColumns.Size = New System.Drawing.Size(161, 20)
        Me.txtColumns.TabIndex = 3
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(78, 74)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(88, 20)
        Me.txtWidth.TabIndex = 4
        Me.txtWidth.Text = "100"
        '
        'txtBorder
        '
        Me.txtBorder.Location = New System.Drawing.Point(78, 101)
        Me.txtBorder.Name = "txtBorder"
        Me.txtBorder.Size = New System.Drawing.Size(87, 20)
        Me.txtBorder.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Zeilen:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Spalten:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Breite:"
        '
        'cmbWidthUnit
        '
        Me.cmbWidthUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWidthUnit.FormattingEnabled = True
        Me.cmbWidthUnit.Items.AddRange(New Object() {"Pixel", "Prozent"})
        Me.cmbWidthUnit.Location = New System.Drawing.Point(172, 73)
        Me.cmbWidthUnit.Name = "cmbWidthUnit"
        Me.cmbWidthUnit.Size = New System.Drawing.Size(68, 21)
        Me.cmbWidthUnit.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Rahmen:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Abstand      innen:"
        '
        'txtCellpadding
        '
        Me.txtCellpadding.Location = New System.Drawing.Point(117, 153)
        Me.txtCellpadding.Name = "txtCellpadding"
        Me.txtCellpadding.Size = New System.Drawing.Size(87, 20)
        Me.txtCellpadding.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(212, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "außen:"
        '
        'txtCellspacing
        '
        Me.txtCellspacing.Location = New System.Drawing.Point(250, 153)
        Me.txtCellspacing.Name = "txtCellspacing"
        Me.txtCellspacing.Size = New System.Drawing.Size(87, 20)
        Me.txtCellspacing.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 182)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(97, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Ausrichtung  horiz.:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 130)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Hintergrund:"
        '
        'txtBackcolor
        '
        Me.txtBackcolor.Location = New System.Drawing.Point(78, 127)
        Me.txtBackcolor.Name = "txtBackcolor"
        Me.txtBackcolor.Size = New System.Drawing.Size(87, 20)
        Me.txtBackcolor.TabIndex = 19
        '
        'cmdColor
        '
        Me.cmdColor.Image = CType(resources.GetObject("cmdColor.Image"), System.Drawing.Image)
        Me.cmdColor.Location = New System.Drawing.Point(169, 127)
        Me.cmdColor.Name = "cmdColor"
        Me.cmdColor.Size = New System.Drawing.Size(23, 19)
        Me.cmdColor.TabIndex = 21
        Me.cmdColor.Text = "Button1"
        Me.cmdColor.UseVisualStyleBackColor = True
        '
        'cmbAlign
        '
        Me.cmbAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlign.FormattingEnabled = True
        Me.cmbAlign.Items.AddRange(New Object() {"left", "center", "right"})
        Me.cmbAlign.Location = New System.Drawing.Point(117, 179)
        Me.cmbAlign.Name = "cmbAlign"
        Me.cmbAlign.Size = New System.Drawing.Size(87, 21)
        Me.cmbAlign.TabIndex = 22
        '
        'cmbDatasrc
        '
        Me.cmbDatasrc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDatasrc.FormattingEnabled = True
        Me.cmbDatasrc.Location = New System.Drawing.Point(117, 219)
        Me.cmbDatasrc.Name = "cmbDatasrc"
        Me.cmbDatasrc.Size = New System.Drawing.Size(220, 21)
        Me.cmbDatasrc.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 222)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Datenquelle:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 249)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Wiederholmodus:"
        '
        'cmbRepeatMode
        '
        Me.cmbRepeatMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRepeatMode.FormattingEnabled = True
        Me.cmbRepeatMode.Items.AddRange(New Object() {"nur erster Datensatz", "Zellen für jeden Datensatz wiederholen", "Zeilen für jeden Datensatz wiederholen", "Tabelle für jeden Datensatz wiederholen", "Datensatz innerhalb der Zelle wiederholen "})
        Me.cmbRepeatMode.Location = New System.Drawing.Point(117, 246)
        Me.cmbRepeatMode.Name = "cmbRepeatMode"
        Me.cmbRepeatMode.Size = New System.Drawing.Size(220, 21)
        Me.cmbRepeatMode.TabIndex = 25
        '
        'lblMaxCols
        '
        Me.lblMaxCols.AutoSize = True
        Me.lblMaxCols.Location = New System.Drawing.Point(8, 276)
        Me.lblMaxCols.Name = "lblMaxCols"
        Me.lblMaxCols.Size = New System.Drawing.Size(88, 13)
        Me.lblMaxCols.TabIndex = 28
        Me.lblMaxCols.Text = "Max.Spaltenzahl:"
        '
        'txtMaxCols
        '
        Me.txtMaxCols.Location = New System.Drawing.Point(117, 273)
        Me.txtMaxCols.Name = "txtMaxCols"
        Me.txtMaxCols.Size = New System.Drawing.Size(87, 20)
        Me.txtMaxCols.TabIndex = 27
        '
        'dlgTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 313)
        Me.Controls.Add(Me.lblMaxCols)
        Me.Controls.Add(Me.txtMaxCols)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbRepeatMode)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbDatasrc)
        Me.Controls.Add(Me.cmbAlign)
        Me.Controls.Add(Me.cmdColor)
        Me.Controls.Add(Me.txtBackcolor)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtCellspacing)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtCellpadding)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbWidthUnit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBorder)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.txtColumns)
        Me.Controls.Add(Me.txtRows)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dlgTable"
        Me.Text = "Eigenschaften von Tabelle"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents txtRows As System.Windows.Forms.TextBox
    Friend WithEvents txtColumns As System.Windows.Forms.TextBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtBorder As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbWidthUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCellpadding As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCellspacing As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBackcolor As System.Windows.Forms.TextBox
    Friend WithEvents cmdColor As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cmbAlign As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDatasrc As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbRepeatMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaxCols As System.Windows.Forms.Label
    Friend WithEvents txtMaxCols As System.Windows.Forms.TextBox
End Class
