<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgImageInsert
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgImageInsert))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.optFile = New System.Windows.Forms.RadioButton()
        Me.optURL = New System.Windows.Forms.RadioButton()
        Me.optDatabase = New System.Windows.Forms.RadioButton()
        Me.cmbImage = New System.Windows.Forms.ComboBox()
        Me.cmdSelectFile = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'optFile
        '
        Me.optFile.AutoSize = True
        Me.optFile.Location = New System.Drawing.Point(26, 12)
        Me.optFile.Name = "optFile"
        Me.optFile.Size = New System.Drawing.Size(70, 17)
        Me.optFile.TabIndex = 0
        Me.optFile.TabStop = True
        Me.optFile.Tag = ""
        Me.optFile.Text = "aus Datei"
        Me.optFile.UseVisualStyleBackColor = True
        '
        'optURL
        '
        Me.optURL.AutoSize = True
        Me.optURL.Location = New System.Drawing.Point(26, 44)
        Me.optURL.Name = "optURL"
        Me.optURL.Size = New System.Drawing.Size(145, 17)
        Me.optURL.TabIndex = 1
        Me.optURL.TabStop = True
        Me.optURL.Text = "aus Internetadresse/URL"
        Me.optURL.UseVisualStyleBackColor = True
        '
        'optDatabase
        '
        Me.optDatabase.AutoSize = True
        Me.optDatabase.Location = New System.Drawing.Point(26, 77)
        Me.optDatabase.Name = "optDatabase"
        Me.optDatabase.Size = New System.Drawing.Size(98, 17)
        Me.optDatabase.TabIndex = 2
        Me.optDatabase.TabStop = True
        Me.optDatabase.Text = "aus Datenbank"
        Me.optDatabase.UseVisualStyleBackColor = True
        '
        'cmbImage
        '
        Me.cmbImage.FormattingEnabled = True
        Me.cmbImage.Location = New System.Drawing.Point(11, 27)
        Me.cmbImage.Name = "cmbImage"
        Me.cmbImage.Size = New System.Drawing.Size(360, 21)
        Me.cmbImage.TabIndex = 3
        '
        'cmdSelectFile
        '
        Me.cmdSelectFile.Location = New System.Drawing.Point(369, 27)
        Me.cmdSelectFile.Name = "cmdSelectFile"
        Me.cmdSelectFile.Size = New System.Drawing.Size(30, 20)
        Me.cmdSelectFile.TabIndex = 4
        Me.cmdSelectFile.Text = "..."
        Me.cmdSelectFile.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(164, 173)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(144, 25)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "Übernehmen"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdSelectFile)
        Me.GroupBox1.Controls.Add(Me.cmbImage)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 100)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(425, 67)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Datei/URL/Datenbankfeld"
        '
        'dlgImageInsert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 210)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.optDatabase)
        Me.Controls.Add(Me.optURL)
        Me.Controls.Add(Me.optFile)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dlgImageInsert"
        Me.Text = "Bild einfügen"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents optFile As System.Windows.Forms.RadioButton
    Friend WithEvents optURL As System.Windows.Forms.RadioButton
    Friend WithEvents optDatabase As System.Windows.Forms.RadioButton
    Friend WithEvents cmbImage As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSelectFile As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
