<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgImage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgImage))
        Me.txtBorder = New System.Windows.Forms.TextBox()
        Me.cmbWidthUnit = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbHeightUnit = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.txtSrc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSrc = New System.Windows.Forms.Button()
        Me.txtAlt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkAutoWidth = New System.Windows.Forms.CheckBox()
        Me.chkAutoHeight = New System.Windows.Forms.CheckBox()
        Me.cmbFloat = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbDatafield = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'txtBorder
        '
        Me.txtBorder.Location = New System.Drawing.Point(93, 71)
        Me.txtBorder.Name = "txtBorder"
        Me.txtBorder.Size = New System.Drawing.Size(87, 20)
        Me.txtBorder.TabIndex = 51
        '
        'cmbWidthUnit
        '
        Me.cmbWidthUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWidthUnit.FormattingEnabled = True
        Me.cmbWidthUnit.Items.AddRange(New Object() {"Pixel", "Prozent"})
        Me.cmbWidthUnit.Location = New System.Drawing.Point(187, 18)
        Me.cmbWidthUnit.Name = "cmbWidthUnit"
        Me.cmbWidthUnit.Size = New System.Drawing.Size(68, 21)
        Me.cmbWidthUnit.TabIndex = 49
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(50, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Breite:"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(93, 19)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(88, 20)
        Me.txtWidth.TabIndex = 47
        Me.txtWidth.Text = "100"
        '
        'cmdQuit
        '
        Me.cmdQuit.Location = New System.Drawing.Point(372, 54)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(80, 29)
        Me.cmdQuit.TabIndex = 46
        Me.cmdQuit.Text = "Abbre&chen"
        Me.cmdQuit.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(372, 19)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 29)
        Me.cmdOK.TabIndex = 45
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(36, 74)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "Rahmen:"
        '
        'cmbHeightUnit
        '
        Me.cmbHeightUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHeightUnit.FormattingEnabled = True
        Me.cmbHeightUnit.Items.AddRange(New Object() {"Pixel", "Prozent"})
        Me.cmbHeightUnit.Location = New System.Drawing.Point(187, 44)
        Me.cmbHeightUnit.Name = "cmbHeightUnit"
        Me.cmbHeightUnit.Size = New System.Drawing.Size(68, 21)
        Me.cmbHeightUnit.TabIndex = 59
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(50, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Höhe:"
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(93, 45)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(88, 20)
        Me.txtHeight.TabIndex = 57
        Me.txtHeight.Text = "100"
        '
        'txtSrc
        '
        Me.txtSrc.Location = New System.Drawing.Point(93, 97)
        Me.txtSrc.Name = "txtSrc"
        Me.txtSrc.Size = New System.Drawing.Size(238, 20)
        Me.txtSrc.TabIndex = 60
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(51, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "Datei:"
        '
        'cmdSrc
        '
        Me.cmdSrc.Location = New System.Drawing.Point(333, 98)
        Me.cmdSrc.Name = "cmdSrc"
        Me.cmdSrc.Size = New System.Drawing.Size(29, 19)
        Me.cmdSrc.TabIndex = 62
        Me.cmdSrc.Text = "..."
        Me.cmdSrc.UseVisualStyleBackColor = True
        '
        'txtAlt
        '
        Me.txtAlt.Location = New System.Drawing.Point(93, 126)
        Me.txtAlt.Name = "txtAlt"
        Me.txtAlt.Size = New System.Drawing.Size(240, 20)
        Me.txtAlt.TabIndex = 63
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 129)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Alternativtext:"
        '
        'chkAutoWidth
        '
        Me.chkAutoWidth.AutoSize = True
        Me.chkAutoWidth.Location = New System.Drawing.Point(272, 21)
        Me.chkAutoWidth.Name = "chkAutoWidth"
        Me.chkAutoWidth.Size = New System.Drawing.Size(83, 17)
        Me.chkAutoWidth.TabIndex = 65
        Me.chkAutoWidth.Text = "automatisch"
        Me.chkAutoWidth.UseVisualStyleBackColor = True
        '
        'chkAutoHeight
        '
        Me.chkAutoHeight.AutoSize = True
        Me.chkAutoHeight.Location = New System.Drawing.Point(272, 51)
        Me.chkAutoHeight.Name = "chkAutoHeight"
        Me.chkAutoHeight.Size = New System.Drawing.Size(83, 17)
        Me.chkAutoHeight.TabIndex = 66
        Me.chkAutoHeight.Text = "automatisch"
        Me.chkAutoHeight.UseVisualStyleBackColor = True
        '
        'cmbFloat
        '
        Me.cmbFloat.FormattingEnabled = True
        Me.cmbFloat.Items.AddRange(New Object() {"", "links", "rechts"})
        Me.cmbFloat.Location = New System.Drawing.Point(93, 154)
        Me.cmbFloat.Name = "cmbFloat"
        Me.cmbFloat.Size = New System.Drawing.Size(240, 21)
        Me.cmbFloat.TabIndex = 67
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(39, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Textfluß:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(30, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "Datenfeld:"
        '
        'cmbDatafield
        '
        Me.cmbDatafield.FormattingEnabled = True
        Me.cmbDatafield.Items.AddRange(New Object() {"", "links", "rechts"})
        Me.cmbDatafield.Location = New System.Drawing.Point(93, 183)
        Me.cmbDatafield.Name = "cmbDatafield"
        Me.cmbDatafield.Size = New System.Drawing.Size(240, 21)
        Me.cmbDatafield.TabIndex = 69
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'dlgImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(479, 216)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbDatafield)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbFloat)
        Me.Controls.Add(Me.chkAutoHeight)
        Me.Controls.Add(Me.chkAutoWidth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtAlt)
        Me.Controls.Add(Me.cmdSrc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSrc)
        Me.Controls.Add(Me.cmbHeightUnit)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtHeight)
        Me.Controls.Add(Me.txtBorder)
        Me.Controls.Add(Me.cmbWidthUnit)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtWidth)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label9)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dlgImage"
        Me.Text = "Eigenschaften von Bild"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtBorder As System.Windows.Forms.TextBox
    Friend WithEvents cmbWidthUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbHeightUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtSrc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSrc As System.Windows.Forms.Button
    Friend WithEvents txtAlt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkAutoWidth As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoHeight As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFloat As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbDatafield As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
