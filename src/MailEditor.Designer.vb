<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MailEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MailEditor))
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.SpeichernToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.AusschneidenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.KopierenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.EinfügenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FontIncreaseToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.FontDecreaseToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.FontListToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.FettToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.KursivToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.UnderlineToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.SubToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.SuperToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ColorToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.RemoveToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImageToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.LineToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TableToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ShowGridToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ListToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.OrderedListToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.LeftToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.CenterToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.RightToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.IndentToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.OutDentToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropertiesToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.UndoToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.RedoToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.FeldToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.SystemSettingsToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton14 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton16 = New System.Windows.Forms.ToolBarButton()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.chkAutoUpdateText = New System.Windows.Forms.CheckBox()
        Me.txtVon = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.txtCC = New System.Windows.Forms.TextBox()
        Me.txtBCC = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdDelFile = New System.Windows.Forms.Button()
        Me.cmdAddFile = New System.Windows.Forms.Button()
        Me.chkIndividual = New System.Windows.Forms.CheckBox()
        Me.lblTextblocks = New System.Windows.Forms.Label()
        Me.lstTextblocks = New System.Windows.Forms.ListBox()
        Me.cmdTo = New System.Windows.Forms.Button()
        Me.cmdCC = New System.Windows.Forms.Button()
        Me.cmdBCC = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LadenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeichernUnterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.cmdCopyRecipients = New System.Windows.Forms.PictureBox()
        Me.cmdEditTextblock = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.cmdCopyRecipients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(0, 233)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(666, 361)
        Me.TabControl1.TabIndex = 13
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Controls.Add(Me.ToolBar1)
        Me.TabPage1.Controls.Add(Me.WebBrowser1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(658, 335)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Vorschau"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpeichernToolStripButton, Me.toolStripSeparator, Me.AusschneidenToolStripButton, Me.KopierenToolStripButton, Me.EinfügenToolStripButton, Me.toolStripSeparator1, Me.FontIncreaseToolStripButton1, Me.FontDecreaseToolStripButton2, Me.FontListToolStripComboBox1, Me.FettToolStripButton, Me.KursivToolStripButton, Me.UnderlineToolStripButton1, Me.SubToolStripButton1, Me.SuperToolStripButton2, Me.ColorToolStripButton3, Me.RemoveToolStripButton1, Me.ToolStripSeparator7, Me.ImageToolStripButton2, Me.ToolStripButton1, Me.LineToolStripButton2, Me.TableToolStripButton2, Me.ShowGridToolStripButton2, Me.ToolStripSeparator6, Me.ListToolStripButton1, Me.OrderedListToolStripButton2, Me.ToolStripSeparator2, Me.LeftToolStripButton1, Me.CenterToolStripButton1, Me.RightToolStripButton2, Me.ToolStripSeparator3, Me.IndentToolStripButton1, Me.OutDentToolStripButton2, Me.ToolStripSeparator8, Me.PropertiesToolStripButton2, Me.ToolStripSeparator4, Me.UndoToolStripButton1, Me.RedoToolStripButton2, Me.ToolStripSeparator5, Me.FeldToolStripComboBox1, Me.SystemSettingsToolStripButton2})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(652, 46)
        Me.ToolStrip1.TabIndex = 13
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'SpeichernToolStripButton
        '
        Me.SpeichernToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SpeichernToolStripButton.Image = CType(resources.GetObject("SpeichernToolStripButton.Image"), System.Drawing.Image)
        Me.SpeichernToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SpeichernToolStripButton.Name = "SpeichernToolStripButton"
        Me.SpeichernToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.SpeichernToolStripButton.Tag = "Save"
        Me.SpeichernToolStripButton.Text = "&Speichern"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 23)
        '
        'AusschneidenToolStripButton
        '
        Me.AusschneidenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AusschneidenToolStripButton.Image = CType(resources.GetObject("AusschneidenToolStripButton.Image"), System.Drawing.Image)
        Me.AusschneidenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AusschneidenToolStripButton.Name = "AusschneidenToolStripButton"
        Me.AusschneidenToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.AusschneidenToolStripButton.Tag = "Cut"
        Me.AusschneidenToolStripButton.Text = "&Ausschneiden"
        '
        'KopierenToolStripButton
        '
        Me.KopierenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KopierenToolStripButton.Image = CType(resources.GetObject("KopierenToolStripButton.Image"), System.Drawing.Image)
        Me.KopierenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KopierenToolStripButton.Name = "KopierenToolStripButton"
        Me.KopierenToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.KopierenToolStripButton.Tag = "Copy"
        Me.KopierenToolStripButton.Text = "&Kopieren"
        '
        'EinfügenToolStripButton
        '
        Me.EinfügenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EinfügenToolStripButton.Image = CType(resources.GetObject("EinfügenToolStripButton.Image"), System.Drawing.Image)
        Me.EinfügenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EinfügenToolStripButton.Name = "EinfügenToolStripButton"
        Me.EinfügenToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.EinfügenToolStripButton.Tag = "Paste"
        Me.EinfügenToolStripButton.Text = "&Einfügen"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'FontIncreaseToolStripButton1
        '
        Me.FontIncreaseToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FontIncreaseToolStripButton1.Image = CType(resources.GetObject("FontIncreaseToolStripButton1.Image"), System.Drawing.Image)
        Me.FontIncreaseToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FontIncreaseToolStripButton1.Name = "FontIncreaseToolStripButton1"
        Me.FontIncreaseToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.FontIncreaseToolStripButton1.Tag = "FontIncrease"
        Me.FontIncreaseToolStripButton1.Text = "ToolStripButton1"
        Me.FontIncreaseToolStripButton1.ToolTipText = "Größer"
        '
        'FontDecreaseToolStripButton2
        '
        Me.FontDecreaseToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FontDecreaseToolStripButton2.Image = CType(resources.GetObject("FontDecreaseToolStripButton2.Image"), System.Drawing.Image)
        Me.FontDecreaseToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FontDecreaseToolStripButton2.Name = "FontDecreaseToolStripButton2"
        Me.FontDecreaseToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.FontDecreaseToolStripButton2.Tag = "FontDecrease"
        Me.FontDecreaseToolStripButton2.Text = "ToolStripButton2"
        Me.FontDecreaseToolStripButton2.ToolTipText = "Kleiner"
        '
        'FontListToolStripComboBox1
        '
        Me.FontListToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FontListToolStripComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FontListToolStripComboBox1.Name = "FontListToolStripComboBox1"
        Me.FontListToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        Me.FontListToolStripComboBox1.ToolTipText = "Schriftart"
        '
        'FettToolStripButton
        '
        Me.FettToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FettToolStripButton.Image = CType(resources.GetObject("FettToolStripButton.Image"), System.Drawing.Image)
        Me.FettToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FettToolStripButton.Name = "FettToolStripButton"
        Me.FettToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.FettToolStripButton.Tag = "Bold"
        Me.FettToolStripButton.Text = "FettToolStripButton"
        Me.FettToolStripButton.ToolTipText = "Fett"
        '
        'KursivToolStripButton
        '
        Me.KursivToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KursivToolStripButton.Image = CType(resources.GetObject("KursivToolStripButton.Image"), System.Drawing.Image)
        Me.KursivToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KursivToolStripButton.Name = "KursivToolStripButton"
        Me.KursivToolStripButton.Size = New System.Drawing.Size(23, 20)
        Me.KursivToolStripButton.Tag = "Italic"
        Me.KursivToolStripButton.Text = "ToolStripButton1"
        Me.KursivToolStripButton.ToolTipText = "Kursiv"
        '
        'UnderlineToolStripButton1
        '
        Me.UnderlineToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnderlineToolStripButton1.Image = CType(resources.GetObject("UnderlineToolStripButton1.Image"), System.Drawing.Image)
        Me.UnderlineToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnderlineToolStripButton1.Name = "UnderlineToolStripButton1"
        Me.UnderlineToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.UnderlineToolStripButton1.Tag = "Underline"
        Me.UnderlineToolStripButton1.Text = "ToolStripButton1"
        Me.UnderlineToolStripButton1.ToolTipText = "Unterstrichen"
        '
        'SubToolStripButton1
        '
        Me.SubToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SubToolStripButton1.Image = CType(resources.GetObject("SubToolStripButton1.Image"), System.Drawing.Image)
        Me.SubToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SubToolStripButton1.Name = "SubToolStripButton1"
        Me.SubToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.SubToolStripButton1.Tag = "Subscript"
        Me.SubToolStripButton1.Text = "ToolStripButton1"
        Me.SubToolStripButton1.ToolTipText = "Tiefgestellt"
        '
        'SuperToolStripButton2
        '
        Me.SuperToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SuperToolStripButton2.Image = CType(resources.GetObject("SuperToolStripButton2.Image"), System.Drawing.Image)
        Me.SuperToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SuperToolStripButton2.Name = "SuperToolStripButton2"
        Me.SuperToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.SuperToolStripButton2.Tag = "Superscript"
        Me.SuperToolStripButton2.Text = "ToolStripButton2"
        Me.SuperToolStripButton2.ToolTipText = "Hochgestellt"
        '
        'ColorToolStripButton3
        '
        Me.ColorToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ColorToolStripButton3.Image = CType(resources.GetObject("ColorToolStripButton3.Image"), System.Drawing.Image)
        Me.ColorToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ColorToolStripButton3.Name = "ColorToolStripButton3"
        Me.ColorToolStripButton3.Size = New System.Drawing.Size(23, 20)
        Me.ColorToolStripButton3.Tag = "Color"
        Me.ColorToolStripButton3.Text = "ToolStripButton3"
        Me.ColorToolStripButton3.ToolTipText = "Schriftfarbe"
        '
        'RemoveToolStripButton1
        '
        Me.RemoveToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RemoveToolStripButton1.Image = CType(resources.GetObject("RemoveToolStripButton1.Image"), System.Drawing.Image)
        Me.RemoveToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RemoveToolStripButton1.Name = "RemoveToolStripButton1"
        Me.RemoveToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.RemoveToolStripButton1.Tag = "RemoveFormat"
        Me.RemoveToolStripButton1.Text = "ToolStripButton1"
        Me.RemoveToolStripButton1.ToolTipText = "Format entfernen"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 23)
        '
        'ImageToolStripButton2
        '
        Me.ImageToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ImageToolStripButton2.Image = CType(resources.GetObject("ImageToolStripButton2.Image"), System.Drawing.Image)
        Me.ImageToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImageToolStripButton2.Name = "ImageToolStripButton2"
        Me.ImageToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.ImageToolStripButton2.Tag = "InsertImage"
        Me.ImageToolStripButton2.Text = "ToolStripButton2"
        Me.ImageToolStripButton2.ToolTipText = "Bild einfügen"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton1.Tag = "Hyperlink"
        Me.ToolStripButton1.Text = "LinkToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Hyperlink"
        '
        'LineToolStripButton2
        '
        Me.LineToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LineToolStripButton2.Image = CType(resources.GetObject("LineToolStripButton2.Image"), System.Drawing.Image)
        Me.LineToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LineToolStripButton2.Name = "LineToolStripButton2"
        Me.LineToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.LineToolStripButton2.Tag = "InsertHorizontalRule"
        Me.LineToolStripButton2.Text = "ToolStripButton2"
        Me.LineToolStripButton2.ToolTipText = "Horizontale Linie einfügen"
        '
        'TableToolStripButton2
        '
        Me.TableToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TableToolStripButton2.Image = CType(resources.GetObject("TableToolStripButton2.Image"), System.Drawing.Image)
        Me.TableToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TableToolStripButton2.Name = "TableToolStripButton2"
        Me.TableToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.TableToolStripButton2.Tag = "InsertTable"
        Me.TableToolStripButton2.Text = "ToolStripButton2"
        Me.TableToolStripButton2.ToolTipText = "Tabelle einfügen"
        '
        'ShowGridToolStripButton2
        '
        Me.ShowGridToolStripButton2.CheckOnClick = True
        Me.ShowGridToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShowGridToolStripButton2.Image = CType(resources.GetObject("ShowGridToolStripButton2.Image"), System.Drawing.Image)
        Me.ShowGridToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ShowGridToolStripButton2.Name = "ShowGridToolStripButton2"
        Me.ShowGridToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.ShowGridToolStripButton2.Text = "Tabellenrahmen anzeigen"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'ListToolStripButton1
        '
        Me.ListToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ListToolStripButton1.Image = CType(resources.GetObject("ListToolStripButton1.Image"), System.Drawing.Image)
        Me.ListToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ListToolStripButton1.Name = "ListToolStripButton1"
        Me.ListToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.ListToolStripButton1.Tag = "InsertUnOrderedList"
        Me.ListToolStripButton1.Text = "ToolStripButton1"
        Me.ListToolStripButton1.ToolTipText = "Liste"
        '
        'OrderedListToolStripButton2
        '
        Me.OrderedListToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OrderedListToolStripButton2.Image = CType(resources.GetObject("OrderedListToolStripButton2.Image"), System.Drawing.Image)
        Me.OrderedListToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OrderedListToolStripButton2.Name = "OrderedListToolStripButton2"
        Me.OrderedListToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.OrderedListToolStripButton2.Tag = "InsertOrderedList"
        Me.OrderedListToolStripButton2.Text = "ToolStripButton2"
        Me.OrderedListToolStripButton2.ToolTipText = "Nummerierte Liste"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Always
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'LeftToolStripButton1
        '
        Me.LeftToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LeftToolStripButton1.Image = CType(resources.GetObject("LeftToolStripButton1.Image"), System.Drawing.Image)
        Me.LeftToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LeftToolStripButton1.Name = "LeftToolStripButton1"
        Me.LeftToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.LeftToolStripButton1.Tag = "JustifyLeft"
        Me.LeftToolStripButton1.Text = "LeftToolStripButton1"
        Me.LeftToolStripButton1.ToolTipText = "Linksbündig"
        '
        'CenterToolStripButton1
        '
        Me.CenterToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CenterToolStripButton1.Image = CType(resources.GetObject("CenterToolStripButton1.Image"), System.Drawing.Image)
        Me.CenterToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CenterToolStripButton1.Name = "CenterToolStripButton1"
        Me.CenterToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.CenterToolStripButton1.Tag = "JustifyCenter"
        Me.CenterToolStripButton1.Text = "ToolStripButton1"
        Me.CenterToolStripButton1.ToolTipText = "Zentriert"
        '
        'RightToolStripButton2
        '
        Me.RightToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RightToolStripButton2.Image = CType(resources.GetObject("RightToolStripButton2.Image"), System.Drawing.Image)
        Me.RightToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RightToolStripButton2.Name = "RightToolStripButton2"
        Me.RightToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.RightToolStripButton2.Tag = "JustifyRight"
        Me.RightToolStripButton2.Text = "ToolStripButton2"
        Me.RightToolStripButton2.ToolTipText = "Rechtsbündig"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'IndentToolStripButton1
        '
        Me.IndentToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IndentToolStripButton1.Image = CType(resources.GetObject("IndentToolStripButton1.Image"), System.Drawing.Image)
        Me.IndentToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IndentToolStripButton1.Name = "IndentToolStripButton1"
        Me.IndentToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.IndentToolStripButton1.Tag = "Indent"
        Me.IndentToolStripButton1.Text = "ToolStripButton1"
        Me.IndentToolStripButton1.ToolTipText = "Einrücken"
        '
        'OutDentToolStripButton2
        '
        Me.OutDentToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OutDentToolStripButton2.Image = CType(resources.GetObject("OutDentToolStripButton2.Image"), System.Drawing.Image)
        Me.OutDentToolStripButton2.ImageTransparentColor = System.Drawing.Color.White
        Me.OutDentToolStripButton2.Name = "OutDentToolStripButton2"
        Me.OutDentToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.OutDentToolStripButton2.Tag = "Outdent"
        Me.OutDentToolStripButton2.Text = "ToolStripButton2"
        Me.OutDentToolStripButton2.ToolTipText = "Ausrücken"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 23)
        '
        'PropertiesToolStripButton2
        '
        Me.PropertiesToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PropertiesToolStripButton2.Image = CType(resources.GetObject("PropertiesToolStripButton2.Image"), System.Drawing.Image)
        Me.PropertiesToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PropertiesToolStripButton2.Name = "PropertiesToolStripButton2"
        Me.PropertiesToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.PropertiesToolStripButton2.Tag = "Properties"
        Me.PropertiesToolStripButton2.Text = "ToolStripButton2"
        Me.PropertiesToolStripButton2.ToolTipText = "Eigenschaften"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        '
        'UndoToolStripButton1
        '
        Me.UndoToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UndoToolStripButton1.Image = CType(resources.GetObject("UndoToolStripButton1.Image"), System.Drawing.Image)
        Me.UndoToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UndoToolStripButton1.Name = "UndoToolStripButton1"
        Me.UndoToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.UndoToolStripButton1.Tag = "Undo"
        Me.UndoToolStripButton1.Text = "UndoToolStripButton1"
        Me.UndoToolStripButton1.ToolTipText = "Rückgängig"
        '
        'RedoToolStripButton2
        '
        Me.RedoToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RedoToolStripButton2.Image = CType(resources.GetObject("RedoToolStripButton2.Image"), System.Drawing.Image)
        Me.RedoToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RedoToolStripButton2.Name = "RedoToolStripButton2"
        Me.RedoToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.RedoToolStripButton2.Tag = "Redo"
        Me.RedoToolStripButton2.Text = "ToolStripButton2"
        Me.RedoToolStripButton2.ToolTipText = "Wiederholen"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'FeldToolStripComboBox1
        '
        Me.FeldToolStripComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FeldToolStripComboBox1.Items.AddRange(New Object() {"Anschrift", "E-Mail", "Name"})
        Me.FeldToolStripComboBox1.Name = "FeldToolStripComboBox1"
        Me.FeldToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        Me.FeldToolStripComboBox1.Sorted = True
        Me.FeldToolStripComboBox1.Tag = "InsertField"
        Me.FeldToolStripComboBox1.ToolTipText = "Datenfeld einfügen"
        Me.FeldToolStripComboBox1.Visible = False
        '
        'SystemSettingsToolStripButton2
        '
        Me.SystemSettingsToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SystemSettingsToolStripButton2.Image = CType(resources.GetObject("SystemSettingsToolStripButton2.Image"), System.Drawing.Image)
        Me.SystemSettingsToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SystemSettingsToolStripButton2.Name = "SystemSettingsToolStripButton2"
        Me.SystemSettingsToolStripButton2.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.SystemSettingsToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.SystemSettingsToolStripButton2.Text = "Seiteneinstellungen"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.AutoSize = False
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10, Me.ToolBarButton11, Me.ToolBarButton12, Me.ToolBarButton13, Me.ToolBarButton14, Me.ToolBarButton15, Me.ToolBarButton16})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(24, 24)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Location = New System.Drawing.Point(3, 3)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(673, 26)
        Me.ToolBar1.TabIndex = 12
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 4
        Me.ToolBarButton5.Name = "ToolBarButton5"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 5
        Me.ToolBarButton6.Name = "ToolBarButton6"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.ImageIndex = 6
        Me.ToolBarButton7.Name = "ToolBarButton7"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 7
        Me.ToolBarButton8.Name = "ToolBarButton8"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.ImageIndex = 8
        Me.ToolBarButton9.Name = "ToolBarButton9"
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 9
        Me.ToolBarButton10.Name = "ToolBarButton10"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.ImageIndex = 10
        Me.ToolBarButton11.Name = "ToolBarButton11"
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.ImageIndex = 11
        Me.ToolBarButton12.Name = "ToolBarButton12"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.ImageIndex = 12
        Me.ToolBarButton13.Name = "ToolBarButton13"
        '
        'ToolBarButton14
        '
        Me.ToolBarButton14.ImageIndex = 13
        Me.ToolBarButton14.Name = "ToolBarButton14"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.ImageIndex = 14
        Me.ToolBarButton15.Name = "ToolBarButton15"
        '
        'ToolBarButton16
        '
        Me.ToolBarButton16.ImageIndex = 15
        Me.ToolBarButton16.Name = "ToolBarButton16"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowNavigation = False
        Me.WebBrowser1.AllowWebBrowserDrop = False
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(3, 47)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(654, 287)
        Me.WebBrowser1.TabIndex = 1
        Me.WebBrowser1.Url = New System.Uri("", System.UriKind.Relative)
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.TextBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(658, 335)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "HTML"
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.AcceptsTab = True
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(3, 3)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(652, 329)
        Me.TextBox1.TabIndex = 7
        Me.TextBox1.Text = " "
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TextBox3)
        Me.TabPage3.Controls.Add(Me.chkAutoUpdateText)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(658, 335)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Nur-Text"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(3, 26)
        Me.TextBox3.MaxLength = 0
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox3.Size = New System.Drawing.Size(625, 285)
        Me.TextBox3.TabIndex = 2
        '
        'chkAutoUpdateText
        '
        Me.chkAutoUpdateText.AutoSize = True
        Me.chkAutoUpdateText.Checked = True
        Me.chkAutoUpdateText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoUpdateText.Location = New System.Drawing.Point(8, 7)
        Me.chkAutoUpdateText.Name = "chkAutoUpdateText"
        Me.chkAutoUpdateText.Size = New System.Drawing.Size(145, 17)
        Me.chkAutoUpdateText.TabIndex = 1
        Me.chkAutoUpdateText.Text = "automatisch aktualisieren"
        Me.chkAutoUpdateText.UseVisualStyleBackColor = True
        '
        'txtVon
        '
        Me.txtVon.Location = New System.Drawing.Point(53, 30)
        Me.txtVon.Name = "txtVon"
        Me.txtVon.Size = New System.Drawing.Size(585, 20)
        Me.txtVon.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Von:"
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(53, 83)
        Me.txtTo.Multiline = True
        Me.txtTo.Name = "txtTo"
        Me.txtTo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTo.Size = New System.Drawing.Size(585, 20)
        Me.txtTo.TabIndex = 16
        '
        'txtCC
        '
        Me.txtCC.Location = New System.Drawing.Point(53, 109)
        Me.txtCC.Multiline = True
        Me.txtCC.Name = "txtCC"
        Me.txtCC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCC.Size = New System.Drawing.Size(585, 20)
        Me.txtCC.TabIndex = 18
        '
        'txtBCC
        '
        Me.txtBCC.Location = New System.Drawing.Point(53, 135)
        Me.txtBCC.Multiline = True
        Me.txtBCC.Name = "txtBCC"
        Me.txtBCC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBCC.Size = New System.Drawing.Size(585, 20)
        Me.txtBCC.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Betreff:"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(53, 168)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(585, 20)
        Me.txtSubject.TabIndex = 22
        '
        'cmdSend
        '
        Me.cmdSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSend.Location = New System.Drawing.Point(749, 33)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(129, 39)
        Me.cmdSend.TabIndex = 24
        Me.cmdSend.Text = "Senden"
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(751, 78)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(127, 40)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "Abbre&chen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lstFiles
        '
        Me.lstFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.Location = New System.Drawing.Point(675, 295)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(205, 121)
        Me.lstFiles.TabIndex = 26
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(672, 279)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Dateien:"
        '
        'cmdDelFile
        '
        Me.cmdDelFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelFile.ForeColor = System.Drawing.Color.Red
        Me.cmdDelFile.Location = New System.Drawing.Point(858, 270)
        Me.cmdDelFile.Name = "cmdDelFile"
        Me.cmdDelFile.Size = New System.Drawing.Size(22, 22)
        Me.cmdDelFile.TabIndex = 28
        Me.cmdDelFile.Text = "-"
        Me.cmdDelFile.UseVisualStyleBackColor = True
        '
        'cmdAddFile
        '
        Me.cmdAddFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddFile.ForeColor = System.Drawing.Color.DarkGreen
        Me.cmdAddFile.Location = New System.Drawing.Point(830, 270)
        Me.cmdAddFile.Name = "cmdAddFile"
        Me.cmdAddFile.Size = New System.Drawing.Size(22, 22)
        Me.cmdAddFile.TabIndex = 29
        Me.cmdAddFile.Text = "+"
        Me.cmdAddFile.UseVisualStyleBackColor = True
        '
        'chkIndividual
        '
        Me.chkIndividual.AutoSize = True
        Me.chkIndividual.Location = New System.Drawing.Point(53, 57)
        Me.chkIndividual.Name = "chkIndividual"
        Me.chkIndividual.Size = New System.Drawing.Size(97, 17)
        Me.chkIndividual.TabIndex = 30
        Me.chkIndividual.Text = "Personalisieren"
        Me.chkIndividual.UseVisualStyleBackColor = True
        '
        'lblTextblocks
        '
        Me.lblTextblocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTextblocks.AutoSize = True
        Me.lblTextblocks.Location = New System.Drawing.Point(670, 431)
        Me.lblTextblocks.Name = "lblTextblocks"
        Me.lblTextblocks.Size = New System.Drawing.Size(75, 13)
        Me.lblTextblocks.TabIndex = 32
        Me.lblTextblocks.Text = "Mailbausteine:"
        '
        'lstTextblocks
        '
        Me.lstTextblocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTextblocks.Enabled = False
        Me.lstTextblocks.FormattingEnabled = True
        Me.lstTextblocks.Location = New System.Drawing.Point(673, 447)
        Me.lstTextblocks.Name = "lstTextblocks"
        Me.lstTextblocks.Size = New System.Drawing.Size(205, 147)
        Me.lstTextblocks.TabIndex = 31
        '
        'cmdTo
        '
        Me.cmdTo.Location = New System.Drawing.Point(9, 86)
        Me.cmdTo.Name = "cmdTo"
        Me.cmdTo.Size = New System.Drawing.Size(37, 19)
        Me.cmdTo.TabIndex = 38
        Me.cmdTo.Text = "An"
        Me.cmdTo.UseVisualStyleBackColor = True
        '
        'cmdCC
        '
        Me.cmdCC.Location = New System.Drawing.Point(9, 112)
        Me.cmdCC.Name = "cmdCC"
        Me.cmdCC.Size = New System.Drawing.Size(37, 19)
        Me.cmdCC.TabIndex = 42
        Me.cmdCC.Text = "CC"
        Me.cmdCC.UseVisualStyleBackColor = True
        '
        'cmdBCC
        '
        Me.cmdBCC.Location = New System.Drawing.Point(9, 138)
        Me.cmdBCC.Name = "cmdBCC"
        Me.cmdBCC.Size = New System.Drawing.Size(37, 19)
        Me.cmdBCC.TabIndex = 43
        Me.cmdBCC.Text = "BCC"
        Me.cmdBCC.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(890, 24)
        Me.MenuStrip1.TabIndex = 44
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LadenToolStripMenuItem, Me.SpeichernUnterToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'LadenToolStripMenuItem
        '
        Me.LadenToolStripMenuItem.Name = "LadenToolStripMenuItem"
        Me.LadenToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.LadenToolStripMenuItem.Text = "Vorlage &laden"
        '
        'SpeichernUnterToolStripMenuItem
        '
        Me.SpeichernUnterToolStripMenuItem.Name = "SpeichernUnterToolStripMenuItem"
        Me.SpeichernUnterToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.SpeichernUnterToolStripMenuItem.Text = "&Vorlage speichern.."
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(699, 146)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(54, 37)
        Me.Button2.TabIndex = 45
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoEllipsis = True
        Me.Label2.Location = New System.Drawing.Point(6, 194)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 33)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Sende- datum:"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(53, 194)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(585, 20)
        Me.txtDate.TabIndex = 46
        '
        'cmdCopyRecipients
        '
        Me.cmdCopyRecipients.Image = My.Resources.Resources.copy_g
        Me.cmdCopyRecipients.Location = New System.Drawing.Point(639, 136)
        Me.cmdCopyRecipients.Name = "cmdCopyRecipients"
        Me.cmdCopyRecipients.Size = New System.Drawing.Size(19, 18)
        Me.cmdCopyRecipients.TabIndex = 48
        Me.cmdCopyRecipients.TabStop = False
        '
        'cmdEditTextblock
        '
        Me.cmdEditTextblock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditTextblock.Enabled = False
        Me.cmdEditTextblock.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditTextblock.ForeColor = System.Drawing.Color.DarkGreen
        Me.cmdEditTextblock.Image = CType(resources.GetObject("cmdEditTextblock.Image"), System.Drawing.Image)
        Me.cmdEditTextblock.Location = New System.Drawing.Point(856, 422)
        Me.cmdEditTextblock.Name = "cmdEditTextblock"
        Me.cmdEditTextblock.Size = New System.Drawing.Size(22, 22)
        Me.cmdEditTextblock.TabIndex = 34
        Me.cmdEditTextblock.Text = "+"
        Me.cmdEditTextblock.UseVisualStyleBackColor = True
        '
        'MailEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(890, 594)
        Me.Controls.Add(Me.cmdCopyRecipients)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmdBCC)
        Me.Controls.Add(Me.cmdCC)
        Me.Controls.Add(Me.cmdTo)
        Me.Controls.Add(Me.cmdEditTextblock)
        Me.Controls.Add(Me.lblTextblocks)
        Me.Controls.Add(Me.lstTextblocks)
        Me.Controls.Add(Me.chkIndividual)
        Me.Controls.Add(Me.cmdAddFile)
        Me.Controls.Add(Me.cmdDelFile)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lstFiles)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.txtBCC)
        Me.Controls.Add(Me.txtCC)
        Me.Controls.Add(Me.txtTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVon)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MailEditor"
        Me.Text = "Mail-Editor"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.cmdCopyRecipients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents SpeichernToolStripButton As ToolStripButton
    Friend WithEvents toolStripSeparator As ToolStripSeparator
    Friend WithEvents AusschneidenToolStripButton As ToolStripButton
    Friend WithEvents KopierenToolStripButton As ToolStripButton
    Friend WithEvents EinfügenToolStripButton As ToolStripButton
    Friend WithEvents toolStripSeparator1 As ToolStripSeparator
    Friend WithEvents FontIncreaseToolStripButton1 As ToolStripButton
    Friend WithEvents FontDecreaseToolStripButton2 As ToolStripButton
    Friend WithEvents FontListToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents FettToolStripButton As ToolStripButton
    Friend WithEvents KursivToolStripButton As ToolStripButton
    Friend WithEvents UnderlineToolStripButton1 As ToolStripButton
    Friend WithEvents SubToolStripButton1 As ToolStripButton
    Friend WithEvents SuperToolStripButton2 As ToolStripButton
    Friend WithEvents ColorToolStripButton3 As ToolStripButton
    Friend WithEvents RemoveToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ImageToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents LineToolStripButton2 As ToolStripButton
    Friend WithEvents TableToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ListToolStripButton1 As ToolStripButton
    Friend WithEvents OrderedListToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents LeftToolStripButton1 As ToolStripButton
    Friend WithEvents CenterToolStripButton1 As ToolStripButton
    Friend WithEvents RightToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents IndentToolStripButton1 As ToolStripButton
    Friend WithEvents OutDentToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents PropertiesToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents UndoToolStripButton1 As ToolStripButton
    Friend WithEvents RedoToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents FeldToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ToolBar1 As ToolBar
    Friend WithEvents ToolBarButton1 As ToolBarButton
    Friend WithEvents ToolBarButton2 As ToolBarButton
    Friend WithEvents ToolBarButton3 As ToolBarButton
    Friend WithEvents ToolBarButton4 As ToolBarButton
    Friend WithEvents ToolBarButton5 As ToolBarButton
    Friend WithEvents ToolBarButton6 As ToolBarButton
    Friend WithEvents ToolBarButton7 As ToolBarButton
    Friend WithEvents ToolBarButton8 As ToolBarButton
    Friend WithEvents ToolBarButton9 As ToolBarButton
    Friend WithEvents ToolBarButton10 As ToolBarButton
    Friend WithEvents ToolBarButton11 As ToolBarButton
    Friend WithEvents ToolBarButton12 As ToolBarButton
    Friend WithEvents ToolBarButton13 As ToolBarButton
    Friend WithEvents ToolBarButton14 As ToolBarButton
    Friend WithEvents ToolBarButton15 As ToolBarButton
    Friend WithEvents ToolBarButton16 As ToolBarButton
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents chkAutoUpdateText As CheckBox
    Friend WithEvents txtVon As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtTo As TextBox
    Friend WithEvents txtCC As TextBox
    Friend WithEvents txtBCC As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtSubject As TextBox
    Friend WithEvents cmdSend As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents lstFiles As ListBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cmdDelFile As Button
    Friend WithEvents cmdAddFile As Button
    Friend WithEvents chkIndividual As CheckBox
    Friend WithEvents cmdEditTextblock As Button
    Friend WithEvents lblTextblocks As Label
    Friend WithEvents lstTextblocks As ListBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents cmdTo As Button
    Friend WithEvents cmdCC As Button
    Friend WithEvents cmdBCC As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents DateiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LadenToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SpeichernUnterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents Button2 As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txtDate As TextBox
    Friend WithEvents SystemSettingsToolStripButton2 As ToolStripButton
    Friend WithEvents ShowGridToolStripButton2 As ToolStripButton
    Friend WithEvents cmdCopyRecipients As PictureBox
    Public WithEvents WebBrowser1 As WebBrowser
End Class
