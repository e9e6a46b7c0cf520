Partial Class Patch
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Patch))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSaveAs = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripTxtStartNum = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStriptxtDelete = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.SaveButton = New System.Windows.Forms.Button
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Listbox2MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.trkValue = New System.Windows.Forms.TrackBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btn1to1 = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.lblPercent = New System.Windows.Forms.Label
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lstSubmasters = New System.Windows.Forms.ListBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.txtChannel = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.OK_Button = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtFTBTime = New System.Windows.Forms.TextBox
        Me.btnClearBackup = New System.Windows.Forms.Button
        Me.btnOtherDefault = New System.Windows.Forms.Button
        Me.chkBlack = New System.Windows.Forms.CheckBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtStartup = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnPrintDefault = New System.Windows.Forms.Button
        Me.cmbFont = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.PrintSettings = New System.Windows.Forms.Label
        Me.txtFirstCue = New System.Windows.Forms.TextBox
        Me.txtLastCue = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnKeyboardDefault = New System.Windows.Forms.Button
        Me.txtBump15 = New System.Windows.Forms.TextBox
        Me.KeyMapMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtBump14 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtBump13 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtBump12 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtBump11 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtBump10 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtBump9 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtBump8 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtBump7 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtBump6 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtBump5 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtBump4 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtBump3 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtBump2 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtBump1 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtMenu = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtPrev = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtNext = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtEnter = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtNo = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtYes = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtExit = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtBlack = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtLabel = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDelete = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSave = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtRecall = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.MyPrintDialog = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveAsDialog = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Listbox2MenuStrip.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.trkValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.KeyMapMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(0, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(563, 275)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 13
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ToolStrip1)
        Me.TabPage2.Controls.Add(Me.SaveButton)
        Me.TabPage2.Controls.Add(Me.ListBox2)
        Me.TabPage2.Controls.Add(Me.ListBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(555, 249)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Cue List Editor"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripSaveAs, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripSeparator3, Me.ToolStripLabel1, Me.ToolStripTxtStartNum, Me.ToolStripSeparator2, Me.ToolStripLabel2, Me.ToolStriptxtDelete, Me.ToolStripButton1})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(549, 23)
        Me.ToolStrip1.TabIndex = 9
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        Me.ToolStripButton2.ToolTipText = "Open"
        '
        'ToolStripSaveAs
        '
        Me.ToolStripSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSaveAs.Image = CType(resources.GetObject("ToolStripSaveAs.Image"), System.Drawing.Image)
        Me.ToolStripSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSaveAs.Margin = New System.Windows.Forms.Padding(0, 1, 2, 2)
        Me.ToolStripSaveAs.Name = "ToolStripSaveAs"
        Me.ToolStripSaveAs.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripSaveAs.Text = "ToolStripButton3"
        Me.ToolStripSaveAs.ToolTipText = "Save As"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        Me.ToolStripButton4.ToolTipText = "Print"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton5.Text = "ToolStripButton5"
        Me.ToolStripButton5.ToolTipText = "Print Preview"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(57, 13)
        Me.ToolStripLabel1.Text = "Start Cue:"
        '
        'ToolStripTxtStartNum
        '
        Me.ToolStripTxtStartNum.AutoSize = False
        Me.ToolStripTxtStartNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTxtStartNum.MaxLength = 3
        Me.ToolStripTxtStartNum.Name = "ToolStripTxtStartNum"
        Me.ToolStripTxtStartNum.Size = New System.Drawing.Size(50, 21)
        Me.ToolStripTxtStartNum.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolStripTxtStartNum.ToolTipText = "Start Cue"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Margin = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(69, 13)
        Me.ToolStripLabel2.Text = "Delete Cues:"
        '
        'ToolStriptxtDelete
        '
        Me.ToolStriptxtDelete.AutoSize = False
        Me.ToolStriptxtDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStriptxtDelete.Name = "ToolStriptxtDelete"
        Me.ToolStriptxtDelete.Size = New System.Drawing.Size(80, 21)
        Me.ToolStriptxtDelete.ToolTipText = "Delete Cues"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        Me.ToolStripButton1.ToolTipText = "Delete"
        '
        'SaveButton
        '
        Me.SaveButton.Image = CType(resources.GetObject("SaveButton.Image"), System.Drawing.Image)
        Me.SaveButton.Location = New System.Drawing.Point(260, 119)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(31, 33)
        Me.SaveButton.TabIndex = 8
        '
        'ListBox2
        '
        Me.ListBox2.AllowDrop = True
        Me.ListBox2.ContextMenuStrip = Me.Listbox2MenuStrip
        Me.ListBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(297, 31)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(250, 212)
        Me.ListBox2.TabIndex = 7
        '
        'Listbox2MenuStrip
        '
        Me.Listbox2MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDelete, Me.RenameToolStripMenuItem})
        Me.Listbox2MenuStrip.Name = "Listbox2MenuStrip"
        Me.Listbox2MenuStrip.Size = New System.Drawing.Size(125, 48)
        '
        'ToolStripDelete
        '
        Me.ToolStripDelete.Name = "ToolStripDelete"
        Me.ToolStripDelete.Size = New System.Drawing.Size(124, 22)
        Me.ToolStripDelete.Text = "Delete"
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'ListBox1
        '
        Me.ListBox1.AllowDrop = True
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(8, 31)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(246, 212)
        Me.ListBox1.Sorted = True
        Me.ListBox1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.btn1to1)
        Me.TabPage1.Controls.Add(Me.btnClear)
        Me.TabPage1.Controls.Add(Me.lblPercent)
        Me.TabPage1.Controls.Add(Me.btnRemove)
        Me.TabPage1.Controls.Add(Me.btnAdd)
        Me.TabPage1.Controls.Add(Me.lstSubmasters)
        Me.TabPage1.Controls.Add(Me.txtStatus)
        Me.TabPage1.Controls.Add(Me.txtChannel)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(555, 249)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Patch Panel"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.trkValue)
        Me.Panel1.Location = New System.Drawing.Point(156, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(48, 199)
        Me.Panel1.TabIndex = 23
        '
        'trkValue
        '
        Me.trkValue.BackColor = System.Drawing.SystemColors.Menu
        Me.trkValue.Location = New System.Drawing.Point(0, 0)
        Me.trkValue.Maximum = 100
        Me.trkValue.Name = "trkValue"
        Me.trkValue.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trkValue.Size = New System.Drawing.Size(45, 197)
        Me.trkValue.TabIndex = 20
        Me.trkValue.TickFrequency = 5
        Me.trkValue.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.trkValue.Value = 100
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Submasters"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(88, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Channel"
        '
        'btn1to1
        '
        Me.btn1to1.Location = New System.Drawing.Point(88, 180)
        Me.btn1to1.Name = "btn1to1"
        Me.btn1to1.Size = New System.Drawing.Size(58, 23)
        Me.btn1to1.TabIndex = 19
        Me.btn1to1.Text = "1 to 1"
        Me.btn1to1.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(88, 151)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(58, 23)
        Me.btnClear.TabIndex = 18
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'lblPercent
        '
        Me.lblPercent.AutoSize = True
        Me.lblPercent.BackColor = System.Drawing.Color.Transparent
        Me.lblPercent.Location = New System.Drawing.Point(163, 9)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(33, 13)
        Me.lblPercent.TabIndex = 17
        Me.lblPercent.Text = "100%"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(88, 122)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(58, 23)
        Me.btnRemove.TabIndex = 16
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(88, 93)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(58, 23)
        Me.btnAdd.TabIndex = 15
        Me.btnAdd.Text = "Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lstSubmasters
        '
        Me.lstSubmasters.FormattingEnabled = True
        Me.lstSubmasters.Items.AddRange(New Object() {"Submaster 1", "Submaster 2", "Submaster 3", "Submaster 4", "Submaster 5", "Submaster 6", "Submaster 7", "Submaster 8", "Submaster 9", "Submaster 10", "Submaster 11", "Submaster 12", "Submaster 13", "Submaster 14", "Submaster 15"})
        Me.lstSubmasters.Location = New System.Drawing.Point(6, 25)
        Me.lstSubmasters.Name = "lstSubmasters"
        Me.lstSubmasters.Size = New System.Drawing.Size(76, 199)
        Me.lstSubmasters.TabIndex = 14
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(210, 27)
        Me.txtStatus.Multiline = True
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtStatus.Size = New System.Drawing.Size(337, 218)
        Me.txtStatus.TabIndex = 13
        Me.txtStatus.WordWrap = False
        '
        'txtChannel
        '
        Me.txtChannel.Location = New System.Drawing.Point(88, 25)
        Me.txtChannel.MaxLength = 256
        Me.txtChannel.Name = "txtChannel"
        Me.txtChannel.Size = New System.Drawing.Size(58, 20)
        Me.txtChannel.TabIndex = 12
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.OK_Button)
        Me.TabPage3.Controls.Add(Me.TextBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(555, 249)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "DMX Diagnostics"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(480, 223)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "Update"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 7)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(539, 212)
        Me.TextBox1.TabIndex = 3
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Controls.Add(Me.GroupBox2)
        Me.TabPage4.Controls.Add(Me.GroupBox1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(555, 249)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Preferences"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.txtFTBTime)
        Me.GroupBox3.Controls.Add(Me.btnClearBackup)
        Me.GroupBox3.Controls.Add(Me.btnOtherDefault)
        Me.GroupBox3.Controls.Add(Me.chkBlack)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.txtStartup)
        Me.GroupBox3.Location = New System.Drawing.Point(333, 130)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(215, 116)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Other Settings"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(5, 66)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(102, 13)
        Me.Label34.TabIndex = 60
        Me.Label34.Text = "Fade to Black Time:"
        '
        'txtFTBTime
        '
        Me.txtFTBTime.Location = New System.Drawing.Point(107, 63)
        Me.txtFTBTime.MaxLength = 3
        Me.txtFTBTime.Name = "txtFTBTime"
        Me.txtFTBTime.Size = New System.Drawing.Size(39, 20)
        Me.txtFTBTime.TabIndex = 59
        '
        'btnClearBackup
        '
        Me.btnClearBackup.Location = New System.Drawing.Point(8, 88)
        Me.btnClearBackup.Name = "btnClearBackup"
        Me.btnClearBackup.Size = New System.Drawing.Size(88, 23)
        Me.btnClearBackup.TabIndex = 58
        Me.btnClearBackup.Text = "Clear Backups"
        Me.btnClearBackup.UseVisualStyleBackColor = True
        '
        'btnOtherDefault
        '
        Me.btnOtherDefault.Location = New System.Drawing.Point(156, 88)
        Me.btnOtherDefault.Name = "btnOtherDefault"
        Me.btnOtherDefault.Size = New System.Drawing.Size(53, 23)
        Me.btnOtherDefault.TabIndex = 57
        Me.btnOtherDefault.Text = "Default"
        Me.btnOtherDefault.UseVisualStyleBackColor = True
        '
        'chkBlack
        '
        Me.chkBlack.AutoSize = True
        Me.chkBlack.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBlack.Location = New System.Drawing.Point(6, 19)
        Me.chkBlack.Name = "chkBlack"
        Me.chkBlack.Size = New System.Drawing.Size(168, 17)
        Me.chkBlack.TabIndex = 16
        Me.chkBlack.Text = "Fade to Black Prompt On Exit:"
        Me.chkBlack.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(5, 42)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(66, 13)
        Me.Label33.TabIndex = 14
        Me.Label33.Text = "Startup Cue:"
        '
        'txtStartup
        '
        Me.txtStartup.Location = New System.Drawing.Point(107, 40)
        Me.txtStartup.MaxLength = 3
        Me.txtStartup.Name = "txtStartup"
        Me.txtStartup.Size = New System.Drawing.Size(39, 20)
        Me.txtStartup.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnPrintDefault)
        Me.GroupBox2.Controls.Add(Me.cmbFont)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.PrintSettings)
        Me.GroupBox2.Controls.Add(Me.txtFirstCue)
        Me.GroupBox2.Controls.Add(Me.txtLastCue)
        Me.GroupBox2.Location = New System.Drawing.Point(333, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(216, 125)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Print Settings"
        '
        'btnPrintDefault
        '
        Me.btnPrintDefault.Location = New System.Drawing.Point(156, 96)
        Me.btnPrintDefault.Name = "btnPrintDefault"
        Me.btnPrintDefault.Size = New System.Drawing.Size(53, 23)
        Me.btnPrintDefault.TabIndex = 58
        Me.btnPrintDefault.Text = "Default"
        Me.btnPrintDefault.UseVisualStyleBackColor = True
        '
        'cmbFont
        '
        Me.cmbFont.FormattingEnabled = True
        Me.cmbFont.Items.AddRange(New Object() {"8", "9", "10", "12", "14", "16", "18", "20", "24", "28", "32", "48", "64", "72"})
        Me.cmbFont.Location = New System.Drawing.Point(68, 69)
        Me.cmbFont.MaxLength = 2
        Me.cmbFont.Name = "cmbFont"
        Me.cmbFont.Size = New System.Drawing.Size(49, 21)
        Me.cmbFont.TabIndex = 13
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 72)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(54, 13)
        Me.Label31.TabIndex = 12
        Me.Label31.Text = "Font Size:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 46)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(52, 13)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "Last Cue:"
        '
        'PrintSettings
        '
        Me.PrintSettings.AutoSize = True
        Me.PrintSettings.Location = New System.Drawing.Point(6, 20)
        Me.PrintSettings.Name = "PrintSettings"
        Me.PrintSettings.Size = New System.Drawing.Size(51, 13)
        Me.PrintSettings.TabIndex = 10
        Me.PrintSettings.Text = "First Cue:"
        '
        'txtFirstCue
        '
        Me.txtFirstCue.Location = New System.Drawing.Point(68, 17)
        Me.txtFirstCue.MaxLength = 3
        Me.txtFirstCue.Name = "txtFirstCue"
        Me.txtFirstCue.Size = New System.Drawing.Size(49, 20)
        Me.txtFirstCue.TabIndex = 9
        '
        'txtLastCue
        '
        Me.txtLastCue.Location = New System.Drawing.Point(68, 43)
        Me.txtLastCue.MaxLength = 3
        Me.txtLastCue.Name = "txtLastCue"
        Me.txtLastCue.Size = New System.Drawing.Size(49, 20)
        Me.txtLastCue.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnKeyboardDefault)
        Me.GroupBox1.Controls.Add(Me.txtBump15)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.txtBump14)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtBump13)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtBump12)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtBump11)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtBump10)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.txtBump9)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtBump8)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.txtBump7)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.txtBump6)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.txtBump5)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtBump4)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtBump3)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtBump2)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtBump1)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtMenu)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtPrev)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtNext)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtEnter)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtNo)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtYes)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtExit)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtBlack)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtLabel)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtTime)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtDelete)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtSave)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtRecall)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(324, 243)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Keyboard Shortcuts"
        '
        'btnKeyboardDefault
        '
        Me.btnKeyboardDefault.Location = New System.Drawing.Point(265, 212)
        Me.btnKeyboardDefault.Name = "btnKeyboardDefault"
        Me.btnKeyboardDefault.Size = New System.Drawing.Size(53, 23)
        Me.btnKeyboardDefault.TabIndex = 56
        Me.btnKeyboardDefault.Text = "Default"
        Me.btnKeyboardDefault.UseVisualStyleBackColor = True
        '
        'txtBump15
        '
        Me.txtBump15.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump15.Location = New System.Drawing.Point(267, 171)
        Me.txtBump15.Name = "txtBump15"
        Me.txtBump15.Size = New System.Drawing.Size(47, 20)
        Me.txtBump15.TabIndex = 55
        '
        'KeyMapMenuStrip
        '
        Me.KeyMapMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearToolStripMenuItem})
        Me.KeyMapMenuStrip.Name = "KeyMapMenuStrip"
        Me.KeyMapMenuStrip.Size = New System.Drawing.Size(111, 26)
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(215, 174)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(52, 13)
        Me.Label30.TabIndex = 54
        Me.Label30.Text = "Bump 15:"
        '
        'txtBump14
        '
        Me.txtBump14.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump14.Location = New System.Drawing.Point(267, 149)
        Me.txtBump14.Name = "txtBump14"
        Me.txtBump14.Size = New System.Drawing.Size(47, 20)
        Me.txtBump14.TabIndex = 53
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(215, 152)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 13)
        Me.Label21.TabIndex = 52
        Me.Label21.Text = "Bump 14:"
        '
        'txtBump13
        '
        Me.txtBump13.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump13.Location = New System.Drawing.Point(267, 127)
        Me.txtBump13.Name = "txtBump13"
        Me.txtBump13.Size = New System.Drawing.Size(47, 20)
        Me.txtBump13.TabIndex = 51
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(215, 130)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(52, 13)
        Me.Label22.TabIndex = 50
        Me.Label22.Text = "Bump 13:"
        '
        'txtBump12
        '
        Me.txtBump12.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump12.Location = New System.Drawing.Point(267, 105)
        Me.txtBump12.Name = "txtBump12"
        Me.txtBump12.Size = New System.Drawing.Size(47, 20)
        Me.txtBump12.TabIndex = 49
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(215, 108)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(52, 13)
        Me.Label23.TabIndex = 48
        Me.Label23.Text = "Bump 12:"
        '
        'txtBump11
        '
        Me.txtBump11.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump11.Location = New System.Drawing.Point(267, 83)
        Me.txtBump11.Name = "txtBump11"
        Me.txtBump11.Size = New System.Drawing.Size(47, 20)
        Me.txtBump11.TabIndex = 47
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(215, 86)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(52, 13)
        Me.Label24.TabIndex = 46
        Me.Label24.Text = "Bump 11:"
        '
        'txtBump10
        '
        Me.txtBump10.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump10.Location = New System.Drawing.Point(267, 61)
        Me.txtBump10.Name = "txtBump10"
        Me.txtBump10.Size = New System.Drawing.Size(47, 20)
        Me.txtBump10.TabIndex = 45
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(215, 64)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(52, 13)
        Me.Label25.TabIndex = 44
        Me.Label25.Text = "Bump 10:"
        '
        'txtBump9
        '
        Me.txtBump9.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump9.Location = New System.Drawing.Point(267, 39)
        Me.txtBump9.Name = "txtBump9"
        Me.txtBump9.Size = New System.Drawing.Size(47, 20)
        Me.txtBump9.TabIndex = 43
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(215, 42)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(46, 13)
        Me.Label26.TabIndex = 42
        Me.Label26.Text = "Bump 9:"
        '
        'txtBump8
        '
        Me.txtBump8.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump8.Location = New System.Drawing.Point(267, 17)
        Me.txtBump8.Name = "txtBump8"
        Me.txtBump8.Size = New System.Drawing.Size(47, 20)
        Me.txtBump8.TabIndex = 41
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(215, 20)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(46, 13)
        Me.Label27.TabIndex = 40
        Me.Label27.Text = "Bump 8:"
        '
        'txtBump7
        '
        Me.txtBump7.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump7.Location = New System.Drawing.Point(153, 215)
        Me.txtBump7.Name = "txtBump7"
        Me.txtBump7.Size = New System.Drawing.Size(47, 20)
        Me.txtBump7.TabIndex = 39
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(107, 218)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(46, 13)
        Me.Label28.TabIndex = 38
        Me.Label28.Text = "Bump 7:"
        '
        'txtBump6
        '
        Me.txtBump6.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump6.Location = New System.Drawing.Point(153, 193)
        Me.txtBump6.Name = "txtBump6"
        Me.txtBump6.Size = New System.Drawing.Size(47, 20)
        Me.txtBump6.TabIndex = 37
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(107, 196)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(46, 13)
        Me.Label29.TabIndex = 36
        Me.Label29.Text = "Bump 6:"
        '
        'txtBump5
        '
        Me.txtBump5.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump5.Location = New System.Drawing.Point(153, 171)
        Me.txtBump5.Name = "txtBump5"
        Me.txtBump5.Size = New System.Drawing.Size(47, 20)
        Me.txtBump5.TabIndex = 35
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(107, 174)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 13)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Bump 5:"
        '
        'txtBump4
        '
        Me.txtBump4.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump4.Location = New System.Drawing.Point(153, 149)
        Me.txtBump4.Name = "txtBump4"
        Me.txtBump4.Size = New System.Drawing.Size(47, 20)
        Me.txtBump4.TabIndex = 33
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(107, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 13)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "Bump 4:"
        '
        'txtBump3
        '
        Me.txtBump3.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump3.Location = New System.Drawing.Point(153, 127)
        Me.txtBump3.Name = "txtBump3"
        Me.txtBump3.Size = New System.Drawing.Size(47, 20)
        Me.txtBump3.TabIndex = 31
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(107, 130)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Bump 3:"
        '
        'txtBump2
        '
        Me.txtBump2.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump2.Location = New System.Drawing.Point(153, 105)
        Me.txtBump2.Name = "txtBump2"
        Me.txtBump2.Size = New System.Drawing.Size(47, 20)
        Me.txtBump2.TabIndex = 29
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(107, 108)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 13)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "Bump 2:"
        '
        'txtBump1
        '
        Me.txtBump1.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBump1.Location = New System.Drawing.Point(153, 83)
        Me.txtBump1.Name = "txtBump1"
        Me.txtBump1.Size = New System.Drawing.Size(47, 20)
        Me.txtBump1.TabIndex = 27
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(107, 86)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(46, 13)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Bump 1:"
        '
        'txtMenu
        '
        Me.txtMenu.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtMenu.Location = New System.Drawing.Point(153, 61)
        Me.txtMenu.Name = "txtMenu"
        Me.txtMenu.Size = New System.Drawing.Size(47, 20)
        Me.txtMenu.TabIndex = 25
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(107, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 13)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "Menu:"
        '
        'txtPrev
        '
        Me.txtPrev.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtPrev.Location = New System.Drawing.Point(153, 39)
        Me.txtPrev.Name = "txtPrev"
        Me.txtPrev.Size = New System.Drawing.Size(47, 20)
        Me.txtPrev.TabIndex = 23
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(107, 42)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Prev Q:"
        '
        'txtNext
        '
        Me.txtNext.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtNext.Location = New System.Drawing.Point(153, 17)
        Me.txtNext.Name = "txtNext"
        Me.txtNext.Size = New System.Drawing.Size(47, 20)
        Me.txtNext.TabIndex = 21
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(107, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 13)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "Next Q:"
        '
        'txtEnter
        '
        Me.txtEnter.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtEnter.Location = New System.Drawing.Point(51, 215)
        Me.txtEnter.Name = "txtEnter"
        Me.txtEnter.Size = New System.Drawing.Size(47, 20)
        Me.txtEnter.TabIndex = 19
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(5, 218)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(35, 13)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "Enter:"
        '
        'txtNo
        '
        Me.txtNo.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtNo.Location = New System.Drawing.Point(51, 193)
        Me.txtNo.Name = "txtNo"
        Me.txtNo.Size = New System.Drawing.Size(47, 20)
        Me.txtNo.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 196)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 13)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "No:"
        '
        'txtYes
        '
        Me.txtYes.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtYes.Location = New System.Drawing.Point(51, 171)
        Me.txtYes.Name = "txtYes"
        Me.txtYes.Size = New System.Drawing.Size(47, 20)
        Me.txtYes.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 174)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Yes:"
        '
        'txtExit
        '
        Me.txtExit.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtExit.Location = New System.Drawing.Point(51, 149)
        Me.txtExit.Name = "txtExit"
        Me.txtExit.Size = New System.Drawing.Size(47, 20)
        Me.txtExit.TabIndex = 13
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 152)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(27, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Exit:"
        '
        'txtBlack
        '
        Me.txtBlack.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtBlack.Location = New System.Drawing.Point(51, 127)
        Me.txtBlack.Name = "txtBlack"
        Me.txtBlack.Size = New System.Drawing.Size(47, 20)
        Me.txtBlack.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Black:"
        '
        'txtLabel
        '
        Me.txtLabel.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtLabel.Location = New System.Drawing.Point(51, 105)
        Me.txtLabel.Name = "txtLabel"
        Me.txtLabel.Size = New System.Drawing.Size(47, 20)
        Me.txtLabel.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Label:"
        '
        'txtTime
        '
        Me.txtTime.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtTime.Location = New System.Drawing.Point(51, 83)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(47, 20)
        Me.txtTime.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Time:"
        '
        'txtDelete
        '
        Me.txtDelete.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtDelete.Location = New System.Drawing.Point(51, 61)
        Me.txtDelete.Name = "txtDelete"
        Me.txtDelete.Size = New System.Drawing.Size(47, 20)
        Me.txtDelete.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Delete:"
        '
        'txtSave
        '
        Me.txtSave.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtSave.Location = New System.Drawing.Point(51, 39)
        Me.txtSave.Name = "txtSave"
        Me.txtSave.Size = New System.Drawing.Size(47, 20)
        Me.txtSave.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Save:"
        '
        'txtRecall
        '
        Me.txtRecall.ContextMenuStrip = Me.KeyMapMenuStrip
        Me.txtRecall.Location = New System.Drawing.Point(51, 17)
        Me.txtRecall.Name = "txtRecall"
        Me.txtRecall.Size = New System.Drawing.Size(47, 20)
        Me.txtRecall.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Recall:"
        '
        'ListBox3
        '
        Me.ListBox3.AllowDrop = True
        Me.ListBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox3.FormattingEnabled = True
        Me.ListBox3.ItemHeight = 16
        Me.ListBox3.Location = New System.Drawing.Point(580, 80)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(135, 212)
        Me.ListBox3.TabIndex = 9
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Cue List files|*.cue"
        '
        'SaveAsDialog
        '
        Me.SaveAsDialog.Filter = "Cue List files|*.cue"
        '
        'Patch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(562, 278)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Patch"
        Me.Text = "Control Panel"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Listbox2MenuStrip.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.trkValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.KeyMapMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
