<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTableCell
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgTableCell))
        Me.cmbAlign = New System.Windows.Forms.ComboBox()
        Me.cmdColor = New System.Windows.Forms.Button()
        Me.txtBackcolor = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbWidthUnit = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbvAlign = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'cmbAlign
        '
        Me.cmbAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAlign.FormattingEnabled = True
        Me.cmbAlign.Items.AddRange(New Object() {"left", "center", "right"})
        Me.cmbAlign.Location = New System.Drawing.Point(117, 64)
        Me.cmbAlign.Name = "cmbAlign"
        Me.cmbAlign.Size = New System.Drawing.Size(87, 21)
        Me.cmbAlign.TabIndex = 42
        '
        'cmdColor
        '
        Me.cmdColor.Image = CType(resources.GetObject("cmdColor.Image"), System.Drawing.Image)
        Me.cmdColor.Location = New System.Drawing.Point(169, 38)
        Me.cmdColor.Name = "cmdColor"
        Me.cmdColor.Size = New System.Drawing.Size(23, 19)
        Me.cmdColor.TabIndex = 41
        Me.cmdColor.Text = "Button1"
        Me.cmdColor.UseVisualStyleBackColor = True
        '
        'txtBackcolor
        '
        Me.txtBackcolor.Location = New System.Drawing.Point(79, 38)
        Me.txtBackcolor.Name = "txtBackcolor"
        Me.txtBackcolor.Size = New System.Drawing.Size(87, 20)
        Me.txtBackcolor.TabIndex = 39
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 67)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(97, 13)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Ausrichtung  horiz.:"
        '
        'cmbWidthUnit
        '
        Me.cmbWidthUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWidthUnit.FormattingEnabled = True
        Me.cmbWidthUnit.Items.AddRange(New Object() {"Pixel", "Prozent"})
        Me.cmbWidthUnit.Location = New System.Drawing.Point(172, 11)
        Me.cmbWidthUnit.Name = "cmbWidthUnit"
        Me.cmbWidthUnit.Size = New System.Drawing.Size(68, 21)
        Me.cmbWidthUnit.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Breite:"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(78, 12)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(88, 20)
        Me.txtWidth.TabIndex = 27
        Me.txtWidth.Text = "100"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(358, 59)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(80, 29)
        Me.cmdQuit.TabIndex = 24
        Me.cmdQuit.Text = "Abbre&chen"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(358, 24)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 29)
        Me.cmdOK.TabIndex = 23
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 13)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "Hintergrund:"
        '
        'cmbvAlign
        '
        Me.cmbvAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbvAlign.FormattingEnabled = True
        Me.cmbvAlign.Items.AddRange(New Object() {"top", "middle", "bottom"})
        Me.cmbvAlign.Location = New System.Drawing.Point(250, 64)
        Me.cmbvAlign.Name = "cmbvAlign"
        Me.cmbvAlign.Size = New System.Drawing.Size(87, 21)
        Me.cmbvAlign.TabIndex = 44
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(213, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "vert.:"
        '
        'dlgTableCell
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(447, 107)
        Me.Controls.Add(Me.cmbvAlign)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbAlign)
        Me.Controls.Add(Me.cmdColor)
        Me.Controls.Add(Me.txtBackcolor)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmbWidthUnit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label9)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dlgTableCell"
        Me.Text = "Eigenschaften von Tabellenzelle"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbAlign As System.Windows.Forms.ComboBox
    Friend WithEvents cmdColor As System.Windows.Forms.Button
    Friend WithEvents txtBackcolor As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbWidthUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbvAlign As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class
